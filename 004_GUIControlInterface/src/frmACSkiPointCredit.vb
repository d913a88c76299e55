Option Strict Off
Option Explicit On
Friend Class frmACSkiPointCredit
	Inherits System.Windows.Forms.Form

	'~ *** Public Properties ***

	Public VSDInternalRef As Integer
	Public VSDLabel As String
	Public VSDDomain As Short
	'~ *** Private Declarations ***

	Private Modify As Boolean
	Private Create As Boolean

    '~ *** Private MyForm ***
    Private MyForm As New GUI.GForm

    '~ *** Object Declaration ***
    Private ACSkiPointCredit As New GSDControl.GACSkiPointCredit

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '* Form Label Index Constants

    Private Enum ELabel
        ''' <summary>
        ''' These values match the second index passed to FindMessage(14, n) in LoadMessage.
        ''' </summary>
        ETitle = 0
        ELFraID = 1
        ELlblNum = 2
        ELlblDomain = 3
        ELlblNumPoint = 4
        ELlblRefUnit = 5
        ELlblEndValidity = 6
        EchkOverhaul = 10
    End Enum

    ''' <summary>
    ''' Decides whether OK is available. It can only be enabled while the UI is in connect mode.
    ''' </summary>
    Private Sub UpdateContext()
        Dim UpdatedCheck As Boolean

        'Validate if the component has a value different from the default value

        If Trim(mskPoint.Text) <> "" Then
            UpdatedCheck = True
        Else
            UpdatedCheck = False
        End If

        If UpdatedCheck And Trim(mskUnit.Text) <> "" Then
            UpdatedCheck = True
        Else
            UpdatedCheck = False
        End If

        If UpdatedCheck And Trim (GEcboRef.BoundText ) <> "" Then
            UpdatedCheck = True
        Else
            UpdatedCheck = False
        End If

        If UpdatedCheck And Trim(GEcboEndValidity.BoundText) <> "" Then
            UpdatedCheck = True
        Else
            UpdatedCheck = False
        End If

        cmdOK.Enabled = UpdatedCheck And (GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect)
    End Sub

    Private Sub chkOverhaul_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOverhaul.CheckStateChanged
        Modify = True
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Call GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32(), "GUIControlInterface_LawControl.htm")
    End Sub

    ''' <summary>
    ''' Saves the entered credit to GGSDC and then to GGSD370. If nothing was changed (Modify is
    ''' False), ControlError stays ECENone and the dialog just closes without writing anything.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim ControlError As GSDControl.GDeclaration.EControlError   'Store Function return at Data Recording
        Dim Success As Boolean 'For Component Validation/Transaction Management

        ControlError = GSDControl.GDeclaration.EControlError.ECENone
        Success = True

        If Modify = True Then

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ''*************************Begin-Update Section 1-Data Recording************************
            '       Filename:GCSkiDom.MkFrmPUpdt.txt


            '*MACRO_GCtoGS*
            '*                Update ACSkiPointCredit section                  *
            '*MACRO_GCtoGS*

            ACSkiPointCredit.SDNumberOfPoint = mskPoint.Text

            ' Checked is stored as 10 and unchecked as 0.
            If chkOverhaul.Checked Then
                ACSkiPointCredit.SDOverhaul = 10
            Else
                ACSkiPointCredit.SDOverhaul = GSDControl.GDeclaration.ESDOverhaul.ENoOverhaul
            End If
            ACSkiPointCredit.SDNumberOfUnit = mskUnit.Text
            ' Each combo's BoundText must hold a number that fits in a Short, or CShort throws
            ' before any transaction is opened.
            ACSkiPointCredit.SDRefUnit = CShort(GEcboRef.BoundText)


            ACSkiPointCredit.SDEndValidity = CShort(GEcboEndValidity.BoundText)

            ACSkiPointCredit.ACSkiValidity_SDInternalRef = VSDInternalRef

            ' Both transactions are opened before any write and are ended with the same Success
            ' flag, so the two stores always finish the same way.
            GGSDC.BeginTransaction()
            GGSD370.BeginTransaction()
            If Create Then
                Success = ACSkiPointCredit.AddNew(False)
            Else
                Success = ACSkiPointCredit.Update(False)
            End If
            ' GGSD370 is written only after the GGSDC add or update succeeded. A failure there is
            ' reported as ECEConnection, and a failure in GGSD370 as ECERecordUpdate.
            If Success = True Then
                Success = GGSD370.UpdatePointCredit(ACSkiPointCredit, False)
                If Not Success Then
                    ControlError = GSDControl.GDeclaration.EControlError.ECERecordUpdate

                End If
            Else
                ControlError = GSDControl.GDeclaration.EControlError.ECEConnection
            End If

            GGSDC.EndTransaction(Success)
            GGSD370.EndTransaction(Success)
            ' Success is True only when both writes succeeded, and then any earlier error code
            ' is cleared.
            If Success Then
                ControlError = GSDControl.GDeclaration.EControlError.ECENone
            End If

            '''*************************End-Update Section 1-Data Recording************************************************
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
        Select Case ControlError
            Case GSDControl.GDeclaration.EControlError.ECENone
                Me.Close()
            Case GSDControl.GDeclaration.EControlError.ECEConnection, GSDControl.GDeclaration.EControlError.ECERecordUpdate
                ' Both failure codes show GGSDC.Error and close the dialog, the same as a success.
                GUI.GErrorMessage.Display(GGSDC.Error, True, "", "", Nothing)
                Me.Close()
        End Select
    End Sub

    Private Sub LoadMessage()
        'Set Form Captions
        Me.Text = GGlobal.MMessage.FindMessage(14, 0)
        fraID.Text = GGlobal.MMessage.FindMessage(14, 1)
        lblNum.Text = GGlobal.MMessage.FindMessage(14, 2)
        lblDomain.Text = GGlobal.MMessage.FindMessage(14, 3)

        lblNumPoint.Text = GGlobal.MMessage.FindMessage(14, 4)
        lblRefUnit.Text = GGlobal.MMessage.FindMessage(14, 5)
        lblEndValidity.Text = GGlobal.MMessage.FindMessage(14, 6)


        chkOverhaul.Text = GGlobal.MMessage.FindMessage(14, 10)
        cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDGCOK)
        cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDGCCancel)
        cmdHelp.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUIDGCHelp)
    End Sub


    Private Sub frmACSkiPointCredit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim DataFound As Boolean
        Dim FindOverhaulReturn As GSDControl.GDeclaration.ESDOverhaul

        DataFound = True

        ' GXECBDOV: ajout de l'écran
        LoadMessage()
        ' GXECBDOV: remplacement du combo pour pouvoir double-cliquer sur une entrée.
        GEcboRef.Language = GB.Language
        GEcboRef.DatabaseName = GGlobal.UI.MDataBaseName
        GEcboRef.Domain = CStr(GSDControl.GDeclaration.EDomain.EDReferenceUnit)

        GEcboEndValidity.Language = GB.Language
        GEcboEndValidity.DatabaseName = GGlobal.UI.MDataBaseName
        GEcboEndValidity.Domain = CStr(GSDControl.GDeclaration.EDomain.EDEndValidity)

        lblSDInternalRef.Text = CStr(VSDInternalRef)
        lblSDDomain.Text = VSDLabel

        ' Whether a point credit already exists decides whether OK adds a new record or updates
        ' this one.
        DataFound = GGSDC.FindPointCredit(VSDInternalRef, ACSkiPointCredit)

        If DataFound Then
            mskUnit.Text = ACSkiPointCredit.SDNumberOfUnit
            'UPGRADE_WARNING: Couldn't resolve default property of object ACSkiPointCredit.SDRefUnit. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            GEcboRef.BoundText = CStr(ACSkiPointCredit.SDRefUnit)
            'UPGRADE_WARNING: Couldn't resolve default property of object ACSkiPointCredit.SDNumberOfPoint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            mskPoint.Text = ACSkiPointCredit.SDNumberOfPoint

            If GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect Then
                ' The overhaul flag is read only in connect mode. Otherwise DataFound keeps
                ' the FindPointCredit result, and FindOverhaulReturn keeps its default value,
                ' which leaves the box unchecked.
                DataFound = GGSD370.FindOverhaul(VSDInternalRef, FindOverhaulReturn)
            End If
            If DataFound Then
                ' Filling the controls here can raise their change handlers, which set Modify. A
                ' reopened dialog can then save even when the user changed nothing.
                chkOverhaul.Checked = CBool(FindOverhaulReturn)
            End If
            GEcboEndValidity.BoundText = CStr(ACSkiPointCredit.SDEndValidity)


            Create = False

        Else
            Create = True
        End If



            UpdateContext()
    End Sub


	Private Sub frmACSkiPointCredit_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
		' Errors are ignored so that a failure while releasing one combo's connection does not
		' stop the other from being released.
		On Error Resume Next
		
		'** GXECBDOV: libération ressource **
		GEcboRef.GConnectClose()
		GEcboEndValidity.GConnectClose()
		On Error GoTo 0
	End Sub
	
	''' <summary>
	''' Every edit marks the form as modified and re-evaluates whether OK is enabled.
	''' </summary>
	Private Sub GEcboEndValidity_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboEndValidity.Change
		'change for the form son and father
		Modify = True
		
		UpdateContext()
	End Sub


	'UPGRADE_WARNING: Event GEcboRef.Change may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub GEcboRef_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboRef.Change
		'change for the form son and father
		Modify = True
		
		UpdateContext()
	End Sub
	
	'UPGRADE_WARNING: Event mskPoint.Change may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub mskPoint_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskPoint.Change
		'change for the form son and father
		Modify = True
		
		UpdateContext()
		
	End Sub
	
	'UPGRADE_WARNING: Event mskUnit.Change may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub mskUnit_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskUnit.Change
		'change for the form son and father
		Modify = True
		
		UpdateContext()
	End Sub
	
End Class
