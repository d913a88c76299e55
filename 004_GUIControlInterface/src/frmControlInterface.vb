' Main MDI window of the control application: it localizes its menus, shows or enables each menu
' and toolbar entry from the activated modules and the cashier's permissions, and opens each tool
' as a modal dialog that is disposed when it closes. The load handler also seeds the shared
' GGlobal.CurRows collection and sets up the title and status bar. Closing asks for confirmation
' unless a timer's dongle check forced the close, and the Closed handler then disconnects the
' cashier. Message texts all come through FindMsg, which reads message group 1 by the numbers in
' the ELabel enum.
Option Strict Off
Option Explicit On

Imports GUI.GeneralFunctions
Imports GUI.GFormsFunctions
Imports GUI.GUITool
Imports GUI.GDeclaration
Imports GDeclaration_ = GSDControl.GDeclaration
Imports GSDControl

Friend Class frmControlInterface
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Collection of open child windows. The Window menu, Close all, Minimize all and the dongle
	''' timer read it here; it is filled elsewhere.
	''' </summary>
	Public MDIs As New Collection
	Public MDIKey As Integer
	Public MyStatusBar As GUI.GStatusBar
	Public MyForm As New GUI.GForm
	
	''' <summary>
	''' Set only by the dongle timer just before it closes the form, so that the Closing handler
	''' skips the Yes/No confirmation.
	''' </summary>
	Private bUnloadBecauseDongle As Boolean
	
	''' <summary>
	''' Centers M in the client area of GGlobal.MDIMainWindow, using late binding. Example: client
	''' width 1000 and M width 300 give Left = 350. A window larger than the client area gets a
	''' negative position.
	''' </summary>
	Public Sub CenterMDI(ByRef M As Object)
		M.Left = (GGlobal.MDIMainWindow.ClientRectangle.Width - M.Width) / 2
		M.Top = (GGlobal.MDIMainWindow.ClientRectangle.Height - M.Height) / 2
	End Sub
	
	''' <summary>
	''' Checks GGlobal.MDIMainWindow.MDIs, not this instance's MDIs, for a child whose runtime type
	''' name equals the argument. It stops at the first match and returns False when the collection
	''' is empty.
	''' </summary>
	Public Function IsOpen(ByRef Name_Renamed As String) As Boolean
		For Each childForm As Object In GGlobal.MDIMainWindow.MDIs
			If TypeName(childForm) = Name_Renamed Then
				IsOpen = True
				Exit Function
			End If
		Next 
		IsOpen = False
	End Function
	
	Private Sub LoadMessage()
		
		' Every caption comes from message group 1 through FindMsg, so a caption changes by
		' editing the message store, not the code. The Config entries here and under DTA share
		' message 4.
		mnuControl.Text = FindMsg(ELabel.mnuApplication) '"&Exploitation" 'MESSAGE [1]
		mnuControlActualization.Text = FindMsg(ELabel.mnuControlActualization) '"A&ctualisation" 'MESSAGE [3]
		mnuControlRAZ.Text = FindMsg(ELabel.EmnuControlRAZ) '"&Remise à Zéro" 'MESSAGE [27]
		mnuControlConfig.Text = FindMsg(ELabel.mnuConfiguration) '"&Config..." 'MESSAGE [4]
		mnuControlExit.Text = FindMsg(ELabel.mnuExit) '"&Quitter" 'MESSAGE [5]
		mnuSkiAC.Text = FindMsg(ELabel.mnuACSki370) '"SKI &370" 'MESSAGE [6]
		mnuProductACSkiCustomerType.Text = FindMsg(ELabel.EmnuProductACSkiCustomerType) '"Caté&gorie de clientèle" 'MESSAGE [7]
		mnuACSkiCTMatchingTicketing.Text = FindMsg(ELabel.EmnuACSkiCTMatchingTicketing) '"Correspondance &billetterie" 'MESSAGE [8]
		mnuACSkiCTList.Text = FindMsg(ELabel.EmnuACSkiCTList) '"&Liste" 'MESSAGE [9]
		mnuACSkiCTGroup.Text = FindMsg(ELabel.EmnuACSkiCTGroup) '"Gr&oupe" 'MESSAGE [10]
		mnuProductACSkiValidity.Text = FindMsg(ELabel.EmnuProductACSkiValidity) '"&Validité" 'MESSAGE [11]
		mnuACSkiVMatchingTicketing.Text = FindMsg(ELabel.EmnuACSkiVMatchingTicketing) '"Correspondance &billetterie" 'MESSAGE [12]
		mnuACSkiVList.Text = FindMsg(ELabel.EmnuACSkiVList) '"&Liste" 'MESSAGE [13]
		mnuACSkiVGroup.Text = FindMsg(ELabel.EmnuACSkiVGroup) '"Gr&oupe" 'MESSAGE [14]
		mnuProductACSkiTicket.Text = FindMsg(ELabel.EmnuProductACSkiTicket) '"&Titre" 'MESSAGE [15]
		mnuWindow.Text = FindMsg(ELabel.EmnuWindow) '"&Fenêtre" 'MESSAGE [16]
		mnuWindowCascade.Text = FindMsg(ELabel.EmnuWindowCascade) '"&En cascade" 'MESSAGE [17]
		mnuWindowMinimize.Text = FindMsg(ELabel.EmnuWindowMinimize) '"&Réduire tout" 'MESSAGE [18]
		mnuWindowCloseAll.Text = FindMsg(ELabel.EmnuWindowCloseAll) '"Tout &fermer" 'MESSAGE [19]
		mnuACHS2.Text = FindMsg(ELabel.mnuACHandshake) '"HandShake 2 Access Control" 'MESSAGE [31]
		mnuACDTA.Text = FindMsg(ELabel.mnuACDTA) 'MESSAGE [33]
		mnuACDTAConfig.Text = FindMsg(ELabel.mnuConfiguration) '"&Config..." 'MESSAGE [4]
		mnuHelp.Text = FindMsg(ELabel.EmnuHelp) '"?" 'MESSAGE [20]
		mnuAbout.Text = FindMsg(ELabel.mnuAbout) '"&A propos de ..." 'MESSAGE [22]
		mnuMainHelp.Text = FindMsg(ELabel.EmnuMainhelp) '"&Sommaire de l'aide" 'MESSAGE [21]
		
		mnuACSKIActuMask54.Text = FindMsg(ELabel.EmnuACSKIActuMask54)
		
		MnuContractorImport.Text = FindMsg(ELabel.mnuACDTAImpContractors)
		MnuB2BExport.Text = FindMsg(ELabel.mnuACDTAEXPB2B)
		
		mnuOcc.Text = FindMsg(ELabel.mnuOcc)
		mnuOccKeyImport.Text = FindMsg(ELabel.mnuOccKeyImport)
		mnuOccCashDeskMap.Text = FindMsg(ELabel.mnuOccCashDeskMap)
		
		mnuSupportedChipType.Text = FindMsg(ELabel.mnuSupportedChipType)
		
	End Sub
	
	Private Sub frmControlInterface_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim valeur As String
		' MyForm must point at this form before the later MyForm.Title call uses it.
		MyForm.Frm = Me
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		Icon = UpgradeSupport.GGPL.GetApplicationIcon(GPLApplication.ApplicationEnum.gsdc)
		' The status bar helper wraps the StatBar control from the designer.
		MyStatusBar = New GUI.GStatusBar(StatBar)
		LoadMessage()
		If Not GGlobal.UI.Cashier.IsAdmin Then
			' The custom background picture is only loaded for non-admin cashiers. A missing or
			' unreadable file is ignored, and the default background stays.
			On Error Resume Next
			BackgroundImage = System.Drawing.Image.FromFile(GGlobal.UI.PictureName)
			On Error GoTo 0
		End If
		mnuOcc.Visible = GGlobal.UI.Cashier.Allow("SCDOcc")
		mnuControlRAZ.Visible = GGlobal.UI.Cashier.IsAdmin()
		mnuControlActualization.Visible = GGlobal.UI.Cashier.Allow("SCDACSkiActualization")
		
		' The chip type entry is shown if either the Ski or the HS2 module is active. It is
		' enabled on the same condition further down.
		mnuSupportedChipType.Visible = GGlobal.bControlSDSkiActivated Or GGlobal.bControlSDHS2Activated
		
		' Admins see their cashier code in the title; other cashiers see surname and name.
		If GGlobal.UI.Cashier.IsAdmin Then
			Me.MyForm.Title(GPLApplication.ApplicationEnum.gsdc, GGlobal.UI.Company.Name.Value, GGlobal.UI.Cashier.Code.Value, "")
		Else
			Me.MyForm.Title(GPLApplication.ApplicationEnum.gsdc, GGlobal.UI.Company.Name.Value, GGlobal.UI.Cashier.Surname.Value & " " & GGlobal.UI.Cashier.Name.Value, "")
		End If
		
        valeur = ""
		' GGlobal.CurRows is replaced with one empty-string entry per list domain. Str puts a
		' leading space before a positive number, so Trim is needed: for example, Str(3) is " 3"
		' and becomes key "3". Collection.Add raises an error on a duplicate key, so the five enum
		' values must stay distinct.
		GGlobal.CurRows = New Collection
		GGlobal.CurRows.Add(valeur, Trim(Str(EUIControlDomain.EUICDACSkiCustomerTypeList)), Nothing, Nothing)
		GGlobal.CurRows.Add(valeur, Trim(Str(EUIControlDomain.EUICDACSkiCustomerTypeLinkList)), Nothing, Nothing)
		GGlobal.CurRows.Add(valeur, Trim(Str(EUIControlDomain.EUICDACSkiValidityList)), Nothing, Nothing)
		GGlobal.CurRows.Add(valeur, Trim(Str(EUIControlDomain.EUICDACSkiValidityLinkList)), Nothing, Nothing)
		GGlobal.CurRows.Add(valeur, Trim(Str(EUIControlDomain.EUICDACSkiTicketList)), Nothing, Nothing)

        ' The Ski parent menu depends only on the module flag. Each submenu and its matching
        ' toolbar button below needs both the flag and its own permission.
        If Not GGlobal.bControlSDSkiActivated Then
            mnuSkiAC.Enabled = False
        End If
        If Not GGlobal.bControlSDSkiActivated OrElse Not GGlobal.UI.Cashier.Allow("SCDACSkiCustomerType") Then
            mnuACSkiCTList.Enabled = False
            ToolStripButtonPersonCategory.Enabled = False
        End If
        If Not GGlobal.bControlSDSkiActivated OrElse Not GGlobal.UI.Cashier.Allow("SCDACSkiCustomerTypeLink") Then
            mnuACSkiCTMatchingTicketing.Enabled = False
            ToolStripButtonPersonCorrespond.Enabled = False
        End If

        If Not GGlobal.bControlSDSkiActivated OrElse Not GGlobal.UI.Cashier.Allow("SCDACSkiValidity") Then
            mnuACSkiVList.Enabled = False
            ToolStripButtonValidityCategory.Enabled = False
        End If
        If Not GGlobal.bControlSDSkiActivated OrElse Not GGlobal.UI.Cashier.Allow("SCDACSkiValidityLink") Then
            mnuACSkiVMatchingTicketing.Enabled = False
            ToolStripButtonValidityCorrespond.Enabled = False
        End If
        If Not GGlobal.bControlSDSkiActivated OrElse Not GGlobal.UI.Cashier.Allow("SCDACSkiTicket") Then
            mnuProductACSkiTicket.Enabled = False
            ToolStripButtonTicket.Enabled = False
        End If

        ' The second test repeats the flag check and also requires the SHS2Data permission.
        ' Without the flag, both tests disable the menu.
        If Not GGlobal.bControlSDHS2Activated Then
            mnuACHS2.Enabled = False
        End If
        If Not GGlobal.bControlSDHS2Activated OrElse Not GGlobal.UI.Cashier.Allow("SHS2Data") Then
            mnuACHS2.Enabled = False
            ToolStripButtonHandShake.Enabled = False
        End If

        ' The DTA menu depends only on the permission, not on a module flag.
        If Not GGlobal.UI.Cashier.Allow("SDTAControl") Then
            mnuACDTA.Enabled = False
        End If

        mnuSupportedChipType.Enabled = GGlobal.bControlSDSkiActivated Or GGlobal.bControlSDHS2Activated

        ' MDIKey is reset to 0 on every load.
        MDIKey = 0
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub frmControlInterface_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Cancel starts from the incoming value, but both branches below overwrite it.
		Dim Cancel As Boolean = eventArgs.Cancel
		If bUnloadBecauseDongle Then
			Cancel = False
		Else
			' Anything other than an explicit Yes, including closing the box, keeps the window
			' open.
			Cancel = GUI.GMessageBox.Display(ETypeMessageBox.QuestionNoYes) <> MsgBoxResult.Yes
		End If
		If Cancel = False Then
			' ReturnList is cleared only when the close goes ahead. On cancel, only
			' eventArgs.Cancel is set.
			GGlobal.UI.ReturnList = False
		Else
			eventArgs.Cancel = Cancel
		End If
	End Sub
	
	Private Sub frmControlInterface_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		' Runs after the form is closed, so the cashier is disconnected whether the close came
		' from the user or from the dongle timer.
		GGlobal.UI.Cashier.Disconnect()
	End Sub
	
	Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
		UpgradeSupport.GU.ShowAbout(GPLApplication.ApplicationEnum.gsdc)
	End Sub
	
	Public Sub mnuACSkiCTList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuACSkiCTList.Click
		' Every list, config and data handler in this form follows the same pattern: it creates a
		' new form, shows it modally and disposes it after ShowDialog returns.
		Dim List As frmACSkiCustomerTypeList
		List = New frmACSkiCustomerTypeList
		List.ShowDialog()
		List.Dispose()
	End Sub
	
	Public Sub mnuACSkiCTMatchingTicketing_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuACSkiCTMatchingTicketing.Click
		Dim List As frmACSkiCustomerTypeLinkList
		List = New frmACSkiCustomerTypeLinkList
		List.ShowDialog()
		List.Dispose()
	End Sub
	
	Public Sub mnuACSkiVList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuACSkiVList.Click
		Dim List As frmACSkiValidityList
		List = New frmACSkiValidityList
		List.ShowDialog()
		List.Dispose()
	End Sub
	
	Public Sub mnuACSkiVMatchingTicketing_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuACSkiVMatchingTicketing.Click
		Dim List As frmACSkiValidityLinkList
		List = New frmACSkiValidityLinkList
		List.ShowDialog()
		List.Dispose()
	End Sub
	
	Public Sub mnuControlActualization_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuControlActualization.Click
		Dim sMessage As String
		Dim sTitle As String
		Dim Rep As MsgBoxResult

		sMessage = FindMsg(ELabel.EmnuQuestionActualization)
		sTitle = FindMsg(ELabel.EmnuQuestionActualizationTitle)
		' DefaultButton2 makes No the default answer for this long operation.
		Rep = MsgBox(sMessage, MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, sTitle)
		
		If Rep = MsgBoxResult.Yes Then
			' The wait cursor is set on the main MDI window, not on this instance, for the
			' duration of ActuAll.
			GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.WaitCursor
			Dim bActu As Boolean = GGlobal.UI.ActuAll()
			GGlobal.MDIMainWindow.Cursor = System.Windows.Forms.Cursors.Default
			' On success the update log is shown; on failure the error text comes from
			' GGSDC.Error.
			If bActu Then
				GGlobal.UI.ShowLogActu()
			Else
				GUI.GErrorMessage.Display(UpgradeSupport.GGSDC.Error, False)
			End If
		End If
	End Sub
	
	''' <summary>
	''' Popup forwards to Click, so opening this item runs the same code as clicking it. The other
	''' Popup handlers below do the same.
	''' </summary>
	Public Sub mnuControlConfig_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuControlConfig.Popup
		mnuControlConfig_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuControlConfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuControlConfig.Click
		Dim Config As frmConfig
		Config = New frmConfig
		Config.ShowDialog()
		Config.Dispose()
	End Sub
	
	Public Sub mnuControlExit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuControlExit.Popup
		mnuControlExit_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuControlExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuControlExit.Click
		Me.Close()
	End Sub
	
	Public Sub mnuControlRAZ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuControlRAZ.Click
		Dim Rep As MsgBoxResult
		Dim sMessage As String
		Dim sTitle As String
		Dim bOk As Boolean
		
		sMessage = FindMsg(ELabel.EMessage)
		sTitle = FindMsg(ELabel.EMessTitle)
		' The reset confirmation also defaults to No.
		Rep = MsgBox(sMessage, MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, sTitle)
		If Rep = MsgBoxResult.Yes Then
			' Both wipes run inside one GGSD370 transaction. The GGSDC wipe only runs if the
			' GGSD370 wipe succeeded, and EndTransaction receives the combined result.
			UpgradeSupport.GGSD370.BeginTransaction()
			bOk = UpgradeSupport.GGSD370.DeleteAllDatabase(False)
			If bOk Then
				bOk = UpgradeSupport.GGSDC.DeleteAllDatabase()
			End If
			UpgradeSupport.GGSD370.EndTransaction(bOk)
			
			If bOk Then
				' Torvozo is refreshed only after a fully successful wipe. Any failure reports
				' GB.Error.
				GGlobal.UI.ActuSki()
			Else
				GUI.GErrorMessage.Display(UpgradeSupport.GB.Error, True)
			End If
		End If
	End Sub
	
	Public Sub mnuACHS2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuACHS2.Click
		Dim Data As frmHS2Data
		Data = New frmHS2Data
		Data.ShowDialog()
		Data.Dispose()
	End Sub
	
	Public Sub mnuMainHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMainHelp.Click
		' The help viewer is given this window's handle as a 32-bit integer.
		GGlobal.MHelp.Display(Me.Handle.ToInt32)
	End Sub
	
	Public Sub mnuProductACSkiTicket_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProductACSkiTicket.Click
		Dim List As frmACSkiTicketList
		
		List = New frmACSkiTicketList
		List.ShowDialog()
		List.Dispose()
	End Sub
	
	Public Sub mnuWindow_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindow.Popup
		mnuWindow_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindow.Click
		' Cascade and Close all are enabled only while this form's MDIs collection has entries.
		' Minimize all stays enabled either way.
		If MDIs.Count <= 0 Then
			mnuWindowCascade.Enabled = False
			mnuWindowCloseAll.Enabled = False
		Else
			mnuWindowCascade.Enabled = True
			mnuWindowCloseAll.Enabled = True
		End If
	End Sub
	
	Public Sub mnuWindowCascade_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindowCascade.Popup
		mnuWindowCascade_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuWindowCascade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindowCascade.Click
		GGlobal.MDIMainWindow.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
	End Sub
	
	Public Sub mnuWindowCloseAll_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindowCloseAll.Popup
		mnuWindowCloseAll_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuWindowCloseAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindowCloseAll.Click
		Dim Recall As Boolean
		
		' ReturnList is turned off while the children close and set back to True afterwards only
		' if it was True before. A False value stays False.
		If GGlobal.UI.ReturnList Then
			GGlobal.UI.ReturnList = False
			Recall = True
		End If
		' Close is called late-bound on each entry of MDIs.
		For Each childForm As Object In MDIs
			childForm.Close()
		Next 
		
		If Recall Then
			GGlobal.UI.ReturnList = True
		End If
	End Sub
	
	Public Sub mnuWindowMinimize_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindowMinimize.Popup
		mnuWindowMinimize_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuWindowMinimize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindowMinimize.Click
		For Each childform As Object In MDIs
			' Every child is minimized through a late-bound WindowState assignment.
			childform.WindowState = System.Windows.Forms.FormWindowState.Minimized
		Next 
	End Sub
	
	Private Sub tmrDongle_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrDongle.Tick
		
		' VB evaluates And and AndAlso left to right at the same precedence, so the dongle check
		' runs only for a non-admin cashier, a company with a dongle, and exactly one entry in
		' MDIs. CShort raises an error if the company code is outside the Short range. The dialog
		' form of the check is chosen with False and 120.
		If (Not GGlobal.UI.Cashier.IsAdmin() And GGlobal.UI.Company.WithDongle.Value And (MDIs.Count = 1) AndAlso Not UpgradeSupport.GB.Dongle.CheckDongleMsgBox(CShort(GGlobal.UI.Company.Code.Value), False, 120)) Then
			'si la dsactivation est faite sur le dongle et que la personne validée n'est
			'pas administrateur, un message indique que le logiciel va se fermer
			bUnloadBecauseDongle = True
			' The flag set just above makes the Closing handler skip the confirmation, and Closed
			' still disconnects the cashier.
			Close()
		End If
	End Sub

	Private Sub mnuACSKIActuMask54_Click(sender As Object, e As EventArgs) Handles mnuACSKIActuMask54.Click
		' Delegates the whole mask update to GGlobal.UI, with no confirmation or cursor change
		' here.
		GGlobal.UI.UpdateSD370Mask54()
	End Sub

	Private Sub ToolStripButtonConfig_Click(sender As Object, e As EventArgs) Handles ToolStripButtonConfig.Click
		' The toolbar buttons repeat the matching menu handlers. Load disables each button
		' together with its menu entry.
		Dim Config As frmConfig = New frmConfig()
		Config.ShowDialog()
		Config.Dispose()
	End Sub

	Private Sub ToolStripButtonPersonCategory_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPersonCategory.Click
		Dim List As frmACSkiCustomerTypeList = New frmACSkiCustomerTypeList()
		List.ShowDialog()
		List.Dispose()
	End Sub

	Private Sub ToolStripButtonPersonCorrespond_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPersonCorrespond.Click
		Dim List As frmACSkiCustomerTypeLinkList = New frmACSkiCustomerTypeLinkList()
		List.ShowDialog()
		List.Dispose()
	End Sub


	Private Sub ToolStripButtonValidityCategory_Click(sender As Object, e As EventArgs) Handles ToolStripButtonValidityCategory.Click
		Dim List As frmACSkiValidityList = New frmACSkiValidityList()
		List.ShowDialog()
		List.Dispose()
	End Sub

	Private Sub ToolStripButtonValidityCorrespond_Click(sender As Object, e As EventArgs) Handles ToolStripButtonValidityCorrespond.Click
		Dim List As frmACSkiValidityLinkList = New frmACSkiValidityLinkList()
		List.ShowDialog()
		List.Dispose()
	End Sub

	Private Sub ToolStripButtonTicket_Click(sender As Object, e As EventArgs) Handles ToolStripButtonTicket.Click
		Dim List As frmACSkiTicketList = New frmACSkiTicketList()
		List.ShowDialog()
		List.Dispose()
    End Sub

	Private Sub ToolStripButtonHandShake_Click(sender As Object, e As EventArgs) Handles ToolStripButtonHandShake.Click
		Dim Data As frmHS2Data = New frmHS2Data()
		Data.ShowDialog()
		Data.Dispose()
	End Sub

	Private Sub mnuACDTAConfig_Click(sender As Object, e As EventArgs) Handles mnuACDTAConfig.Click
		Dim config As frmACDTAConfig = New frmACDTAConfig
		config.ShowDialog()
		config.Dispose()
	End Sub

	Private Sub MnuContractorImport_Click(sender As Object, e As EventArgs) Handles MnuContractorImport.Click
		' Destination is set in the initializer, before ShowDialog, so the shared display form
		' opens already in contractor import mode. The B2B export handler below does the same with
		' its own value.
		Dim display As frmDTADisplay = New frmDTADisplay With {
			.Destination = frmDTADisplay.Usage.ContractorImport
		}
		display.ShowDialog()
		display.Dispose()
	End Sub

	Private Sub MnuB2BExport_Click(sender As Object, e As EventArgs) Handles MnuB2BExport.Click
		Dim display As frmDTADisplay = New frmDTADisplay With {
			.Destination = frmDTADisplay.Usage.B2BExport
		}
		display.ShowDialog()
		display.Dispose()
	End Sub

	''' <summary>
	''' Each value is a message number in group 1. Gaps at 2, 23, 24 and 30 have no entry here. Some
	''' values are dialog texts and report headings, not menu labels.
	''' </summary>
	Private Enum ELabel
		mnuApplication = 1
		mnuControlActualization = 3
		mnuConfiguration = 4
		mnuExit = 5
		mnuACSki370 = 6
		EmnuProductACSkiCustomerType = 7
		EmnuACSkiCTMatchingTicketing = 8
		EmnuACSkiCTList = 9
		EmnuACSkiCTGroup = 10
		EmnuProductACSkiValidity = 11
		EmnuACSkiVMatchingTicketing = 12
		EmnuACSkiVList = 13
		EmnuACSkiVGroup = 14
		EmnuProductACSkiTicket = 15
		EmnuWindow = 16
		EmnuWindowCascade = 17
		EmnuWindowMinimize = 18
		EmnuWindowCloseAll = 19
		EmnuHelp = 20
		EmnuMainhelp = 21
		mnuAbout = 22
		EmnuQuestionActualization = 25
		EmnuQuestionActualizationTitle = 26
		EmnuControlRAZ = 27
		EMessTitle = 28
		EMessage = 29
		mnuACHandshake = 31
		EmnuACSKIActuMask54 = 32
		mnuACDTA = 33
		mnuACDTAImpContractors = 34
		mnuACDTAEXPB2B = 35
		mnuOccKeyImport = 36
		errOccRegionIdNotDefined = 37
        msgOccConfirmKeyImport = 38
        mnuOcc = 39
        mnuOccCashDeskMap = 40
        msgOccImportSuccessfulShowPublicKeys = 41
        rptOccPublicKeysTitle = 42
        rptWorkstationId = 43
        rptSDCashDeskLabel = 44
        rptSDDomainLabel = 45
        mnuSupportedChipType = 46 
    End Enum

	''' <summary>
	''' Shared, with the message group fixed at 1, so every text in this form comes from the same
	''' group.
	''' </summary>
	Private Shared Function FindMsg(num As ELabel) As String
		Return GGlobal.MMessage.FindMessage(1, CInt(num))
	End Function

	Private Sub mnuOccKeyImport_Click(sender As Object, e As EventArgs) Handles mnuOccKeyImport.Click
		' A RegionId of 0 counts as no region configured; the import shows an error and stops
		' before asking for confirmation.
		If UpgradeSupport.GGSDC.CommonConfig.RegionId = 0 Then
            MessageBox.Show(FindMsg(ELabel.errOccRegionIdNotDefined), FindMsg(ELabel.mnuOccKeyImport), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If MessageBox.Show(FindMsg(ELabel.msgOccConfirmKeyImport), FindMsg(ELabel.mnuOccKeyImport), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If
        ' Both arrays start as Nothing and are passed to ImportFrom370 together with the region
        ' id.
        Dim RegionKeys() As GSDControl.GOccKey = Nothing
        Dim BCAUnaffectedKeys() As GSDControl.GOccKey = Nothing
        ' The wait cursor covers only the import call on this form, and is reset before any
        ' message is shown.
        Me.Cursor = Cursors.WaitCursor
        Dim Success As Boolean = GSDControl.GOccKey.ImportFrom370(UpgradeSupport.GGSDC.CommonConfig.RegionId, RegionKeys, BCAUnaffectedKeys)
        Me.Cursor = Cursors.Default
        ' On failure the error comes from GB.Error and the report offer is skipped.
        If Not Success Then
            GUI.GErrorMessage.Display(UpgradeSupport.GB.Error, True)
            Exit Sub
        End If
        If MessageBox.Show(FindMsg(ELabel.msgOccImportSuccessfulShowPublicKeys), FindMsg(ELabel.mnuOccKeyImport), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            MakeReportOccPublicKeys()
        End If
    End Sub

    Private Sub MakeReportOccPublicKeys()
        ' A Nothing result means the lookup failed, and it is reported through GB.Error. The
        ' second argument is passed as True.
        Dim CdList() As GSDControl.GSD70CashDesk = GSDControl.GSD70CashDesk.GetAllGSD70CashDesks(UpgradeSupport.GGSDC.CommonConfig.RegionId, True)
        If CdList Is Nothing Then
            GUI.GErrorMessage.Display(UpgradeSupport.GB.Error, True)
            Exit Sub
        End If
        ' Three columns: WorkstationId, right-aligned in width 12, then the cash desk label and
        ' the domain label, each left-aligned in width 40. Each heading comes from ELabel. The
        ' field names are the strings the report builder uses for each cash desk it builds from.
        Dim rptb As GReportBuilder = New GReportBuilder(New GReportField() {
            New GReportField("WorkstationId", 12, StringAlignment.Far, FindMsg(ELabel.rptWorkstationId)),
            New GReportField("Label", 40, StringAlignment.Near, FindMsg(ELabel.rptSDCashDeskLabel)),
            New GReportField("SDDomainLabel", 40, StringAlignment.Near, FindMsg(ELabel.rptSDDomainLabel))
        })
        ' The built report text is shown in a text display window with the public keys title.
        GUI.frmDisplayText.Show(FindMsg(ELabel.rptOccPublicKeysTitle), rptb.Build(CdList), New GUI.DisplayTextOptions(True))
    End Sub

    Private Sub mnuOccCashDeskMap_Click(sender As Object, e As EventArgs) Handles mnuOccCashDeskMap.Click
		' The cash desk map editor opens modally and is disposed after it closes.
		Dim m As frmOccCashDeskList = New frmOccCashDeskList()
		m.ShowDialog()
		m.Dispose()
	End Sub

	Private Sub mnuSupportedChipType_Click(sender As Object, e As EventArgs) Handles mnuSupportedChipType.Click
		' The chip type dialog is reachable only when Load enabled it, which needs the Ski or HS2
		' module.
		Dim m As frmSupportedChipType = New frmSupportedChipType()
		m.ShowDialog()
		m.Dispose()
	End Sub

End Class
