''' <summary>
''' Dialog that edits the hour credit linked to one internal reference. On load it sets localized
''' captions, configures the reference-unit combo and looks up an existing credit through
''' GGSDC.FindHourCredit. If one is found, its values fill the fields and saving updates it;
''' otherwise saving creates a new one. Each field change sets Modify and calls UpdateContext to
''' enable or disable OK. OK copies the fields into the shared ACSkiHourCredit object, saves it
''' under paired GGSDC and GGSD370 transactions, then closes the form.
''' </summary>
Friend Class frmACSkiHourCredit
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set by the caller before the form loads; it is used to look up the credit, is shown in a
	''' label, and is written into the saved object.
	''' </summary>
	Public VSDInternalRef As Integer
    Public VSDLabel As String
    Public VSDDomain As Short

    ''' <summary>
    ''' Becomes True after a field change, and OK saves only when it is True; an hour value above
    ''' 136 sets it back to False.
    ''' </summary>
    Private Modify As Boolean
	''' <summary>
	''' Chosen during load: True makes OK call AddNew, False makes it call Update.
	''' </summary>
	Private Create As Boolean
	
	Private MyForm As GUI.GForm = New GUI.GForm()
	Private ACSkiHourCredit As GSDControl.GACSkiHourCredit = New GSDControl.GACSkiHourCredit()
	
	''' <summary>
	''' Each value is passed with group 34 to FindMessage as a message index, so the explicit
	''' numbers must match that message table.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		ELFraID
		ELlblNum
		ELlblDomain
		ELlblNumHour
		ELlblRefUnit
		ELlblHour = 9
		Mess = 10
		Title = 11
	End Enum
	
	
	Private Sub UpdateContext()
		
		Dim MContext As Boolean
		
		If Trim(mskHour.Text) <> "" Then
            MContext = True
        Else
            MContext = False
        End If
        ' This test overwrites the value set from mskHour, so only the unit field and the combo
        ' decide the result.
        If Trim(mskUnit.Text) <> "" Then
            MContext = True
        Else
            MContext = False
        End If
        If MContext And Trim(GEcboRef.BoundText) <> "" Then
            MContext = True
        Else
            MContext = False
        End If
        ' Even with all fields filled, OK stays disabled unless the UI is in connect mode.
        cmdOK.Enabled = MContext And (GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)
		
	End Sub
	
	
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		
		GGlobal.MHelp.DisplayTopic((Me.Handle.ToInt32), "GUIControlInterface_LawControl.htm")
		
	End Sub
	
	
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim MError As GSDControl.GDeclaration.EControlError
		Dim MStatus As Boolean
		
		MStatus = True
		
		' If nothing changed, nothing is saved.
		If Modify = True Then
			
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			' An empty hour field leaves the object's previous hour count in place. The unit and
			' combo values need no empty check because OK is enabled only when both are filled.
			If mskHour.Text <> "" Then ACSkiHourCredit.SDNumberOfHour = CInt(mskHour.Text)
			ACSkiHourCredit.SDNumberOfUnit = CInt(mskUnit.Text)
            ACSkiHourCredit.SDRefUnit = CType(CShort(GEcboRef.BoundText), GSDControl.GDeclaration.ESDRefUnit)
			ACSkiHourCredit.ACSkiValidity_SDInternalRef = VSDInternalRef
			
			' Both transactions are opened before any write and are ended with the same status, so
			' the two stores finish together.
			GGSDC.BeginTransaction()
			GGSD370.BeginTransaction()
			
			If Create = True Then
				MStatus = ACSkiHourCredit.AddNew(False)
			Else
				MStatus = ACSkiHourCredit.Update(False)
			End If
			
			If MStatus = True Then
				' The GGSD370 update runs only after the first save succeeds. A failure here is
				' reported as EDBError, while a failure of the first save is EDTError.
				MStatus = GGSD370.UpdateHourCredit(ACSkiHourCredit, False)
				If MStatus = False Then MError = GSDControl.GDeclaration.EControlError.EDBError
			Else
				MError = GSDControl.GDeclaration.EControlError.EDTError
			End If
			
			GGSDC.EndTransaction(MStatus)
			GGSD370.EndTransaction(MStatus)
			
			If MStatus = True Then MError = GSDControl.GDeclaration.EControlError.ENoError
			
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If
		
		Select Case MError
			
			Case GSDControl.GDeclaration.EControlError.ENoError
				
				Me.Close()
				
			Case GSDControl.GDeclaration.EControlError.EDTError, GSDControl.GDeclaration.EControlError.EDBError
				
				' Both error kinds show GGSDC's error and still close the form.
				GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
				Me.Close()
				
		End Select
		
	End Sub
	
	
	Private Sub LoadMessage()
		
		Me.Text = GGlobal.MMessage.FindMessage(34, ELabel.ETitle)
		fraId.Text = GGlobal.MMessage.FindMessage(34, ELabel.ELFraID)
		lblNum.Text = GGlobal.MMessage.FindMessage(34, ELabel.ELlblNum)
		lblDomain.Text = GGlobal.MMessage.FindMessage(34, ELabel.ELlblDomain)
		lblNumHour.Text = GGlobal.MMessage.FindMessage(34, ELabel.ELlblNumHour)
		lblHour.Text = GGlobal.MMessage.FindMessage(34, ELabel.ELlblHour)
		lblRefUnit.Text = GGlobal.MMessage.FindMessage(34, ELabel.ELlblRefUnit)
		
		cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Cadok)
		cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Cadcancel)
		cmdHelp.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Cadhelp)
		
	End Sub
	
	
	Private Sub frmACSkiHourCredit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		LoadMessage()
		
		' The combo needs its language, database and domain before it can bind the reference-unit
		' list.
		GEcboRef.Language = GB.Language
		GEcboRef.DatabaseName = GGlobal.UI.MDataBaseName
		GEcboRef.Domain = CStr(GDeclaration.EDataDomain.EACSkiRefUnit)
		
		lblSDInternalRef.Text = CStr(VSDInternalRef)
        lblSDDomain.Text = VSDLabel

        If GGSDC.FindHourCredit(VSDInternalRef, ACSkiHourCredit) Then
            mskUnit.Text = CStr(ACSkiHourCredit.SDNumberOfUnit)
            GEcboRef.BoundText = CStr(CInt(ACSkiHourCredit.SDRefUnit))
            mskHour.Text = CStr(ACSkiHourCredit.SDNumberOfHour)
            Create = False
        Else
            Create = True
        End If

        ' Called after the fields are filled so that OK reflects the loaded values.
        UpdateContext()

    End Sub

    Private Sub frmACSkiHourCredit_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Errors while closing the combo's connection are ignored so that closing the form cannot
        ' fail.
        On Error Resume Next
        GEcboRef.GConnectClose()
        On Error GoTo 0
    End Sub

    Private Sub GEcboRef_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboRef.Change
		Modify = True
		UpdateContext()
	End Sub

	Private Sub mskHour_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskHour.Change
		If mskHour.Text <> "" Then
			' For example, 140 shows the warning and blocks saving, while 100 allows it.
			If CShort(mskHour.Text) > 136 Then
				GUI.GMessageBox.Exclamation(GGlobal.MMessage.FindMessage(34, ELabel.Mess), GGlobal.MMessage.FindMessage(34, ELabel.Title))
				Modify = False
			Else
				Modify = True
			End If
		End If

		UpdateContext()
	End Sub
	Private Sub mskUnit_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskUnit.Change
		Modify = True
		UpdateContext()
	End Sub
End Class
