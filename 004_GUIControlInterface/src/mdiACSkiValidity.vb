' Edits one ski validity record as an MDI child. Load fetches the record by VSDInternalRef, fills
' the controls and then clears Modify. Each edit handler sets Modify and usually calls
' UpdateContext, which decides whether OK is enabled. The hour-period checkboxes write their bits
' straight into the record. OK copies the remaining fields into the record, rejects a left code
' already used by another validity of the same domain, and updates two stores inside paired
' transactions. Closing asks for confirmation after Cancel, and Closed unregisters the form and
' may reopen a list dialog.
Option Strict Off
Option Explicit On

Friend Class mdiACSkiValidity
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Internal reference of the validity to edit; it must be set before the form loads, because
	''' Load passes it to FindValidity and FindTempo.
	''' </summary>
	Public VSDInternalRef As Integer
	''' <summary>
	''' When True, Load proposes the next left code and ticks Tempo instead of copying the code
	''' fields, Cancel deletes the record while OK is still disabled, and Closing never prompts.
	''' </summary>
	Public Create As Boolean
	''' <summary>
	''' Shared flag that Closed reads to choose between the link list and the plain validity list.
	''' </summary>
	Friend Shared ReturnToLinkList As Boolean
	
	Private ACSkiValidity As New GSDControl.GACSkiValidity
	Private ACSkiDomain As New GSDControl.GACSkiDomain
	''' <summary>
	''' Key under which the form is registered in the main window's MDIs collection; Closed removes
	''' the entry with the same key.
	''' </summary>
	Private MDIKey As String
	''' <summary>
	''' Set by every edit handler; Load resets it at the end, because filling the controls fires
	''' those same handlers.
	''' </summary>
	Private Modify As Boolean
	''' <summary>
	''' Set only by Cancel, so Closing prompts when the close came from Cancel and not from OK.
	''' </summary>
	Private Cal As Boolean
	''' <summary>
	''' Cashier permission for updates, read once in Load; UpdateContext requires it before enabling
	''' OK.
	''' </summary>
	Private AllowUp As Boolean
	''' <summary>
	''' Clash warning text and title, filled by LoadMessage and shown by OK when the left code is
	''' already taken.
	''' </summary>
	Private BadLeft As String
	Private BadLeftTitle As String
	
	
	''' <summary>
	''' Each value equals the group 9 message index that LoadMessage uses for that control, e.g.
	''' ELlblCode = 5 matches FindMessage(9, 5).
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		ELFraID = 1
		ELlblNum = 2
		ELlblDomain = 3
		ELlblLawControl = 4
		ELlblCode = 5
		ELlblLeftCode = 6
		ELlblLabel = 7
		ELcmdLawControl = 8
		EmsgBadLeft = 12
		EmsgBadLeftTitle = 13
		ELchkDeposit = 14
		ELfraHourPeriod = 15
		ELchkMorning = 16
		ELchkAfternoon = 17
		ELchkEvening = 18
		ELchkTempo = 19
		ELchkReload = 20
		ElblShortCode = 21
	End Enum
	
	
	''' <summary>
	''' CheckState is used as a Boolean here: Unchecked (0) is False, Checked or Indeterminate is
	''' True. Or sets the afternoon bit and And Not clears only that bit, so Morning|Afternoon
	''' becomes Morning when unticked.
	''' </summary>
	Private Sub chkAfternoon_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAfternoon.CheckStateChanged
		If chkAfternoon.CheckState Then
			ACSkiValidity.SDHourPeriod = ACSkiValidity.SDHourPeriod Or GSDControl.GDeclaration.ESDHourPeriod.ESDHPAfternoon
		Else
			ACSkiValidity.SDHourPeriod = ACSkiValidity.SDHourPeriod And Not GSDControl.GDeclaration.ESDHourPeriod.ESDHPAfternoon
		End If
		Modify = True
		UpdateContext()
	End Sub
	
	''' <summary>
	''' Deposit is only marked as changed; OK reads the checkbox itself.
	''' </summary>
	Private Sub chkDeposit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeposit.CheckStateChanged
		Modify = True
	End Sub
	
	Private Sub chkEvening_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEvening.CheckStateChanged
		If chkEvening.CheckState Then
			ACSkiValidity.SDHourPeriod = ACSkiValidity.SDHourPeriod Or GSDControl.GDeclaration.ESDHourPeriod.ESDHPEvening
		Else
			ACSkiValidity.SDHourPeriod = ACSkiValidity.SDHourPeriod And Not GSDControl.GDeclaration.ESDHourPeriod.ESDHPEvening
		End If
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub chkMorning_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMorning.CheckStateChanged
		If chkMorning.CheckState Then
			ACSkiValidity.SDHourPeriod = ACSkiValidity.SDHourPeriod Or GSDControl.GDeclaration.ESDHourPeriod.ESDHPMorning
		Else
			ACSkiValidity.SDHourPeriod = ACSkiValidity.SDHourPeriod And Not GSDControl.GDeclaration.ESDHourPeriod.ESDHPMorning
		End If
		Modify = True
		UpdateContext()
	End Sub
	
	''' <summary>
	''' A ticked Reload is saved as left code -1, so the left code fields are hidden; UpdateContext
	''' runs from the separate CheckedChanged handler.
	''' </summary>
	Private Sub chkReload_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReload.CheckStateChanged
		ShowLeftCode((chkReload.CheckState = System.Windows.Forms.CheckState.Unchecked))
		Modify = True
	End Sub
	
	''' <summary>
	''' Keeps the label and the input box in step so neither shows alone.
	''' </summary>
	Private Sub ShowLeftCode(ByRef visible As Boolean)
		lblLeftCode.Visible = visible
		mskSDLeftCode.Visible = visible
	End Sub
	
	Private Sub chkTempo_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTempo.CheckStateChanged
		Modify = True
	End Sub
	
	''' <summary>
	''' Cal lets Closing ask for confirmation. In create mode, a disabled OK means the entry is
	''' still invalid, so the loaded record is deleted before closing.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Cal = True
		If (cmdOK.Enabled = False) And Create Then
			ACSkiValidity.Delete(False)
		End If
		Close()
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIControlInterface_LawControl.htm")
	End Sub
	
	''' <summary>
	''' Opens the credit editor that matches the record's law control; each forced variant shares
	''' the form of its plain variant. Every editor gets the internal reference, domain code and
	''' domain label. Other law control values open nothing.
	''' </summary>
	Private Sub cmdLawControl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLawControl.Click
		Select Case ACSkiValidity.SDLawControl
			Case GSDControl.GDeclaration.ELawControl.ELCTimeCredit, GSDControl.GDeclaration.ELawControl.ELCForceTimeCredit
				Dim LawControl As frmACSkiTimeCredit
				LawControl = New frmACSkiTimeCredit
				LawControl.VSDInternalRef = ACSkiValidity.SDInternalRef
				LawControl.VSDDomain = ACSkiValidity.SDDomainCode
				LawControl.VSDLabel = ACSkiDomain.SDLabel
				LawControl.ShowDialog()
			Case GSDControl.GDeclaration.ELawControl.ELCPointCredit, GSDControl.GDeclaration.ELawControl.ELCForcePointCredit
				Dim LawControl As frmACSkiPointCredit
				LawControl = New frmACSkiPointCredit
				LawControl.VSDInternalRef = ACSkiValidity.SDInternalRef
				LawControl.VSDDomain = ACSkiValidity.SDDomainCode
				LawControl.VSDLabel = ACSkiDomain.SDLabel
				LawControl.ShowDialog()

			Case GSDControl.GDeclaration.ELawControl.ELCNoConsTimeCredit, GSDControl.GDeclaration.ELawControl.ELCForceNoConsTimeCredit
				Dim LawControl As frmACSkiNoConsTimeCredit
				LawControl = New frmACSkiNoConsTimeCredit
				LawControl.VSDInternalRef = ACSkiValidity.SDInternalRef
				LawControl.VSDDomain = ACSkiValidity.SDDomainCode
				LawControl.VSDLabel = ACSkiDomain.SDLabel
				LawControl.ShowDialog()
			Case GSDControl.GDeclaration.ELawControl.ELCSectionCredit
				Dim LawControl As frmACSkiSectionCredit
				LawControl = New frmACSkiSectionCredit
				LawControl.VSDInternalRef = ACSkiValidity.SDInternalRef
				LawControl.VSDDomain = ACSkiValidity.SDDomainCode
				LawControl.VSDLabel = ACSkiDomain.SDLabel
				LawControl.ShowDialog()
			Case GSDControl.GDeclaration.ELawControl.ELCMultiCredit
				Dim LawControl As frmACSkiMultiCredit
				LawControl = New frmACSkiMultiCredit
				LawControl.VSDInternalRef = ACSkiValidity.SDInternalRef
				LawControl.VSDDomain = ACSkiValidity.SDDomainCode
				LawControl.VSDLabel = ACSkiDomain.SDLabel
				LawControl.ShowDialog()
			Case GSDControl.GDeclaration.ELawControl.ELCHourCredit
                Dim LawControl As frmACSkiHourCredit
                LawControl = New frmACSkiHourCredit
                LawControl.VSDInternalRef = ACSkiValidity.SDInternalRef
                LawControl.VSDDomain = ACSkiValidity.SDDomainCode
                LawControl.VSDLabel = ACSkiDomain.SDLabel
                LawControl.ShowDialog()
            Case GSDControl.GDeclaration.ELawControl.ELCFreeTimeCredit
                Dim LawControl As frmACSkiFreeTimeCredit
                LawControl = New frmACSkiFreeTimeCredit
                LawControl.VSDInternalRef = ACSkiValidity.SDInternalRef
                LawControl.VSDDomain = ACSkiValidity.SDDomainCode
                LawControl.VSDLabel = ACSkiDomain.SDLabel
                LawControl.ShowDialog()
            Case Else
		End Select
	End Sub
	
	''' <summary>
	''' With no edits, OK only closes. Otherwise the controls are copied into the record, the left
	''' code is checked, and both stores are written.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim Result As Boolean
		Dim ACSkiValidityBis As GSDControl.GACSkiValidity
		
		If Not Modify Then
			Close()
			Exit Sub
		End If
		
		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		ACSkiValidity.SDCode.Value = mskSDCode.Text
		' A blank secondary code falls back to the main code, so code "A12" with an empty box
		' saves "A12" twice.
		If Trim(mskSDCodeBis.Text) <> "" Then
			ACSkiValidity.SDCodeBis.Value = mskSDCodeBis.Text
		Else
			ACSkiValidity.SDCodeBis.Value = ACSkiValidity.SDCode.Value
		End If
		ACSkiValidity.SDLabel.Value = mskSDLabel.Text
		ACSkiValidity.SDDeposit = chkDeposit.CheckState
		ACSkiValidity.SDTempo = CInt(IIf(chkTempo.CheckState = System.Windows.Forms.CheckState.Checked, GSDControl.GDeclaration.ESDTempo.ESDTempoYes, GSDControl.GDeclaration.ESDTempo.ESDTempoNULL))
		
		' -1 marks the reload case and skips the uniqueness check.
		If chkReload.CheckState = System.Windows.Forms.CheckState.Checked Then
			ACSkiValidity.SDLeftCode = -1
		Else
			' OK is only enabled when the text parses as a Byte from 1 to 255, so CInt gets a
			' valid number here.
			ACSkiValidity.SDLeftCode = CInt(mskSDLeftCode.Text)
			ACSkiValidityBis = New GSDControl.GACSkiValidity
			' Finding the record itself is accepted; a different internal reference with the same
			' domain and left code stops the save and keeps the form open.
			If (ACSkiValidityBis.FindByLeftCode(ACSkiValidity.SDDomainCode, ACSkiValidity.SDLeftCode)) Then
				If ACSkiValidityBis.SDInternalRef <> ACSkiValidity.SDInternalRef Then
					MsgBox(BadLeft, MsgBoxStyle.Exclamation, BadLeftTitle)
					GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
					Exit Sub
				End If
			End If
		End If
		
		' Both transactions are opened before either write. The second store is only updated if
		' the first succeeded, and both are ended with the same Result.
		GGSDC.BeginTransaction()
		GGSD370.BeginTransaction()
		
		Result = ACSkiValidity.Update(False)
		If Result Then
			Result = GGSD370.UpdateValidity(ACSkiValidity, False)
		End If
		
		GGSDC.EndTransaction(Result)
		GGSD370.EndTransaction(Result)
		
		GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
		If Not Result Then
			' The error shown is taken from GGSDC, even when the GGSD370 update was the failing
			' step.
			GUI.GErrorMessage.Display(GGSDC.Error, True)
		End If
		
		' The form closes whether or not the save succeeded.
		Close()
	End Sub
	
	Private Sub mdiACSkiValidity_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Any error raised while setting focus is ignored.
        On Error Resume Next

        '-> Set the focus
        mskSDCode.Focus()
    End Sub
	
	Private Sub Form_Initialize_Renamed()
		
		' The current counter value becomes this form's key, and the counter is then incremented,
		' so the next registration gets a different key.
		MDIKey = Trim(Str(GGlobal.MDIMainWindow.MDIKey))
		GGlobal.MDIMainWindow.MDIs.Add(Me, MDIKey)
		GGlobal.MDIMainWindow.MDIKey = GGlobal.MDIMainWindow.MDIKey + 1
		
	End Sub
	
	''' <summary>
	''' Loads the record and domain, fills every control, then resets Modify and Cal so loading does
	''' not count as an edit.
	''' </summary>
	Private Sub mdiACSkiValidity_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim LastLeftCode As Short
        Dim TempoFlag As GSDControl.GDeclaration.ESDTempo
        Dim Result As Boolean = True
        '-> Display mouse pointer in Hourglass
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '-> Center MDI
        GGlobal.MDIMainWindow.CenterMDI(Me)

        AllowUp = GGlobal.UI.Cashier.Allow("SCDACSkiValidityUpd")

        lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        lblSDInternalRef.Visible = True
        lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        lblSDDomain.Visible = True
        lblSDLawControl.BackColor = System.Drawing.SystemColors.Control
        lblSDLawControl.Visible = True

        ' FindValidity fills ACSkiValidity; if it fails, the controls stay empty and only captions
        ' are loaded.
        Result = GGSDC.FindValidity(VSDInternalRef, ACSkiValidity)
        If Result Then
            lblSDInternalRef.Text = ACSkiValidity.SDInternalRef
            Result = ACSkiDomain.Find(ACSkiValidity.SDDomainCode)
            If Result Then
                lblSDDomain.Text = ACSkiDomain.SDLabel
            End If
            ' Message group 8 is indexed by the law control value to give its display name.
            lblSDLawControl.Text = GGlobal.MMessage.FindMessage((8), ACSkiValidity.SDLawControl)
            ' Setting each hour checkbox fires its handler, which rewrites the same bit and sets
            ' Modify; Modify is reset further down.
            If ACSkiValidity.SDHourPeriod And GSDControl.GDeclaration.ESDHourPeriod.ESDHPMorning Then
                chkMorning.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkMorning.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            If ACSkiValidity.SDHourPeriod And GSDControl.GDeclaration.ESDHourPeriod.ESDHPAfternoon Then
                chkAfternoon.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkAfternoon.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            If ACSkiValidity.SDHourPeriod And GSDControl.GDeclaration.ESDHourPeriod.ESDHPEvening Then
                chkEvening.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkEvening.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            chkDeposit.CheckState = ACSkiValidity.SDDeposit

            ' TempoFlag is fetched only in connect mode. Otherwise Result still holds the domain
            ' lookup outcome, and TempoFlag keeps its default value.
            If GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect Then
                Result = GGSD370.FindTempo(VSDInternalRef, TempoFlag)
            End If

            If Result Then
                ACSkiValidity.SDTempo = TempoFlag
                chkTempo.CheckState = CInt(IIf(ACSkiValidity.SDTempo = GSDControl.GDeclaration.ESDTempo.ESDTempoNULL, _
                                        System.Windows.Forms.CheckState.Unchecked, System.Windows.Forms.CheckState.Checked))
            End If

            ' A new record gets the domain's last left code plus one, e.g. 7 gives "8". Tempo is
            ' ticked by default, and the code boxes stay empty.
            If Create Then
                Result = GGSD370.FindLastSDLeftCode(ACSkiValidity.SDDomainCode, LastLeftCode)
                If Result Then
                    mskSDLeftCode.Text = CStr(LastLeftCode + 1)
                End If
                chkTempo.CheckState = System.Windows.Forms.CheckState.Checked

            Else
                mskSDCode.Text = ACSkiValidity.SDCode.Value
                mskSDCodeBis.Text = ACSkiValidity.SDCodeBis.Value
                ' A stored -1 means reload: the left code fields are hidden and Reload is ticked.
                If ACSkiValidity.SDLeftCode = -1 Then
                    ShowLeftCode(False)
                    chkReload.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    mskSDLeftCode.Text = CStr(ACSkiValidity.SDLeftCode)
                End If
                mskSDLabel.Text = ACSkiValidity.SDLabel.Value

            End If

        End If

        ' Captions are loaded after the record because the window title includes SDCode.
        LoadMessage()
        Call UpdateContext()

        '-> back to focus in title
        picValidity.BackColor = System.Drawing.SystemColors.Control

        Modify = False
        Cal = False

        '-> Display mouse pointer in default
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
	
	''' <summary>
	''' Unregisters the form and releases its objects. When ReturnList is on and no other validity
	''' editor is open, the chosen list dialog is shown modally and then disposed.
	''' </summary>
	Private Sub mdiACSkiValidity_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        '-> Remove the MDI form from the MDIs collection
        GGlobal.MDIMainWindow.MDIs.Remove(MDIKey)

		ACSkiValidity = Nothing
		ACSkiDomain = Nothing
		
		If GGlobal.UI.ReturnList Then
			If Not GGlobal.MDIMainWindow.IsOpen("mdiACSkiValidity") Then
				Me.Hide()
				If ReturnToLinkList Then
					Dim FrmList As frmACSkiValidityLinkList
					FrmList = New frmACSkiValidityLinkList
					FrmList.ShowDialog()
					FrmList.Dispose()
				Else
					Dim FrmList As frmACSkiValidityList
					FrmList = New frmACSkiValidityList
					FrmList.ShowDialog()
					FrmList.Dispose()
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Fills every caption from message group 9; OK, Cancel and Help use the translator's global
	''' messages.
	''' </summary>
	Private Sub LoadMessage()
		Text = GGlobal.MMessage.FindMessage((9), 0) & " " & ACSkiValidity.SDCode.Value
		fraId.Text = GGlobal.MMessage.FindMessage((9), 1)
		lblNum.Text = GGlobal.MMessage.FindMessage((9), 2)
		lblDomain.Text = GGlobal.MMessage.FindMessage((9), 3)
		lblLawControl.Text = GGlobal.MMessage.FindMessage((9), 4)
		lblCode.Text = GGlobal.MMessage.FindMessage((9), 5)
		lblLeftCode.Text = GGlobal.MMessage.FindMessage((9), 6)
		chkReload.Text = GGlobal.MMessage.FindMessage((9), 20)
		lblLabel.Text = GGlobal.MMessage.FindMessage((9), 7)
		lblShortCode.Text = GGlobal.MMessage.FindMessage((9), 21)
        fraHourPeriod.Text = GGlobal.MMessage.FindMessage((9), 15)
        chkMorning.Text = GGlobal.MMessage.FindMessage((9), 16)
        chkAfternoon.Text = GGlobal.MMessage.FindMessage((9), 17)
        chkEvening.Text = GGlobal.MMessage.FindMessage((9), 18)
        chkDeposit.Text = GGlobal.MMessage.FindMessage((9), 14)
        chkTempo.Text = GGlobal.MMessage.FindMessage((9), 19)

        cmdLawControl.Text = GGlobal.MMessage.FindMessage((9), 8)
        cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUID_gmOK)
        cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUID_gmCancel)
        cmdHelp.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGGUID_gmHelp)

        BadLeft = GGlobal.MMessage.FindMessage((9), 12)
        BadLeftTitle = GGlobal.MMessage.FindMessage((9), 13)

    End Sub
	
	''' <summary>
	''' Code and label must be non-blank. Unless Reload is ticked, the left code must parse as a
	''' Byte above zero, so "12" passes while "0" or "300" fail. And, not AndAlso, is used, so every
	''' IsFieldValid call still runs after an earlier failure. OK also needs the update permission
	''' and connect mode.
	''' </summary>
	Private Sub UpdateContext()
		Dim Result As Boolean
		
		Result = True
		
		Result = Result And GU.IsFieldValid((Trim(mskSDCode.Text) <> ""), lblCode)
		Result = Result And GU.IsFieldValid((Trim(mskSDLabel.Text) <> ""), lblLabel)
		
		If Not chkReload.Checked Then
			Dim MySDLeftCode As Byte
			Result = Result And GU.IsFieldValid((Byte.TryParse(mskSDLeftCode.Text, MySDLeftCode) AndAlso (MySDLeftCode > 0)), lblLeftCode)
		End If
		
		cmdOK.Enabled = (AllowUp And Result And (GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect))
	End Sub
	
	''' <summary>
	''' Each text box change marks the form as edited and revalidates it.
	''' </summary>
	Private Sub mskSDCode_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskSDCode.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskSDCodeBis_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles mskSDCodeBis.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskSDLabel_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskSDLabel.Change
		Modify = True
		UpdateContext()
	End Sub
	
	Private Sub mskSDLeftCode_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskSDLeftCode.Change
		Modify = True
		UpdateContext()
	End Sub
	
	''' <summary>
	''' Prompts only for an existing record that was edited and is being closed through Cancel.
	''' Answering No keeps the form open and clears Cal, so a later close without Cancel will not
	''' prompt.
	''' </summary>
	Private Sub mdiACSkiValidity_Closing(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		
		If (Modify = True) And (Cal = True) And (Create = False) Then
			If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.YesNo) = MsgBoxResult.No Then
				eventArgs.Cancel = True
				Cal = False
			End If
		End If
	End Sub
	
    ''' <summary>
    ''' Handles CheckedChanged so that toggling Reload refreshes the left code rule in
    ''' UpdateContext.
    ''' </summary>
    Private Sub chkReload_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReload.CheckedChanged
        Call UpdateContext()
    End Sub

End Class
