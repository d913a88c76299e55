' A dialog that shows and edits the free-time credit of the record whose key the caller puts in
' VSDInternalRef. On load it sets up two domain combos and looks the credit up: if it is found,
' its values fill the controls and the form will update it; otherwise defaults are filled in and
' the form will create it. Each edit handler sets Modify and calls UpdateContext, which decides
' whether OK is enabled. On OK, changed values are copied into the credit object and written to
' two stores inside transactions that are ended with one shared success flag.
Option Strict Off
Option Explicit On
Imports GSafe.GSafeControl.GSafeDeclaration
Imports GSafe.GSafeControl

Friend Class frmACSkiFreeTimeCredit
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Must be set before the form is shown, because Load uses it to look up the credit and to fill
	''' lblSDInternalRef, and cmdOK writes it back into the credit.
	''' </summary>
	Public VSDInternalRef As Integer
	Public VSDLabel As String
	Public VSDDomain As Short

    ''' <summary>
    ''' Message indexes passed with group 44 to FindMessage in LoadMessage; the values are not
    ''' contiguous, as ELchkInsurance is 10.
    ''' </summary>
    Private Enum ELabel
        ETitle = 0
        ELFraID = 1
        ELlblNum = 2
        ELlblDomain = 3
        ELlblInsurance = 4
        ELlblRefUnit = 5
        ELlblEndValidity = 6
        ELchkInsurance = 10
    End Enum

    ''' <summary>
    ''' Set by every edit handler; cmdOK saves only when this is True.
    ''' </summary>
    Dim Modify As Boolean
    ''' <summary>
    ''' Chosen in Load from whether FindFreeTimeCredit succeeded; cmdOK then calls AddNew when True
    ''' and Update when False.
    ''' </summary>
    Dim Create As Boolean

    Dim MyForm As New GUI.GForm
    ''' <summary>
    ''' Filled by FindFreeTimeCredit in Load and reused by cmdOK, so any property cmdOK does not
    ''' assign keeps its loaded value.
    ''' </summary>
    Dim ACSkiFreeTimeCredit As New GSDControl.GACSkiFreetimeCredit

    ''' <summary>
    ''' Each test ANDs the result of the one before, so OK is enabled only when insurance, unit
    ''' count and reference unit are all non-blank; for example, a blank mskUnit disables OK
    ''' whatever the reference holds. End validity is not checked.
    ''' </summary>
    Private Sub UpdateContext()

        ' Find at least the value for the new Credits
        Dim lEnabled As Boolean

        If Trim(Me.mskInsurance.Text) <> "" Then
            lEnabled = True
        Else
            lEnabled = False
        End If

        If lEnabled And Trim(Me.mskUnit.Text) <> "" Then
            lEnabled = True
        Else
            lEnabled = False
        End If

        If lEnabled And Trim(Me.GEcboRef.BoundText) <> "" Then
            lEnabled = True
        Else
            lEnabled = False
        End If

        ' Even with every field filled in, OK stays disabled unless the UI is in connect mode.
        Me.cmdOK.Enabled = lEnabled And GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect

    End Sub

	Private Sub chkInsurance_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInsurance.CheckStateChanged
		Modify = True
	End Sub

	Private Sub chkOverhaul_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOverhaul.CheckStateChanged
		Modify = True
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
        Dim Success As Boolean
		Dim Error_Renamed As GSDControl.GDeclaration.EControlError
		
		Success = True
		' When nothing was edited, no save happens and Error_Renamed keeps the default value of
		' its enum, so the Select below alone decides whether the form closes.
		If Modify Then
			
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			' UpdateContext only guarantees that these texts are non-blank before they are
			' converted.
			ACSkiFreeTimeCredit.SDInsuranceCredit = CInt(Me.mskInsurance.Text)
			
			If chkOverhaul.Checked Then
				ACSkiFreeTimeCredit.SDOverhaul = GSDControl.GDeclaration.ESDOverhaul.EOverhaul
			Else : ACSkiFreeTimeCredit.SDOverhaul = GSDControl.GDeclaration.ESDOverhaul.ENoOverhaul
			End If
			
			ACSkiFreeTimeCredit.SDNumberOfUnit = CInt(Me.mskUnit.Text)
			ACSkiFreeTimeCredit.SDRefUnit = CShort(Me.GEcboRef.BoundText)
			ACSkiFreeTimeCredit.SDEndValidity = CShort(Me.GEcboEndValidity.BoundText)
            ACSkiFreeTimeCredit.ACSkiValidity_SDInternalRef = VSDInternalRef
			ACSkiFreeTimeCredit.SDWithInsurance = IIf(Me.chkInsurance.CheckState = System.Windows.Forms.CheckState.Checked, GSDControl.GDeclaration.ESDInsurance.EInsurance, GSDControl.GDeclaration.ESDInsurance.ENoInsurance)

			' Both transactions are opened before any write, so the write to GGSDC and the one to
			' GGSD370 are ended together with the same Success value.
			Call UpgradeSupport.GGSDC.BeginTransaction()
            Call UpgradeSupport.GGSD370.BeginTransaction()

			If Create = True Then
                Success = ACSkiFreeTimeCredit.AddNew(False)
			Else
                Success = ACSkiFreeTimeCredit.Update(False)
			End If
			' GGSD370 is written only after the GGSDC write succeeds; a GGSDC failure is reported
			' as EAddNew on both the create and the update path.
			If Success Then
                Success = UpgradeSupport.GGSD370.UpdateFreeTimeCredit(ACSkiFreeTimeCredit, False)
                If Not Success Then Error_Renamed = GSDControl.GDeclaration.EControlError.EUpdate
            Else
                Error_Renamed = GSDControl.GDeclaration.EControlError.EAddNew
            End If
			Call UpgradeSupport.GGSDC.EndTransaction(Success)
            Call UpgradeSupport.GGSD370.EndTransaction(Success)
            ' Any error code set above is replaced once both writes have succeeded.
            If Success Then Error_Renamed = GSDControl.GDeclaration.EControlError.ENoError

            Me.Cursor = System.Windows.Forms.Cursors.Default
		End If

		' Both error codes show the GGSDC error and then close the form; any other value leaves
		' the form open.
		Select Case Error_Renamed
			
			Case GSDControl.GDeclaration.EControlError.ENoError
				Me.Close()
			Case GSDControl.GDeclaration.EControlError.EAddNew, GSDControl.GDeclaration.EControlError.EUpdate
				Call GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error, True, "", "", Nothing)
				Me.Close()
		End Select
		
	End Sub

	''' <summary>
	''' Form-specific captions come from message group 44, indexed by ELabel; the three button
	''' captions come from the shared global messages.
	''' </summary>
	Private Sub LoadMessage()
		
		Me.Text = GGlobal.MMessage.FindMessage(44, ELabel.ETitle)
        Me.fraId.Text = GGlobal.MMessage.FindMessage(44, ELabel.ELFraID)
        Me.lblNum.Text = GGlobal.MMessage.FindMessage(44, ELabel.ELlblNum)
        Me.lblDomain.Text = GGlobal.MMessage.FindMessage(44, ELabel.ELlblDomain)
        Me.lblInsurance.Text = GGlobal.MMessage.FindMessage(44, ELabel.ELlblInsurance)
        Me.chkInsurance.Text = GGlobal.MMessage.FindMessage(44, ELabel.ELchkInsurance)
        Me.lblRefUnit.Text = GGlobal.MMessage.FindMessage(44, ELabel.ELlblRefUnit)
        Me.lblEndValidity.Text = GGlobal.MMessage.FindMessage(44, ELabel.ELlblEndValidity)
		
		Me.cmdOK.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EDGM_OK)
		Me.cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EDGM_CANCEL)
		Me.cmdHelp.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EDGM_HELP)
		
	End Sub

	''' <summary>
	''' The combos get their language, database and domain before any BoundText is assigned to them
	''' below.
	''' </summary>
	Private Sub frmACSkiFreeTimeCredit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim Success As Boolean
        Dim Overhaul As GSDControl.GDeclaration.ESDOverhaul
		
        Success = True

        LoadMessage()

        Me.GEcboRef.Language = UpgradeSupport.GB.Language
        Me.GEcboRef.DatabaseName = GGlobal.UI.MDataBaseName
        Me.GEcboRef.Domain = CStr(GSDControl.GDeclaration.EDBDomainOfDomain.EDDOfDomain_SDRefUnit)

        Me.GEcboEndValidity.Language = UpgradeSupport.GB.Language
        Me.GEcboEndValidity.DatabaseName = GGlobal.UI.MDataBaseName
        Me.GEcboEndValidity.Domain = CStr(GSDControl.GDeclaration.EDBDomainOfDomain.EDDOfDomain_SDEndValidity)

		' Modify the current Title
		Me.lblSDInternalRef.Text = CStr(VSDInternalRef)
		Me.lblSDDomain.Text = VSDLabel
		
		' Find ACSkiFreeTimeCredit
		Success = UpgradeSupport.GGSDC.FindFreeTimeCredit(VSDInternalRef, ACSkiFreeTimeCredit)
		
		If Success Then
			Me.mskUnit.Text = CStr(ACSkiFreeTimeCredit.SDNumberOfUnit)
			Me.GEcboRef.BoundText = CStr(ACSkiFreeTimeCredit.SDRefUnit)
			Me.mskInsurance.Text = CStr(ACSkiFreeTimeCredit.SDInsuranceCredit)

            Me.chkInsurance.CheckState = IIf(ACSkiFreeTimeCredit.SDWithInsurance = GSDControl.GDeclaration.ESDInsurance.ENoInsurance, System.Windows.Forms.CheckState.Unchecked, System.Windows.Forms.CheckState.Checked)

            ' Overhaul is read only in connect mode; in any other mode Success stays True and
            ' Overhaul keeps the default of its enum type, which then sets chkOverhaul.
            If GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect Then Success = UpgradeSupport.GGSD370.FindOverhaul(VSDInternalRef, Overhaul)

            ' If FindOverhaul fails, the checkbox is left as it is, but the rest of this branch
            ' still runs and Create is still set to False.
            If Success Then Me.chkOverhaul.Checked = IIf(Overhaul = GSDControl.GDeclaration.ESDOverhaul.ENoOverhaul, False, True)

            Me.GEcboEndValidity.BoundText = CStr(ACSkiFreeTimeCredit.SDEndValidity)

            Create = False
        Else
            ' No credit was found, so the form is seeded for a new one: insurance credit 0,
            ' overhaul checked, end validity 0, one unit and reference unit 4.
            Create = True
            Me.mskInsurance.Text = CStr(0)
            Me.chkOverhaul.CheckState = System.Windows.Forms.CheckState.Checked
            Me.GEcboEndValidity.BoundText = CStr(0)
            Me.mskUnit.Text = CStr(1)
            Me.GEcboRef.BoundText = CStr(4)
		End If
		
        ' Sets the initial state of OK from the values just loaded or seeded.
        UpdateContext()

    End Sub

	Private Sub frmACSkiFreeTimeCredit_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
        ' Errors are ignored so that the second GConnectClose still runs if the first one fails.
        On Error Resume Next
		
		' Close Combo
        Me.GEcboRef.GConnectClose()
        Me.GEcboEndValidity.GConnectClose()

        On Error GoTo 0
		
	End Sub

    Private Sub GEcboEndValidity_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboEndValidity.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub GEcboRef_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GEcboRef.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub mskInsurance_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskInsurance.Change
		
		Modify = True
		
		' Keeps chkInsurance in step with the amount: "5" checks it, "0" unchecks it, and a blank
		' field leaves it unchanged.
		If Trim(Me.mskInsurance.Text) <> "" AndAlso CDbl(Me.mskInsurance.Text) <> 0 Then
            Me.chkInsurance.CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		If Trim(Me.mskInsurance.Text) <> "" AndAlso CDbl(Me.mskInsurance.Text) = 0 Then
            Me.chkInsurance.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        UpdateContext()

    End Sub

    ''' <summary>
    ''' Any change to the unit count is treated as an edit and rechecks whether OK can be enabled.
    ''' </summary>
    Private Sub mskUnit_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskUnit.Change
		Modify = True
        UpdateContext()
	End Sub

End Class
