' Edits the code parameters of one or more ski tickets whose internal refs the caller puts in
' TSDInternalRefs before the form loads. The Load handler fetches the tickets and sets Simple when
' exactly one is found. In single mode the controls are filled from that ticket's stored code
' record. In multi mode each setting gets a chkEnable or chkMulti box that decides whether it is
' applied to every ticket. Each change handler sets Modify and calls UpdateContext, which
' recomputes which controls are enabled, while DisplayWindow shows the frame for the selected code
' type and resizes the form. cmdOK_Click writes every ticket inside transactions on GGSDC and
' GGSD370, and the Closing handler asks for confirmation after a cancelled edit and unregisters
' the form.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports TorvoZo.Internationalization
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class mdiACSkiTicket
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Internal refs of the tickets to edit, filled by the caller before Load; refs that FindTicket
    ''' cannot resolve are skipped, so the number of tickets edited can be smaller than this list.
    ''' </summary>
    Public TSDInternalRefs As New List(Of Integer)
    ''' <summary>
    ''' Code type preselected in the combo in multi mode only; Load ignores it when a single ticket
    ''' is edited and shows that ticket's own type instead.
    ''' </summary>
    Public Coding As GSDControl.GDeclaration.EGCodeType

    ''' <summary>
    ''' When True, the Closing handler skips the unsaved-changes confirmation even if the user
    ''' cancels.
    ''' </summary>
    Public Create As Boolean
    ''' <summary>
    ''' Cashier permission read once in Load; UpdateContext ANDs it into cmdOK.Enabled, so without
    ''' it the form is read-only.
    ''' </summary>
    Private AllowUp As Boolean
    ''' <summary>
    ''' True when exactly one ticket was found. It switches the whole form between direct editing
    ''' and multi mode, where every setting is applied only if its chkEnable or chkMulti box is
    ''' ticked.
    ''' </summary>
    Private Simple As Boolean

    ''' <summary>
    ''' In single mode this is the edited ticket. In multi mode it stays the new empty instance,
    ''' which cboCodeType_SelectedIndexChanged still passes to GetPriceTicketInGD.
    ''' </summary>
    Private myACSkiTicket As New GSDControl.GACSkiTicket
    ''' <summary>
    ''' Tickets found in Load, indexed from 1 (ACSkiTickets(1) is the first); cmdOK_Click iterates
    ''' all of them.
    ''' </summary>
    Private ACSkiTickets As New GSDControl.GCollectionGACSkiTicket
    Private OldHeight As Short
    Private OldTop As Short
    ''' <summary>
    ''' Key under which this form is registered in the main window's MDIs collection; the Closing
    ''' handler removes it with the same key.
    ''' </summary>
    Private MDIKey As String
    ''' <summary>
    ''' Set by every user change handler and reset at the end of Load, because filling the controls
    ''' during Load raises those handlers too. cmdOK_Click closes without writing anything while it
    ''' is False.
    ''' </summary>
    Private Modify As Boolean
    ''' <summary>
    ''' True only while cmdCancel closes the form, so the Closing handler asks for confirmation only
    ''' on cancel and not after OK.
    ''' </summary>
    Private Cal As Boolean
    ''' <summary>
    ''' Vertical gap, in pixels, between the bottom of cmdOK and the bottom of the client area in
    ''' the designer layout; DisplayWindow reuses it as spacing between frames and buttons.
    ''' </summary>
    Private FreeSpace As Integer
    ''' <summary>
    ''' Height of the non-client part (title bar and borders), added back when DisplayWindow sets
    ''' Me.Height from client coordinates.
    ''' </summary>
    Private TitleHeight As Integer

    Private bDisplayFrame As Boolean 'True si l'on dois montrer le frame de sélection des procédures
    ''' <summary>
    ''' Stays False until Load has filled every control; UpdateContext does nothing before that,
    ''' because the change handlers already fire while Load is assigning values.
    ''' </summary>
    Private bFormLoaded As Boolean
    ''' <summary>
    ''' Set in single mode from the ticket's validity: shows the ticket and restriction id editors
    ''' and makes cmdOK_Click validate and store those ids.
    ''' </summary>
    Private showOccIds As Boolean
    ''' <summary>
    ''' Only True when showOccIds is also True, so a depot id is never edited without a ticket id.
    ''' </summary>
    Private showOccDeposit As Boolean
    ''' <summary>
    ''' Message numbers for FindMsg: each member's ordinal, counted from 0, is the number passed to
    ''' FindMessage. Inserting or reordering members shifts every following number and changes the
    ''' text shown.
    ''' </summary>
    Private Enum ELabel
        ETitle
        ELFraID
        ELlblNum
        ELlblDomain
        ELlblProc
        ELlblHourValue
        ELlblMinAmount
        ELlblPointCredit

        ELlblTicket

        EchkCodeInit
        EchkCodeExpand
        EchkCustomerCategory
        EchkValidity
        EchkNotValidTicket
        EchkKeepOriginalTicketCode
        ElblEndValidity
        EcmbEndValidityKeepOriginal
        EcmbEndValidityUpdate
        EcmbEndValidityKeepIncrease
        EfraCredit
        EoptCreditUseValidity
        EoptCreditRatioFromSale
        EchkDeleteIfEmpty
        EchkNoExpandable
        ElblPeriodGroup
        lblOccTicketId
        lblOccRestrictionId
        lblOccDepotTicketId
        errDepotTicketIdMustBeDifferent
        errTicketIdAlreadyInUse
        errDepotTicketIdAlreadyInUse
    End Enum

    ''' <summary>
    ''' MdiParent is assigned before Form_Initialize_Renamed registers the form, so the form is a
    ''' child of the main window from construction on.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = GGlobal.MDIMainWindow
        Form_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Looks up label text by its ELabel number in the global message table, using the label
    ''' message type.
    ''' </summary>
    Private Shared Function FindMsg(ByVal num As ELabel) As String
        FindMsg = GGlobal.MMessage.FindMessage(frmMessage.EMType.EMTLabel, num)
    End Function

    ''' <summary>
    ''' Code of the GMessage selected in cboCodeType, or the enum value 0 when nothing is selected;
    ''' DisplayWindow and cmdOK_Click branch on this value.
    ''' </summary>
    Private ReadOnly Property SelectedCodeType() As GSDControl.GDeclaration.EGCodeType
        Get
            If (Me.cboCodeType.SelectedItem IsNot Nothing) Then
                SelectedCodeType = DirectCast(Me.cboCodeType.SelectedItem, GBasic.GMessage).Code
            Else
                SelectedCodeType = CType(0, GSDControl.GDeclaration.EGCodeType)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Selects the first combo item whose Code equals codeType; if no item matches, the current
    ''' selection is left unchanged.
    ''' </summary>
    Private Sub SelectCodeType(ByVal codeType As GSDControl.GDeclaration.EGCodeType)
        For Each curCodeType As GBasic.GMessage In Me.cboCodeType.Items
            If curCodeType.Code = codeType Then
                Me.cboCodeType.SelectedItem = curCodeType
                Return
            End If
        Next
    End Sub

    '-> Name : LoadMessage
    '-> Prerequesite : None
    '-> Effect : This function sets the global value to the
    '- value entered in the form
    '-> Caption : Load all the messages
    '-> Parameters : None
	Private Sub LoadMessage()


        ' Load calls this before assigning myACSkiTicket, so FindLabelTicket receives the refs of
        ' the new empty instance here; Load appends the customer-type and validity codes to the
        ' title later.
        Me.Text = FindMsg(ELabel.ETitle) & " " & UpgradeSupport.GGSDC.FindLabelTicket(myACSkiTicket.ACSkiCustomerType_SDInternalRef, myACSkiTicket.ACSkiValidity_SDInternalRef)
        fraId.Text = FindMsg(ELabel.ELFraID)
        lblNum.Text = FindMsg(ELabel.ELlblNum)
        lblDomain.Text = FindMsg(ELabel.ELlblDomain)
        lblProc.Text = FindMsg(ELabel.ELlblProc)
        lblHourValue.Text = FindMsg(ELabel.ELlblHourValue)
        lblMinAmount.Text = FindMsg(ELabel.ELlblMinAmount)
        lblPointCredit.Text = FindMsg(ELabel.ELlblPointCredit)
        fraStandard.Text = ""
        chkCodeInit.Text = FindMsg(ELabel.EchkCodeInit)
        fraCodeExpand.Text = ""
        chkCodeExpand.Text = ""
        lblCodeExpand.Text = FindMsg(ELabel.EchkCodeExpand)
        chkNoExpandable.Text = FindMsg(ELabel.EchkNoExpandable)
        chkCustomerCategory.Text = FindMsg(ELabel.EchkCustomerCategory)
        chkValidity.Text = FindMsg(ELabel.EchkValidity)
        chkNotValidTicket.Text = FindMsg(ELabel.EchkNotValidTicket)
        chkKeepOriginalTicketCode.Text = FindMsg(ELabel.EchkKeepOriginalTicketCode)
        lblEndValidity.Text = FindMsg(ELabel.ElblEndValidity)
        lblPeriodGroup.Text = FindMsg(ELabel.ElblPeriodGroup)
        lblOccTicketId.Text = FindMsg(ELabel.lblOccTicketId)
        lblOccRestrictionId.Text = FindMsg(ELabel.lblOccRestrictionId)
        lblOccDepotTicketId.Text = FindMsg(ELabel.lblOccDepotTicketId)
        ' The insert positions 0, 1 and 2 must stay aligned with the EStandardEndValidity values,
        ' because Load assigns SelectedIndex = EndValidity and cmdOK_Click maps SelectedIndex back
        ' to the enum.
        cmbEndValidity.Items.Clear()
        cmbEndValidity.Items.Insert(0, FindMsg(ELabel.EcmbEndValidityKeepOriginal))
        cmbEndValidity.Items.Insert(1, FindMsg(ELabel.EcmbEndValidityUpdate))
        cmbEndValidity.Items.Insert(2, FindMsg(ELabel.EcmbEndValidityKeepIncrease))
        fraCredit.Text = FindMsg(ELabel.EfraCredit)
        _optCredit_0.Text = FindMsg(ELabel.EoptCreditUseValidity)
        _optCredit_1.Text = FindMsg(ELabel.EoptCreditRatioFromSale)
        chkDeleteIfEmpty.Text = FindMsg(ELabel.EchkDeleteIfEmpty)


        ' The button captions come from the global translator rather than from this form's ELabel
        ' messages.
        cmdOK.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGUIDmsgOK)
        cmdCancel.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGUIDmsgCancel)
		cmdHelp.Text = UpgradeSupport.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGUIDmsgHelp)

    End Sub


    '-> Name : DisplayWindow
    '-> Prerequesite : None
    '-> Effect : This function allows to optimise
    '- the use of the window and to display the
    '- controls according to the type of contact profile.
    '-> Caption : To optimize the interface
    '-> Parameters : None
    Private Sub DisplayWindow()

        ' The three frames are drawn borderless, so showing or hiding one only changes which group
        ' of controls appears, with no visible box.
        fraStandard.BorderStyle = System.Windows.Forms.BorderStyle.None
        fraFreeTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        fraHourNoConsum.BorderStyle = System.Windows.Forms.BorderStyle.None

        ' Each branch decides which frame is visible and where the buttons go: below the visible
        ' frame plus FreeSpace, or at the top of a hidden frame, taking its place. For example,
        ' with TempoSki, fraHourNoConsum.Top 120, Height 80 and FreeSpace 10, cmdOK.Top becomes
        ' 210.
        Select Case SelectedCodeType
            Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeStandard
                fraHourNoConsum.Visible = False
                fraFreeTime.Visible = False
                ' bDisplayFrame is decided in Load from the validity's law control; when it is
                ' False the standard options stay hidden even for the standard code type.
                If bDisplayFrame Then
                    fraStandard.Visible = True
                    Me.cmdOK.Top = fraStandard.Top + fraStandard.Height + FreeSpace
                Else
                    fraStandard.Visible = False
                    Me.cmdOK.Top = fraStandard.Top
                End If
                cmdCancel.Top = cmdOK.Top
				cmdHelp.Top = cmdOK.Top
			' These code types store no editable parameters here, so no frame is shown and the
			' buttons move up to where fraFreeTime would start.
			Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeFml5, GSDControl.GDeclaration.EGCodeType.EGCodeTypeCheckRight,
                 GSDControl.GDeclaration.EGCodeType.EGCodeTypeCardControl, GSDControl.GDeclaration.EGCodeType.EGCodeTypeCheckRightS5
                fraHourNoConsum.Visible = False
                fraFreeTime.Visible = False
                fraStandard.Visible = False
                cmdOK.Top = fraFreeTime.Top
                cmdCancel.Top = cmdOK.Top
                cmdHelp.Top = cmdOK.Top
            Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeTempoSki
                fraHourNoConsum.Visible = True
                fraFreeTime.Visible = False
                fraStandard.Visible = False
                cmdOK.Top = fraHourNoConsum.Top + fraHourNoConsum.Height + FreeSpace
                cmdCancel.Top = cmdOK.Top
				cmdHelp.Top = cmdOK.Top
			Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeFreeTime
                fraHourNoConsum.Visible = False
                fraStandard.Visible = False
                ' In single mode the point credit is the only free-time field, so it moves up into
                ' the row of the hour value and the frame is placed directly under the code type
                ' combo.
                If Simple Then
                    fraFreeTime.Visible = True


                    lblPointCredit.Top = lblHourValue.Top
                    mskPointCredit.Top = mskHourValue.Top

                    fraFreeTime.Top = cboCodeType.Top + cboCodeType.Height + FreeSpace
                    cmdOK.Top = fraFreeTime.Top + fraFreeTime.Height + FreeSpace
                    cmdCancel.Top = cmdOK.Top
                    cmdHelp.Top = cmdOK.Top
                Else
                    ' In multi mode the free-time credit is taken from each ticket's price in
                    ' cmdOK_Click, so no input frame is shown.
                    fraHourNoConsum.Visible = False
                    fraFreeTime.Visible = False
                    cmdOK.Top = fraFreeTime.Top
                    cmdCancel.Top = cmdOK.Top
                    cmdHelp.Top = cmdOK.Top
                End If
        End Select

        ' Order matters here. MinimumSize is reset so the form may shrink, and the buttons and
        ' frames are anchored Top|Left so changing Height does not drag them. After the height is
        ' set, MinimumSize freezes that size and the anchors are restored, so later user resizes
        ' move the buttons to the bottom right and stretch the frames.
        MinimumSize = New Size(0, 0)
        fraStandard.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        fraCodeExpand.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        cmdOK.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        cmdCancel.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        cmdHelp.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        ' For example, TitleHeight 30, cmdOK.Top 210, cmdOK.Height 25 and FreeSpace 10 give a form
        ' height of 275.
        Me.Height = TitleHeight + cmdOK.Top + cmdOK.Height + FreeSpace
        MinimumSize = Size
        fraStandard.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        fraCodeExpand.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmdOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        cmdCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        cmdHelp.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

    End Sub


    '-> Name : UpdateContext
    '-> Prerequesite : None
    '-> Effect : This function allows to optimise
    '- the use of the controls according to the contexte of
    '- the application
    '-> Caption : To optimize the interface
    '-> Parameters : None
    Private Sub UpdateContext()

        ' Without this guard the change handlers raised while Load fills the controls would
        ' compute enabled states from half-loaded values.
        If Not bFormLoaded Then Return

        ' In single mode the control is always enabled. In multi mode it is enabled only when its
        ' chkEnable box is visible and ticked, and those boxes are made visible only in multi
        ' mode.
        chkCodeInit.Enabled = Simple Or ((Not Simple) And chkEnableCodeInit.Visible And chkEnableCodeInit.CheckState = System.Windows.Forms.CheckState.Checked)
        chkNoExpandable.Enabled = Simple Or ((Not Simple) And chkEnableNoExpandable.Visible And chkEnableNoExpandable.CheckState = System.Windows.Forms.CheckState.Checked)

        ' The expand frame, its checkbox and its label share one rule: always enabled in single
        ' mode, or in multi mode when chkEnableCodeExpand is ticked.
        fraCodeExpand.Enabled = Simple Or chkEnableCodeExpand.Checked
        chkCodeExpand.Enabled = Simple Or chkEnableCodeExpand.Checked
        lblCodeExpand.Enabled = Simple Or chkEnableCodeExpand.Checked
        ' VB And binds tighter than Or, so in multi mode each chkEnable box for a detailed setting
        ' is enabled only when both chkCodeExpand and chkEnableCodeExpand are ticked; in single
        ' mode it is always enabled.
        chkEnableCustomerCategory.Enabled = Simple Or ((Not Simple) And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) And chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked
        ' The value control follows its enable box. In single mode it needs chkCodeExpand ticked.
        ' In multi mode, with chkEnableCodeExpand, chkCodeExpand and chkEnableCustomerCategory all
        ' ticked, chkCustomerCategory is enabled; unticking chkCodeExpand disables both the enable
        ' box and the value, though the value keeps its check state.
        chkCustomerCategory.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableCustomerCategory.Enabled And chkEnableCustomerCategory.CheckState = System.Windows.Forms.CheckState.Checked)
        chkEnableValidity.Enabled = Simple Or ((Not Simple) And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) And chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked
        chkValidity.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableValidity.Enabled And chkEnableValidity.CheckState = System.Windows.Forms.CheckState.Checked)
        chkEnableNotValidTicket.Enabled = Simple Or ((Not Simple) And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) And chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked
        chkNotValidTicket.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableNotValidTicket.Enabled And chkEnableNotValidTicket.CheckState = System.Windows.Forms.CheckState.Checked)
        chkEnableKeepOriginalTicketCode.Enabled = Simple Or ((Not Simple) And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) And chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked
        chkKeepOriginalTicketCode.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableKeepOriginalTicketCode.Enabled And chkEnableKeepOriginalTicketCode.CheckState = System.Windows.Forms.CheckState.Checked)
        chkEnableEndValidity.Enabled = Simple Or ((Not Simple) And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) And chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked
        lblEndValidity.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableEndValidity.Enabled And chkEnableEndValidity.CheckState = System.Windows.Forms.CheckState.Checked)
        cmbEndValidity.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableEndValidity.Enabled And chkEnableEndValidity.CheckState = System.Windows.Forms.CheckState.Checked)
        chkEnableCredit.Enabled = Simple Or ((Not Simple) And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) And chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked
        fraCredit.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableCredit.Enabled And chkEnableCredit.CheckState = System.Windows.Forms.CheckState.Checked)
        _optCredit_0.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableCredit.Enabled And chkEnableCredit.CheckState = System.Windows.Forms.CheckState.Checked)
        _optCredit_1.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableCredit.Enabled And chkEnableCredit.CheckState = System.Windows.Forms.CheckState.Checked)
        ' The ratio field also requires the ratio option (_optCredit_1), so choosing the no-credit
        ' option greys it out even when the credit frame is enabled.
        mskRatio.GEnabled = ((Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableCredit.Enabled And chkEnableCredit.CheckState = System.Windows.Forms.CheckState.Checked)) And _optCredit_1.Checked
        chkEnableDeleteIfEmpty.Enabled = Simple Or ((Not Simple) And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) And chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked
        chkDeleteIfEmpty.Enabled = (Simple And chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked) Or (Not Simple And chkEnableDeleteIfEmpty.Enabled And chkEnableDeleteIfEmpty.CheckState = System.Windows.Forms.CheckState.Checked)

        ' OK needs three things: update permission, any code type selected in the combo, and the
        ' UI in connect mode.
        Dim bCodeTypeSelected As Boolean = Me.cboCodeType.SelectedIndex >= 0
        cmdOK.Enabled = AllowUp And bCodeTypeSelected And GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect

    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' Cal is set before Close so the Closing handler knows this close came from Cancel and may
        ' ask to discard changes.
        Cal = True
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click

        ' Opens the ticket help topic with this form's window handle as owner.
        GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIControlInterface_Ticket.htm")
    End Sub

	''' <summary>
	''' Saves the form into every loaded ticket. Nothing is written when Modify is False. In single
	''' mode the ids are validated first, and a validation error returns with the form still open
	''' before any transaction starts. Each ticket then gets its period group, its ids and the code
	''' record for its code type, and finally the ticket record itself. The two transactions end
	''' with the last Ok value and the form closes even after a failure, once the error is
	''' displayed.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If Not Modify Then
			Me.Close()
			Exit Sub
		End If

		Dim ACSkiCodeFreetime As New GSDControl.GACSkiTicketCodeFreetime
		Dim ACSkiCodeStandard As New GSDControl.GACSkiTicketCodeStandard
		Dim ACSkiCodeTemposki As New GSDControl.GACSkiTicketCodeTemposki
		Dim Reference As New GBasic.GBLong
		Dim Ok As Boolean
		Dim bFound As Boolean
		Dim AlreadyCreate As Boolean
		Dim ACSkiValidity As New GSDControl.GACSkiValidity
		Dim bCodeTypeChanged As Boolean
        Ok = True

        If (Simple) Then
            ' Single mode validates all ids before opening any transaction, so a duplicate or
            ' clashing id leaves the stored data untouched and lets the user correct it.
            Dim singleTicket As GSDControl.GACSkiTicket = ACSkiTickets(1)

            If (showOccIds) Then
                ' The updown controls hold Decimal values; Convert.ToInt32 turns them into the
                ' integer ids stored on the ticket.
                singleTicket.TicketId = Convert.ToInt32(updOccTicketId.Value)
                singleTicket.RestrictionId = Convert.ToInt32(updOccRestrictionId.Value)

                ' The ticket's own SDInternalRef is passed along with the id to
                ' IsOccIdAlreadyInUse.
                If (UpgradeSupport.GGSD370.IsOccIdAlreadyInUse(singleTicket.TicketId.Value, singleTicket.SDInternalRef)) Then
                    MessageBox.Show(FindMsg(ELabel.errTicketIdAlreadyInUse),
                       Me.Text,
                       System.Windows.Forms.MessageBoxButtons.OK,
                       System.Windows.Forms.MessageBoxIcon.Error)
                    Return
                End If
            Else
                ' Without id editors the nullable ids are cleared, so the later UpdateOccIds call
                ' (skipped in that case anyway) would never see old values.
                singleTicket.TicketId = Nothing
                singleTicket.RestrictionId = Nothing
            End If

            If (showOccDeposit) Then
                singleTicket.DepotTicketId = Convert.ToInt32(updDepotTicketId.Value)
                ' showOccDeposit implies showOccIds, so TicketId was just assigned above and this
                ' compares two set values; an equal depot id is refused.
                If (singleTicket.DepotTicketId = singleTicket.TicketId) Then
                    MessageBox.Show(FindMsg(ELabel.errDepotTicketIdMustBeDifferent),
                                    Me.Text,
                                    System.Windows.Forms.MessageBoxButtons.OK,
                                    System.Windows.Forms.MessageBoxIcon.Error)
                    Return
                End If

                If (UpgradeSupport.GGSD370.IsOccIdAlreadyInUse(singleTicket.DepotTicketId.Value, singleTicket.SDInternalRef)) Then
                    MessageBox.Show(FindMsg(ELabel.errDepotTicketIdAlreadyInUse),
                       Me.Text,
                       System.Windows.Forms.MessageBoxButtons.OK,
                       System.Windows.Forms.MessageBoxIcon.Error)
                    Return
                End If
            Else
                singleTicket.DepotTicketId = Nothing
            End If
        End If



        ' Both data sources open a transaction before any ticket is touched; EndTransaction on
        ' each receives the same final Ok after the loop.
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor

		UpgradeSupport.GGSDC.BeginTransaction()
        UpgradeSupport.GGSD370.BeginTransaction()
        ' Each step assigns Ok, and the period-group and id steps leave the loop at once on
        ' failure with Ok False.
        For Each ACSkiTicket As GSDControl.GACSkiTicket In ACSkiTickets
            ' In single mode the period group is always written; in multi mode only when
            ' chkMultiPeriodGroup is ticked. An empty BoundText (nothing chosen) stores a null
            ' group instead of a ref.
            If Simple Or (Not Simple And chkMultiPeriodGroup.Checked) Then
                If (gcboPeriodGroup.BoundText = "") Then
                    ACSkiTicket.ACSkiPeriodGroup_SDInternalRef.SetNull()
                Else
                    ACSkiTicket.ACSkiPeriodGroup_SDInternalRef.Value = CInt(gcboPeriodGroup.BoundText)
                End If

                Ok = UpgradeSupport.GGSD370.UpdatePeriodGroup(ACSkiTicket.SDInternalRef, ACSkiTicket.ACSkiPeriodGroup_SDInternalRef, False)

                If (Not Ok) Then Exit For
            End If

            ' Ids are only written in single mode, where the validation above has already put them
            ' on the ticket object.
            If (Simple AndAlso showOccIds) Then
                Ok = UpgradeSupport.GGSD370.UpdateOccIds(ACSkiTicket.SDInternalRef, ACSkiTicket.TicketId, ACSkiTicket.RestrictionId, ACSkiTicket.DepotTicketId, False)

                If (Not Ok) Then Exit For
            End If

            ' A type change counts only in multi mode with chkMultiProc ticked and a combo type
            ' different from this ticket's type; single mode always clears, as noted below.
            bCodeTypeChanged = Not Simple And chkMultiProc.CheckState = System.Windows.Forms.CheckState.Checked And (ACSkiTicket.GCodeType <> SelectedCodeType)
            Ok = True
            AlreadyCreate = False
            ' Single mode always clears all code parameters of the ticket first. Multi mode does
            ' so only when chkMultiProc is ticked and the ticket's type differs from the combo's.
            ' AlreadyCreate records a successful clear, which forces AddNew below instead of Find
            ' and Update. Both statements after Then run only when the condition holds.
            If Simple Or bCodeTypeChanged Then Ok = ACSkiTicket.DeleteAllCodeParameters(False) : AlreadyCreate = Ok

            If Ok Then
                ' The free-time object is shared by every iteration, so its ref is reassigned and
                ' its credit cleared first, keeping one ticket's credit off the next.
                ACSkiCodeFreetime.SDInternalRef = ACSkiTicket.SDInternalRef
                ACSkiCodeFreetime.SDPointCredit.SetNull()
                ' In multi mode without chkMultiProc each ticket keeps its own code type, so the
                ' Select below can take different branches for different tickets.
                If Simple Or (Not Simple And chkMultiProc.CheckState = System.Windows.Forms.CheckState.Checked) Then
                    ACSkiTicket.GCodeType = SelectedCodeType
                End If

                Select Case ACSkiTicket.GCodeType
                    ' Looks up the existing TempoSki record unless it was just cleared. A new or
                    ' cleared record gets the ticket's ref and is inserted with AddNew; a found
                    ' one is changed in place with Update. An empty masked field leaves the stored
                    ' value as it is.
                    Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeTempoSki
                        bFound = False
                        If Not AlreadyCreate Then bFound = ACSkiCodeTemposki.Find(ACSkiTicket.SDInternalRef)
                        If (Simple And AlreadyCreate) Or (Not bFound) Then ACSkiCodeTemposki.SDInternalRef = ACSkiTicket.SDInternalRef
                        If Simple Or (Not Simple And chkMultiHourValue.CheckState = System.Windows.Forms.CheckState.Checked) Then
                            If mskHourValue.Text <> "" Then ACSkiCodeTemposki.GHourValue.Value = CDbl(mskHourValue.Text)
                        End If
                        If Simple Or (Not Simple And chkMultiMinAmount.CheckState = System.Windows.Forms.CheckState.Checked) Then
                            If mskMinAmount.Text <> "" Then ACSkiCodeTemposki.GMinAmount.Value = CDbl(mskMinAmount.Text)
                        End If
                        If AlreadyCreate Or (Not bFound) Then
                            Ok = ACSkiCodeTemposki.AddNew(False)
                        Else
                            Ok = ACSkiCodeTemposki.Update(False)
                        End If
                    ' The point credit is stored as an integer count of tenths: a typed 12.5 gives
                    ' CInt(12.5 / 0.1) = 125. In multi mode there is no input, so each ticket's
                    ' current price from GetPriceTicketInGD is converted the same way.
                    Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeFreeTime
                        bFound = False
                        If Not AlreadyCreate Then bFound = ACSkiCodeFreetime.Find(ACSkiTicket.SDInternalRef)
                        If (Simple And AlreadyCreate) Or (Not bFound) Then ACSkiCodeFreetime.SDInternalRef = ACSkiTicket.SDInternalRef
                        If Simple Then
                            If mskPointCredit.Text <> "" Then ACSkiCodeFreetime.SDPointCredit.Value = CInt(UpgradeSupport.GB.StringToDouble(mskPointCredit.Text) / 0.1)
                        Else
                            ACSkiCodeFreetime.SDPointCredit.Value = CInt((UpgradeSupport.GB.StringToDouble(GetPriceTicketInGD(ACSkiTicket.SDInternalRef))) / 0.1)
                        End If
                        If AlreadyCreate Or (Not bFound) Then
                            Ok = ACSkiCodeFreetime.AddNew(False)
                        Else
                            Ok = ACSkiCodeFreetime.Update(False)
                        End If

                    ' These types only need an empty free-time record, so one is always inserted
                    ' with zero credit, without a Find.
                    Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeCheckRight, GSDControl.GDeclaration.EGCodeType.EGCodeTypeCardControl
                        ACSkiCodeFreetime.SDInternalRef = ACSkiTicket.SDInternalRef
                        ACSkiCodeFreetime.SDPointCredit.Value = 0
                        Ok = ACSkiCodeFreetime.AddNew(False)
                    Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeStandard
                        bFound = False
                        If Not AlreadyCreate Then bFound = ACSkiCodeStandard.Find(ACSkiTicket.SDInternalRef)
                        If (Simple And AlreadyCreate) Or (Not bFound) Then ACSkiCodeStandard.SDInternalRef = ACSkiTicket.SDInternalRef
                        ' CodeType is recomputed for a new or just-cleared record, or for an
                        ' existing one when a multi-mode init or expand enable box is ticked;
                        ' otherwise the stored CodeType is kept.
                        If (Simple And AlreadyCreate) Or (Not bFound) Or (bFound And ((chkEnableCodeInit.CheckState = System.Windows.Forms.CheckState.Checked) Or (chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked))) Then
                            ' For an existing record each flag is added or subtracted only when
                            ' ArgInVal reports the opposite state for the current CodeType, so the
                            ' value never gets the same flag value added twice. A CheckState of 0
                            ' is Unchecked.
                            If bFound Then
                                If chkEnableCodeInit.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    If chkCodeInit.CheckState = 0 Then
                                        If UpgradeSupport.GB.ArgInVal(ACSkiCodeStandard.CodeType, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeNoneExpanded) Then ACSkiCodeStandard.CodeType = ACSkiCodeStandard.CodeType - GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeNoneExpanded
                                    Else
                                        If Not UpgradeSupport.GB.ArgInVal(ACSkiCodeStandard.CodeType, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeNoneExpanded) Then ACSkiCodeStandard.CodeType = ACSkiCodeStandard.CodeType + GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeNoneExpanded
                                    End If
                                End If
                                If chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    If chkCodeExpand.CheckState = 0 Then
                                        If UpgradeSupport.GB.ArgInVal(ACSkiCodeStandard.CodeType, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeExpanded) Then ACSkiCodeStandard.CodeType = ACSkiCodeStandard.CodeType - GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeExpanded
                                    Else
                                        If Not UpgradeSupport.GB.ArgInVal(ACSkiCodeStandard.CodeType, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeExpanded) Then ACSkiCodeStandard.CodeType = ACSkiCodeStandard.CodeType + GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeExpanded
                                    End If
                                End If
                            Else
                                ' A new record in single mode starts at 0 and adds each flag value
                                ' whose box is ticked; for example, init ticked and expand
                                ' unticked gives EStandardCodeTypeNoneExpanded alone. In multi
                                ' mode a new record starts with no flags.
                                If Simple Then
                                    '-- Init
                                    ACSkiCodeStandard.CodeType = CType(0, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType)
                                    ACSkiCodeStandard.CodeType = ACSkiCodeStandard.CodeType + IIf(chkCodeInit.CheckState = System.Windows.Forms.CheckState.Checked, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeNoneExpanded, CType(0, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType))

                                    '-- Expanded
                                    ACSkiCodeStandard.CodeType = ACSkiCodeStandard.CodeType + IIf(chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeExpanded, CType(0, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType))
                                Else
                                    ACSkiCodeStandard.CodeType = CType(0, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType)
                                End If
                            End If
                        End If
                        ' The non-expandable setting is written in single mode, or in multi mode
                        ' only when its enable box is ticked.
                        If Simple Or (Not Simple And chkEnableNoExpandable.CheckState = System.Windows.Forms.CheckState.Checked) Then
                            ACSkiCodeStandard.NoExpandable.Value = (chkNoExpandable.CheckState = System.Windows.Forms.CheckState.Checked)
                        End If

                        '-- None Expanded
                        If (Simple Or (Not Simple And chkEnableCodeExpand.CheckState = System.Windows.Forms.CheckState.Checked)) And UpgradeSupport.GB.ArgInVal(ACSkiCodeStandard.CodeType, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeExpanded) Then
                            ' Each setting is written when the record is new or just cleared, or,
                            ' for an existing record, only when the matching chkEnable box is
                            ' ticked, so unticked settings keep each ticket's stored value.
                            If (Simple And AlreadyCreate) Or (Not bFound) Or (bFound And (chkEnableCustomerCategory.CheckState = System.Windows.Forms.CheckState.Checked)) Then
                                ACSkiCodeStandard.CheckCustomerCategory.Value = (chkCustomerCategory.CheckState = System.Windows.Forms.CheckState.Checked)
                            End If
                            If (Simple And AlreadyCreate) Or (Not bFound) Or (bFound And (chkEnableValidity.CheckState = System.Windows.Forms.CheckState.Checked)) Then
                                ACSkiCodeStandard.CheckValidity.Value = (chkValidity.CheckState = System.Windows.Forms.CheckState.Checked)
                            End If
                            If (Simple And AlreadyCreate) Or (Not bFound) Or (bFound And (chkEnableNotValidTicket.CheckState = System.Windows.Forms.CheckState.Checked)) Then
                                ACSkiCodeStandard.CheckNotValidTicket.Value = (chkNotValidTicket.CheckState = System.Windows.Forms.CheckState.Checked)
                            End If
                            If (Simple And AlreadyCreate) Or (Not bFound) Or (bFound And (chkEnableKeepOriginalTicketCode.CheckState = System.Windows.Forms.CheckState.Checked)) Then
                                ACSkiCodeStandard.KeepOriginalTicketCode.Value = (chkKeepOriginalTicketCode.CheckState = System.Windows.Forms.CheckState.Checked)
                            End If
                            If (Simple And AlreadyCreate) Or (Not bFound) Or (bFound And (chkEnableEndValidity.CheckState = System.Windows.Forms.CheckState.Checked)) Then
                                ' Maps the combo index back to the enum. Only the KeepAndIncrease
                                ' and Update indexes map to themselves; any other index, including
                                ' -1 for no selection, gives EStandardEndValidityKeep.
                                ACSkiCodeStandard.EndValidity = CType(IIf(cmbEndValidity.SelectedIndex = GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity.EStandardEndValidityKeepAndIncrease, GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity.EStandardEndValidityKeepAndIncrease, IIf(cmbEndValidity.SelectedIndex = GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity.EStandardEndValidityUpdate, GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity.EStandardEndValidityUpdate, GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity.EStandardEndValidityKeep)), GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity)
                            End If
                            If (Simple And AlreadyCreate) Or (Not bFound) Or (bFound And (chkEnableCredit.CheckState = System.Windows.Forms.CheckState.Checked)) Then
                                ACSkiCodeStandard.CreditType = CType(IIf(_optCredit_1.Checked, GSDControl.GACSkiTicketCodeStandard.EStandardCreditType.EStandardCreditTypeRatio, GSDControl.GACSkiTicketCodeStandard.EStandardCreditType.EStandardCreditTypeNone), GSDControl.GACSkiTicketCodeStandard.EStandardCreditType)
                                ' A ratio that is not numeric, such as an empty field, is stored
                                ' as 1.
                                ACSkiCodeStandard.CreditRatio.Value = CDbl(IIf(IsNumeric(mskRatio.Text), mskRatio.Text, 1))
                            End If
                            If (Simple And AlreadyCreate) Or (Not bFound) Or (bFound And (chkEnableDeleteIfEmpty.CheckState = System.Windows.Forms.CheckState.Checked)) Then
                                ACSkiCodeStandard.DeleteIfEmpty.Value = (chkDeleteIfEmpty.CheckState = System.Windows.Forms.CheckState.Checked)
                            End If
                        End If
                        '--- Loi paysafecard
                        If ACSkiValidity.Find(ACSkiTicket.ACSkiValidity_SDInternalRef) Then
                            ' Unless the ticket's validity has one of these four law controls,
                            ' everything set from the form above is overwritten with a fixed set:
                            ' both code flags, customer-category check only, end validity Update,
                            ' no credit with ratio 1, no delete-if-empty. When the validity is not
                            ' found, the form's values are kept.
                            If Not (ACSkiValidity.SDLawControl = GSDControl.GDeclaration.ELawControl.ELC_Checkcodeokcashlessaxcess) And
                               Not (ACSkiValidity.SDLawControl = GSDControl.GDeclaration.ELawControl.ELC_Checkcodeokpaysafecartemontana) And
                               Not (ACSkiValidity.SDLawControl = GSDControl.GDeclaration.ELawControl.ELC_Paysafecard8900) And
                               Not (ACSkiValidity.SDLawControl = GSDControl.GDeclaration.ELawControl.ELC_Osw_UpgradeTicket) Then
                                '-- None Expanded
                                ACSkiCodeStandard.CodeType = CType(GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeNoneExpanded + GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeExpanded, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType)
                                ACSkiCodeStandard.NoExpandable.Value = False
                                ACSkiCodeStandard.CheckCustomerCategory.Value = True
                                ACSkiCodeStandard.CheckNotValidTicket.Value = False
                                ACSkiCodeStandard.CheckValidity.Value = False
                                ACSkiCodeStandard.KeepOriginalTicketCode.Value = False
                                ACSkiCodeStandard.EndValidity = GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity.EStandardEndValidityUpdate
                                ACSkiCodeStandard.CreditType = GSDControl.GACSkiTicketCodeStandard.EStandardCreditType.EStandardCreditTypeNone
                                ACSkiCodeStandard.CreditRatio.Value = 1
                                ACSkiCodeStandard.DeleteIfEmpty.Value = False
                            End If
                        End If

                        ' Same rule as the other code types: insert after a clear or when no
                        ' record was found, otherwise update the found one.
                        If AlreadyCreate Or (Not bFound) Then
                            Ok = ACSkiCodeStandard.AddNew(False)
                        Else
                            Ok = ACSkiCodeStandard.Update(False)
                        End If
                    ' These types have no parameter record, so nothing is written, but the ticket
                    ' itself is still updated below.
                    Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeCheckRightS5, GSDControl.GDeclaration.EGCodeType.EGCodeTypeFml5
                        Ok = True
                    ' Any other code type sets Ok False, so this ticket's own Update below is
                    ' skipped.
                    Case Else
                        Ok = False
                End Select
            End If

            ' The ticket record (including a changed GCodeType) is saved only after its code
            ' record was written successfully.
            If Ok Then Ok = ACSkiTicket.Update(False)
        Next

		UpgradeSupport.GGSDC.EndTransaction(Ok)
        UpgradeSupport.GGSD370.EndTransaction(Ok)

        ' The cursor is restored before any error box so it doesn't show a wait cursor. The error
        ' text is taken from GGSDC even when the failing call went to GGSD370.
        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
        If Not Ok Then GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error, True, "", "", Nothing)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Every activation puts focus on the code type combo.
    ''' </summary>
    Private Sub mdiACSkiTicket_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Me.cboCodeType.Focus()
    End Sub

    ''' <summary>
    ''' Registers this form under the main window's current counter and then advances the counter.
    ''' For a counter of 7, Str gives " 7" with a leading space, Trim makes the key "7", and the
    ''' counter becomes 8.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        MDIKey = Trim(Str(GGlobal.MDIMainWindow.MDIKey))
        GGlobal.MDIMainWindow.MDIs.Add(Me, MDIKey, Nothing, Nothing)
        GGlobal.MDIMainWindow.MDIKey = GGlobal.MDIMainWindow.MDIKey + 1
    End Sub

    ''' <summary>
    ''' Prepares the form. It measures the designer layout, fills the code type combo and the
    ''' labels, loads the tickets and picks single or multi mode. In single mode it shows the stored
    ''' values, and in multi mode the per-setting enable boxes and defaults. bFormLoaded is set only
    ''' after all controls are filled, and Modify is reset last so the filling isn't counted as a
    ''' user change.
    ''' </summary>
    Private Sub mdiACSkiTicket_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TemposkiCurrency As New GData.GCurrency
        Dim ACSkiCodeFreetime As New GSDControl.GACSkiTicketCodeFreetime
        Dim ACSkiCodeTemposki As New GSDControl.GACSkiTicketCodeTemposki
        Dim ACSkiCodeStandard As New GSDControl.GACSkiTicketCodeStandard


        ' Measured before DisplayWindow moves anything, so FreeSpace is the designer gap. For a
        ' client height of 400 with cmdOK at Top 350 and Height 25, the gap is 25.
        FreeSpace = Me.ClientRectangle.Height - (cmdOK.Top + cmdOK.Height)
        TitleHeight = Me.Height - Me.ClientRectangle.Height

        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor
        GGlobal.MDIMainWindow.CenterMDI(Me)

        ' Update permission for the current cashier; without it cmdOK stays disabled.
        Me.AllowUp = GGlobal.UI.Cashier.Allow("SCDACSkiTicketUpd")

        '-- Initialize the CombTypeCode control
        Me.cboCodeType.Items.AddRange(GGlobal.GetAllCodeTypes())
        ' Selecting the first item raises SelectedIndexChanged, which lays out the form and sets
        ' Modify; UpdateContext returns early there, and Modify is reset at the end of Load.
        Me.cboCodeType.SelectedIndex = 0

        lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        lblSDInternalRef.Visible = True
        lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        lblSDDomain.Visible = True

        ' The money fields use the main currency format; the ratio uses a fixed two-decimal
        ' format.
        mskHourValue.ViewFormat = UpgradeSupport.GD.MainCurrency.GetFormatCurr(True)
        mskMinAmount.ViewFormat = UpgradeSupport.GD.MainCurrency.GetFormatCurr(True)
        mskPointCredit.ViewFormat = UpgradeSupport.GD.MainCurrency.GetFormatCurr(True)
        mskRatio.ViewFormat = "###,##0.00"

        Call LoadMessage()

        ' Tickets that FindTicket cannot find are skipped, so Simple is decided by the tickets
        ' found, not by the refs passed in.
        For Each SDInternalRef As Integer In TSDInternalRefs

            Dim ACSkiTicket As New GSDControl.GACSkiTicket
            If UpgradeSupport.GGSDC.FindTicket(SDInternalRef, ACSkiTicket) Then

                ACSkiTickets.Add(ACSkiTicket, Nothing, Nothing, Nothing)
            End If
        Next

        Simple = (ACSkiTickets.Count = 1)

        ' The period group list comes from the first ticket's emitter domain, in multi mode as
        ' well.
        LoadPeriodGroup(ACSkiTickets(1).SDEmiterDomain)

        ' Default is to show the standard frame; single mode may turn it off below according to
        ' the validity's law control.
        bDisplayFrame = True

        If (Simple) Then

            Dim ACSkiValidity As New GSDControl.GACSkiValidity

            myACSkiTicket = ACSkiTickets(1)

            lblSDInternalRef.Text = CStr(myACSkiTicket.SDInternalRef)
            Dim periodGroup = myACSkiTicket.ACSkiPeriodGroup_SDInternalRef

            ' The period group is reloaded only when it is null and the UI is in connect mode; if
            ' the reload finds nothing, the null value is kept and the combo stays empty.
            If (periodGroup.LongIsNull() And GGlobal.UI.CurrentMode = GDeclaration.EUIControlMode.EUICMConnect) Then
                ' The ACSkiTicket may lack the GroupId and in multiuser situation, GSD may not be reloaded
                ' So, try to reload from GD
                Dim reloadedTicket As New GSDControl.GACSkiTicket()
                Dim acSkiTicketCodeFreetime As New GSDControl.GACSkiTicketCodeFreetime()
                If (UpgradeSupport.GGSD370.FindTicket(myACSkiTicket.SDInternalRef, reloadedTicket, acSkiTicketCodeFreetime)) Then
                    periodGroup = reloadedTicket.ACSkiPeriodGroup_SDInternalRef
                End If
            End If

            If Not periodGroup.LongIsNull() Then
                gcboPeriodGroup.BoundText = CStr(periodGroup.Value)
            End If

            ' The law control decides whether the standard options are shown; unlisted values show
            ' them. If the validity is not found, the frame stays shown and both id flags stay
            ' False.
            If ACSkiValidity.Find(myACSkiTicket.ACSkiValidity_SDInternalRef) Then
                Select Case ACSkiValidity.SDLawControl
                    Case GSDControl.GDeclaration.ELawControl.ELC_Paysafecard8900
                        bDisplayFrame = True
                    Case GSDControl.GDeclaration.ELawControl.ELC_DuplicateTicket
                        bDisplayFrame = False
                    Case GSDControl.GDeclaration.ELawControl.ELC_SCD_Generic
                        bDisplayFrame = False
                    Case GSDControl.GDeclaration.ELawControl.ELC_Checkcodeokcashlessaxcess
                        bDisplayFrame = True
                    Case GSDControl.GDeclaration.ELawControl.ELC_Checkcodeokpaysafecartemontana
                        bDisplayFrame = True
                    Case GSDControl.GDeclaration.ELawControl.ELS_DuplicationSeason
                        bDisplayFrame = False
                    Case GSDControl.GDeclaration.ELawControl.ELC_Osw_UpgradeTicket
                        bDisplayFrame = True
                    Case GSDControl.GDeclaration.ELawControl.ELS_None
                        bDisplayFrame = False
                    Case GSDControl.GDeclaration.ELawControl.ELS_Load, GSDControl.GDeclaration.ELawControl.ELS_Renew, GSDControl.GDeclaration.ELawControl.ELS_Upgrade
                        bDisplayFrame = False
                    Case Else
                        bDisplayFrame = True
                End Select
                showOccIds = ACSkiValidity.IsOcc
                showOccDeposit = showOccIds AndAlso ACSkiValidity.IsDeposit
            End If

            If (showOccIds) Then
                ' The nullable ids are copied only when they have a value; otherwise the updown
                ' keeps its designer value.
                If (myACSkiTicket.TicketId.HasValue) Then updOccTicketId.Value = myACSkiTicket.TicketId.Value
                If (myACSkiTicket.RestrictionId.HasValue) Then updOccRestrictionId.Value = myACSkiTicket.RestrictionId.Value
            Else
                lblOccTicketId.Visible = False
                lblOccRestrictionId.Visible = False
                updOccTicketId.Visible = False
                updOccRestrictionId.Visible = False
            End If

            If (showOccDeposit) Then
                If (myACSkiTicket.DepotTicketId.HasValue) Then updDepotTicketId.Value = myACSkiTicket.DepotTicketId.Value
            Else
                lblOccDepotTicketId.Visible = False
                updDepotTicketId.Visible = False
            End If

            Dim ACSkiCustomerType As New GSDControl.GACSkiCustomerType
            ACSkiCustomerType.Find(myACSkiTicket.ACSkiCustomerType_SDInternalRef)
            ' The title built by LoadMessage gets the customer type code and validity code
            ' appended.
            Me.Text = String.Concat(Me.Text, " ", ACSkiCustomerType.SDCode.Value, " ", ACSkiValidity.SDCode.Value)

            Dim ACSkiDomain As New GSDControl.GACSkiDomain
            If ACSkiDomain.Find(myACSkiTicket.SDEmiterDomain) Then
                lblSDDomain.Text = ACSkiDomain.SDLabel
            End If

            '-- Affichage du type de code
            SelectCodeType(myACSkiTicket.GCodeType)
            Select Case myACSkiTicket.GCodeType
                Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeTempoSki
                    ' With no stored TempoSki record both fields show 0; cmdOK_Click will then
                    ' insert a record instead of updating one.
                    If Not ACSkiCodeTemposki.Find(myACSkiTicket.SDInternalRef) Then
                        ACSkiCodeTemposki.GHourValue.Value = 0
                        ACSkiCodeTemposki.GMinAmount.Value = 0
                    End If
                    mskHourValue.Text = CStr(ACSkiCodeTemposki.GHourValue.Value)
                    mskMinAmount.Text = CStr(ACSkiCodeTemposki.GMinAmount.Value)
                Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeFreeTime
                    If Not ACSkiCodeFreetime.Find(myACSkiTicket.SDInternalRef) Then
                        ACSkiCodeFreetime.SDPointCredit.Value = 0
                    End If
                    ' Stored tenths are shown as units, the inverse of the division in
                    ' cmdOK_Click: a stored 125 shows as 12.5.
                    mskPointCredit.Text = CStr(UpgradeSupport.GB.StringToDouble(CStr(ACSkiCodeFreetime.SDPointCredit.Value)) * 0.1)
                Case GSDControl.GDeclaration.EGCodeType.EGCodeTypeStandard

                    ' Offset of chkNoExpandable from the left edge of fraStandard, in twips; with
                    ' designer values, 18 - 8 = 10 pixels. Each control below moves left by that
                    ' amount, converted back to pixels. offsetTwips is Short, so the difference
                    ' must fit in 16 bits.
                    Dim offsetTwips As Short = VB6.PixelsToTwipsX(chkNoExpandable.Left) - VB6.PixelsToTwipsX(fraStandard.Left)
                    chkNoExpandable.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(chkNoExpandable.Left) - offsetTwips)
                    chkCodeInit.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(chkCodeInit.Left) - offsetTwips)
                    lblCodeExpand.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblCodeExpand.Left) - offsetTwips)
                    chkCodeExpand.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(chkCodeExpand.Left) - offsetTwips)
                    chkCustomerCategory.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(chkCustomerCategory.Left) - offsetTwips)
                    chkValidity.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(chkValidity.Left) - offsetTwips)
                    chkNotValidTicket.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(chkNotValidTicket.Left) - offsetTwips)
                    chkKeepOriginalTicketCode.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(chkKeepOriginalTicketCode.Left) - offsetTwips)
                    chkDeleteIfEmpty.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(chkDeleteIfEmpty.Left) - offsetTwips)
                    lblEndValidity.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblEndValidity.Left) - offsetTwips)

                    ' The two CodeType flags become the init and expand boxes. The remaining
                    ' settings are copied one to one. The end validity value is used directly as
                    ' the combo index.
                    If ACSkiCodeStandard.Find(myACSkiTicket.SDInternalRef) Then
                        chkCodeInit.Checked = UpgradeSupport.GB.ArgInVal(ACSkiCodeStandard.CodeType, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeNoneExpanded)
                        chkCodeExpand.Checked = UpgradeSupport.GB.ArgInVal(ACSkiCodeStandard.CodeType, GSDControl.GACSkiTicketCodeStandard.EStandardCodeType.EStandardCodeTypeExpanded)
                        chkNoExpandable.Checked = ACSkiCodeStandard.NoExpandable.Value
                        chkCustomerCategory.Checked = ACSkiCodeStandard.CheckCustomerCategory.Value
                        chkValidity.Checked = ACSkiCodeStandard.CheckValidity.Value
                        chkNotValidTicket.Checked = ACSkiCodeStandard.CheckNotValidTicket.Value
                        chkKeepOriginalTicketCode.Checked = ACSkiCodeStandard.KeepOriginalTicketCode.Value
                        cmbEndValidity.SelectedIndex = ACSkiCodeStandard.EndValidity
                        If ACSkiCodeStandard.CreditType = GSDControl.GACSkiTicketCodeStandard.EStandardCreditType.EStandardCreditTypeNone Then
                            _optCredit_0.Checked = True
                        Else
                            _optCredit_1.Checked = True
                        End If
                        mskRatio.Text = CStr(ACSkiCodeStandard.CreditRatio.Value)
                        chkDeleteIfEmpty.CheckState = CType(IIf(ACSkiCodeStandard.DeleteIfEmpty.Value, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked), System.Windows.Forms.CheckState)
                    Else
                        ' A ticket of standard type without a stored record shows the frame with
                        ' these defaults: customer category checked, end validity Update, no
                        ' credit, ratio 1, everything else off.
                        bDisplayFrame = True
                        chkCodeInit.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkNoExpandable.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkCustomerCategory.CheckState = System.Windows.Forms.CheckState.Checked
                        chkValidity.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkNotValidTicket.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkKeepOriginalTicketCode.CheckState = System.Windows.Forms.CheckState.Unchecked
                        cmbEndValidity.SelectedIndex = GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity.EStandardEndValidityUpdate
                        _optCredit_0.Checked = True
                        mskRatio.Text = CStr(1)
                        chkDeleteIfEmpty.CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
            End Select
        Else
            ' Multi mode lists each ticket as its customer type code and validity code; the list
            ' is display-only.
            For Each ACSkiTicket As GSDControl.GACSkiTicket In ACSkiTickets
                Dim ACSkiCustomerType As New GSDControl.GACSkiCustomerType
                Dim ACSkiValidity As New GSDControl.GACSkiValidity
                ACSkiCustomerType.Find(ACSkiTicket.ACSkiCustomerType_SDInternalRef)
                ACSkiValidity.Find(ACSkiTicket.ACSkiValidity_SDInternalRef)
                lstCodes.Items.Add(ACSkiCustomerType.SDCode.Value & " " & ACSkiValidity.SDCode.Value)
            Next

            lblNum.Text = FindMsg(ELabel.ELlblTicket)
            ' The caller's Coding preselects the type; the combo stays disabled until chkMultiProc
            ' is ticked.
            SelectCodeType(Coding)


            lblSDInternalRef.Visible = False
            lstCodes.Visible = True
            chkMultiProc.Visible = True
            cboCodeType.Enabled = False

            ' Period group, hour value and minimum amount start disabled, each behind its chkMulti
            ' box.
            chkMultiPeriodGroup.Visible = True
            gcboPeriodGroup.GEnabled = False

            chkMultiHourValue.Visible = True
            mskHourValue.GEnabled = False
            chkMultiMinAmount.Visible = True
            mskMinAmount.GEnabled = False

            ' Ids are edited per ticket only, so every id control is hidden in multi mode.
            lblOccTicketId.Visible = False
            lblOccRestrictionId.Visible = False
            lblOccDepotTicketId.Visible = False
            updOccTicketId.Visible = False
            updOccRestrictionId.Visible = False
            updDepotTicketId.Visible = False

            ' Each standard setting gets a visible enable box and starts at a default, applied
            ' only to tickets whose box is ticked; end validity defaults to Keep here, unlike the
            ' single-mode default of Update.
            chkEnableCodeInit.Visible = True
            chkCodeInit.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkEnableCodeExpand.Visible = True
            chkCodeExpand.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkEnableNoExpandable.Visible = True
            chkNoExpandable.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkEnableCustomerCategory.Visible = True
            chkCustomerCategory.CheckState = System.Windows.Forms.CheckState.Checked
            chkEnableValidity.Visible = True
            chkValidity.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkEnableNotValidTicket.Visible = True
            chkNotValidTicket.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkEnableKeepOriginalTicketCode.Visible = True
            chkKeepOriginalTicketCode.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkEnableEndValidity.Visible = True
            cmbEndValidity.SelectedIndex = GSDControl.GACSkiTicketCodeStandard.EStandardEndValidity.EStandardEndValidityKeep
            ' The credit frame is hidden in multi mode, so its settings cannot be changed for
            ' several tickets at once.
            fraCredit.Visible = False
            _optCredit_0.Checked = True
            mskRatio.Text = CStr(1)
            chkEnableDeleteIfEmpty.Visible = True
            chkDeleteIfEmpty.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' bFormLoaded is set between the two DisplayWindow calls so that UpdateContext, no longer
        ' blocked, computes the enabled states from the fully loaded values.
        DisplayWindow()
        bFormLoaded = True
        UpdateContext()
        DisplayWindow()

        picTicket.BackColor = System.Drawing.SystemColors.Control
        ' Filling the controls above raised change handlers that set Modify; it is reset so OK
        ' without a real change just closes.
        Modify = False
        Cal = False

        GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Points the period group combo at the groups of one domain: SDInternalRef is bound (read back
    ''' as BoundText in cmdOK_Click) and SDLabel is shown. The domain is an Integer, so domain 3
    ''' gives WHERE SDDomainCode=3.
    ''' </summary>
    Private Sub LoadPeriodGroup(ByVal SDDomainCode As Integer)
        Dim strSQL As String = "SELECT SDInternalRef,SDLabel FROM ACSkiPeriodGroup WHERE SDDomainCode=" & SDDomainCode
        With gcboPeriodGroup
            .DSN = UpgradeSupport.GGSDC.DSN
            .SQL = strSQL
            .BoundColumn = "SDInternalRef"
            .ListField = "SDLabel"
        End With
    End Sub
    ''' <summary>
    ''' Returns the ticket's current price in the main currency as text, or an empty string. The
    ''' three lookups are chained and stop at the first that fails: the linked ticket, the company's
    ''' price group, and the price valid now.
    ''' </summary>
    Private Function GetPriceTicketInGD(ByVal SDInternalRef As Integer) As String
        Dim Ticket As New GData.GTicket
        Dim PriceGroup As New GData.GPriceGroup
        Dim TicketType As Short
        Dim Price As New GBasic.GBDouble
        Dim ValidityDate As New GBasic.GBDate
        Dim Found As Boolean
        Dim Unit As Boolean
        GetPriceTicketInGD = ""

        ValidityDate.Value = Now
        Found = UpgradeSupport.GGSDC.GetG7TicketFromACSkiTicket(GGlobal.UI.Company.Code, SDInternalRef, Ticket, TicketType)

        If Found Then Found = UpgradeSupport.GD.FindPriceGroup(GGlobal.UI.Company.PriceGroup_CompanyCode, GGlobal.UI.Company.PriceGroup_Code, PriceGroup)
        If Found Then Found = PriceGroup.FindPriceWithDate(Ticket, TicketType, UpgradeSupport.GD.MainCurrency.Code, ValidityDate, Price, Unit)
        If Found Then
            GetPriceTicketInGD = CStr(Price.Value)
        End If
    End Function
	''' <summary>
	''' Changing the code type relays out the form, then refreshes the enabled states. For FreeTime
	''' the point credit field is prefilled with the price of myACSkiTicket.
	''' </summary>
	Private Sub cboCodeType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCodeType.SelectedIndexChanged
		DisplayWindow()

        If SelectedCodeType = GSDControl.GDeclaration.EGCodeType.EGCodeTypeFreeTime Then mskPointCredit.Text = GetPriceTicketInGD(myACSkiTicket.SDInternalRef)
        Modify = True
		UpdateContext()

	End Sub

    Private Sub lstCodes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCodes.SelectedIndexChanged
        ' The list is display-only: any selection is cleared at once, which raises this event
        ' again with index -1.
        lstCodes.SelectedIndex = -1

    End Sub

	''' <summary>
	''' The numeric fields and check boxes below share one pattern: mark the form modified and
	''' recompute the enabled states.
	''' </summary>
	Private Sub mskHourValue_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskHourValue.Change
		Modify = True
		UpdateContext()
	End Sub

	Private Sub mskMinAmount_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskMinAmount.Change
		Modify = True
		UpdateContext()
	End Sub

	Private Sub mskPointCredit_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles mskPointCredit.Change
		Modify = True
		UpdateContext()
	End Sub

	''' <summary>
	''' Asks for confirmation only when the form was modified, is closing through Cancel, and Create
	''' is False. Answering No cancels the close and clears Cal, so a later OK closes without
	''' asking. Otherwise the form leaves the MDIs collection. With ReturnList set, and no other
	''' form of this kind open after that removal, the ticket list is shown as a modal dialog.
	''' </summary>
	Private Sub mdiACSkiTicket_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Const MsgCancel As Integer = 3
        If Modify And Cal And Not Create Then
            If GUI.GMessageBox.Display(MsgCancel) = MsgBoxResult.No Then
                e.Cancel = True
                Cal = False
                Exit Sub
            End If
        End If

		GGlobal.MDIMainWindow.MDIs.Remove(MDIKey)

        If GGlobal.UI.ReturnList Then
            If Not GGlobal.MDIMainWindow.IsOpen("mdiACSkiTicket") Then
                Me.Hide()
                Dim list As New frmACSkiTicketList
                list.ShowDialog()
                list.Dispose()
            End If
        End If
	End Sub

    Private Sub chkNoExpandable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoExpandable.CheckedChanged
        Modify = True
        UpdateContext()

    End Sub

    Private Sub chkCodeInit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCodeInit.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkCodeExpand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCodeExpand.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkCustomerCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomerCategory.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkValidity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkValidity.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkNotValidTicket_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNotValidTicket.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkKeepOriginalTicketCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKeepOriginalTicketCode.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkDeleteIfEmpty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDeleteIfEmpty.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub cmbEndValidity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEndValidity.SelectedIndexChanged
        Modify = True
        UpdateContext()
    End Sub

    ''' <summary>
    ''' Only enables the code type combo; cmdOK_Click also reads this box to decide whether to
    ''' change each ticket's type.
    ''' </summary>
    Private Sub chkMultiProc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiProc.CheckedChanged
        Modify = True
        cboCodeType.Enabled = chkMultiProc.Checked
    End Sub

    ''' <summary>
    ''' Enables the period group combo; cmdOK_Click writes the group to every ticket only while this
    ''' box is ticked.
    ''' </summary>
    Private Sub chkMultiPeriodGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiPeriodGroup.CheckedChanged
        Modify = True
        gcboPeriodGroup.GEnabled = chkMultiPeriodGroup.Checked
    End Sub

    ''' <summary>
    ''' The chkEnable handlers below drive UpdateContext, which enables each value control only
    ''' while its enable box is ticked.
    ''' </summary>
    Private Sub chkEnableNoExpandable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableNoExpandable.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableCodeInit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableCodeInit.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableCodeExpand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableCodeExpand.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableCustomerCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableCustomerCategory.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableValidity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableValidity.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableNotValidTicket_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableNotValidTicket.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableKeepOriginalTicketCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableKeepOriginalTicketCode.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableDeleteIfEmpty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableDeleteIfEmpty.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableEndValidity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableEndValidity.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub chkEnableCredit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableCredit.CheckedChanged
        Modify = True
        UpdateContext()

    End Sub

	''' <summary>
	''' Only toggles the hour value field; Modify changes once the value itself is edited.
	''' </summary>
	Private Sub chkMultiHourValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiHourValue.CheckedChanged
        mskHourValue.GEnabled = chkMultiHourValue.Checked
    End Sub

    Private Sub chkMultiMinAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiMinAmount.CheckedChanged
        mskMinAmount.GEnabled = chkMultiMinAmount.Checked
    End Sub
    ''' <summary>
    ''' Choosing another period group counts as a change and refreshes the enabled states.
    ''' </summary>
    Private Sub gcboPeriodGroup_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles gcboPeriodGroup.Change
        Modify = True
        UpdateContext()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        chkCodeExpand.Checked = True
    End Sub

    ''' <summary>
    ''' The id editors mark the form modified but don't call UpdateContext, since they affect no
    ''' other control's state.
    ''' </summary>
    Private Sub updOccTicketId_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles updOccTicketId.ValueChanged
        Modify = True
    End Sub

    Private Sub updOccRestrictionId_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles updOccRestrictionId.ValueChanged
        Modify = True
    End Sub

    Private Sub updDepotTicketId_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles updDepotTicketId.ValueChanged
        Modify = True
    End Sub
End Class
