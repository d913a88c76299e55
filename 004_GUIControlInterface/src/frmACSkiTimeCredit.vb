' A dialog that edits the time credit attached to one sales day, identified by the reference the
' caller sets before showing it. On load it fills captions from the message table, then looks up
' an existing credit for that reference and picks create or update mode from whether one was
' found. Each input change marks the form as modified and reruns UpdateContext, which clamps the
' rate and decides whether OK is enabled. OK copies the inputs into the shared record object,
' writes it under two transactions ended with one shared status, and closes the form.
Imports CDC.Windows.Forms
Imports GBaseCTX
Imports GSDControl.GDeclaration

Friend Class frmACSkiTimeCredit
	Inherits System.Windows.Forms.Form
	
	'Reference to sales day in calling screen
	Public VSDInternalRef As Integer
	Public VSDLabel As String
	Public VSDDomain As Short
	''' <summary>
	''' Set by any input change; if nothing was edited, OK skips the save and goes straight to the
	''' Select with LError still at its default.
	''' </summary>
	Private Modify As Boolean
    ''' <summary>
    ''' Decided in Load: True when no credit exists yet for VSDInternalRef, so OK calls AddNew
    ''' instead of Update.
    ''' </summary>
    Private Create As Boolean

	Private MyForm As New GUI.GForm
    Dim ACSkiTimeCredit As New GSDControl.GACSkiTimeCredit
	
	Private Enum ELabel
		ETitle = 0
		ELFraID = 1
		ELlblNum = 2
		ELlblDomain = 3
		ELlblRefUnit = 4
		ELlblAppliID = 8
		ELSStab0 = 9
		ELSSTab1 = 10
		ElblDailyInvoicingRate = 11
		ElblExample = 12
        ElblSill = 13
    End Enum
	
	''' <summary>
	''' OK is enabled only when both the unit count and the reference unit are non-blank and the UI
	''' is in connect mode.
	''' </summary>
	Private Sub UpdateContext()
		
		Dim ValidData As Boolean
		
		If Trim(mskUnit.Text) <> "" Then
			ValidData = True
		Else
			ValidData = False
		End If

        If ValidData And (Trim(GEcboRef.BoundText) <> "") Then
            ValidData = True
        Else
            ValidData = False
        End If

        'Caution: Must be set to ,
        If (mskRate.Text <> "") And (mskRate.Text <> ",") Then
            ' Keeps the rate within 0.1 to 2, so 0 becomes 0.1 and 3.5 becomes 2; a blank rate is
            ' left alone and later stored as null.
            If CDbl(mskRate.Text) <= 0 Then
                mskRate.Text = 0.1
            End If
            If CDbl(mskRate.Text) > 2 Then
                mskRate.Text = 2
            End If
        End If

        cmdOK.Enabled = ValidData And (GGlobal.UI.CurrentMode = EUIControlMode.EUICMConnect)

    End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Close()
		
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		
        GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32(), "GUIControlInterface_LawControl.htm")
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim Status As Boolean
		Dim LError As GSDControl.GDeclaration.EControlError
		
		Status = True
		
		If Modify = True Then
			
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			ACSkiTimeCredit.SDNumberOfUnit = mskUnit.Text
			ACSkiTimeCredit.SDRefUnit = CShort(GEcboRef.BoundText)
            ACSkiTimeCredit.ACSkiValidity_SDInternalRef = VSDInternalRef
            If mskRate.Text = "" Then
                ACSkiTimeCredit.GDailyInvoicingRate.SetNull()
            Else
                ACSkiTimeCredit.GDailyInvoicingRate.Value = CDbl(mskRate.Text)
            End If

			' If the record write fails, UpdateTimeCredit is skipped and the error is EDBError; if
			' only UpdateTimeCredit fails, it is EProgramError. Both transactions end with the
			' same status.
			GGSDC.BeginTransaction()
			GGSD370.BeginTransaction()

			If Create Then
                Status = ACSkiTimeCredit.AddNew(False)
            Else
                Status = ACSkiTimeCredit.Update(False)
            End If

			If Status Then
				Status = GGSD370.UpdateTimeCredit(ACSkiTimeCredit, False)
                If Not Status Then
                    LError = EControlError.EProgramError
                End If
            Else
                LError = EControlError.EDBError
            End If

            GGSDC.EndTransaction(Status)
            GGSD370.EndTransaction(Status)

			If Status Then
                LError = EControlError.ENoError
			End If

			Me.Cursor = System.Windows.Forms.Cursors.Default
		End If
		
		' On either error the message from GGSDC is shown and the form still closes.
		Select Case LError
			Case EControlError.ENoError
				Close()
			Case EControlError.EDBError, EControlError.EProgramError
                GUI.GErrorMessage.Display(GGSDC.Error, True)
                Close()
		End Select
		
	End Sub
	
	''' <summary>
	''' Each caption is fetched by its ELabel index, so those enum values must match the message
	''' table entries for this form.
	''' </summary>
	Private Sub LoadMessage()
        Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ETitle)
        SSTab1.TabPages.Item(0).Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ELSStab0)

        fraId.Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ELFraID)
        lblNum.Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ELlblNum)
        lblDomain.Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ELlblDomain)
        lblRefUnit.Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ELlblRefUnit)

        SSTab1.TabPages.Item(1).Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ELSSTab1)
        lblDailyInvoicingRate.Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ElblDailyInvoicingRate)
        lblExample.Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ElblExample)
        lblSill.Text = GGlobal.MMessage.FindMessage(Eform.ACSkiTimeCredit, ELabel.ElblSill)

        cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMOK)
		cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGMCancel)
		cmdHelp.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGHelp)
		
	End Sub
	
	Private Sub frmACSkiTimeCredit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		LoadMessage()
		
		'Set the language that will be used in combos
		GEcboRef.Language = GB.Language
		
		'Setting the database
		GEcboRef.DatabaseName = GGlobal.UI.MDataBaseName
        GEcboRef.Domain = CStr(GDeclaration.EDataDomain.EACSkiRefUnit)

        lblSDInternalRef.Text = CStr(VSDInternalRef)
        lblSDDomain.Text = VSDLabel

        ' The second tab's caption has already been set in LoadMessage, so that call must stay
        ' ahead of this removal.
        SSTab1.TabPages.Remove(_SSTab1_TabPage1)

        ' On success the lookup fills ACSkiTimeCredit, whose fields are copied into the inputs;
        ' the same object is reused when OK saves.
        If GGSDC.FindTimeCredit(VSDInternalRef, ACSkiTimeCredit) Then

            mskUnit.Text = ACSkiTimeCredit.SDNumberOfUnit
            GEcboRef.BoundText = CStr(ACSkiTimeCredit.SDRefUnit)
            If ACSkiTimeCredit.GDailyInvoicingRate.DoubleIsNull Then
                mskRate.Text = ""
            Else
                mskRate.Text = CStr(ACSkiTimeCredit.GDailyInvoicingRate.Value)
            End If

            Create = False
        Else
            'Caution: New credit
            Create = True
        End If

        ' Sets the initial OK state, because filling the inputs here does not set Modify.
        UpdateContext()
    End Sub
	
	Private Sub frmACSkiTimeCredit_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		
		' Errors from closing the combo's connection are ignored so that closing the form cannot
		' fail.
		On Error Resume Next
		GEcboRef.GConnectClose()
		On Error GoTo 0

    End Sub
	
	Private Sub GEcboRef_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboRef.Change
		
		' Each input handler marks the form as modified and then reevaluates the OK button.
		Modify = True
		UpdateContext()
		
	End Sub
	
	Private Sub mskRate_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskRate.Change
		
		Modify = True
		UpdateContext()
		
	End Sub
	
	Private Sub mskUnit_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskUnit.Change
		
		Modify = True
		UpdateContext()
		
	End Sub
End Class
