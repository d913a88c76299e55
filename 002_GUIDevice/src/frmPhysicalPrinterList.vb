''' <summary>
''' Lists every printer in a grid (number, type, label, location) and lets the user open, create or
''' delete one. On Load the captions are set and Load_Array copies GetAllPrinters into the GXArray
''' X, which is then bound to the grid. UpdateContext sets the buttons from the row count, the
''' read-only flag and whether IsOpen finds an mdiPrinter window for the selected row. Open and New
''' do not show a form here: they store it in GGlobal.FormToShow with a ShowAction and close this
''' form. Delete removes the printer, reloads the grid with Suppr set, then saves the device data.
''' </summary>
Friend Class frmPhysicalPrinterList
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Message numbers looked up with MyDomain through FindMessage to get the form title and column
	''' captions.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		ETDBGNumber = 1
		ETDBGType = 2
		ETDBGLabel = 3
		ETDBGLocal = 4
		ETDBGUndefine = 5
		EDeleteNotPossible = 6
		EDeleteNotPossibleTitle = 7
	End Enum
	
	
	Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDDPrinterList
	
	'Column index
	Private Const ColInt As Short = 0
	''' <summary>
	''' These indexes are shared by the GXArray columns and the grid columns, so Load_Array,
	''' LoadMessage and the row lookups address the same cell.
	''' </summary>
	Private Const ColType As Short = 1
	Private Const ColLab As Short = 2
	Private Const ColLocal As Short = 3
	
	''' <summary>
	''' True only while the grid is reloaded after a delete, which makes Load_Array move the
	''' selection back to row 0.
	''' </summary>
	Private Suppr As Boolean 'suppression d'une alimentation ?
	
	Private PrinterBox As mdiPrinter
	Private PrinterDistBox As mdiPrinterDist
	
	''' <summary>
	''' Backing data of the grid, resized and refilled by every Load_Array call.
	''' </summary>
	Private X As New GUI.GXArray
	
	Private bComponentsLoaded As Boolean
	
	'UPGRADE_NOTE: DefInt A-Z statement was removed. Variables were explicitly declared as type Integer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFD4ED-6FA7-475F-9919-97F79CEF5422"'
	
	
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	
	Private Sub UpdateContext()

		' For read-only users only Open is updated; Delete and New keep the disabled state set in
		' Load.
		If GGlobal.ReadOnlyUser Then
			'UPGRADE_WARNING: Couldn't resolve default property of object cmdOpen.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			cmdOpen.Enabled = TDBGridPrinter.VisibleRows > 0
			Exit Sub
		End If
		
        If TDBGridPrinter.VisibleRows > 0 Then
            'UPGRADE_WARNING: Couldn't resolve default property of object cmdOpen.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            cmdOpen.Enabled = True
			' Delete is allowed only when no mdiPrinter window is open on the selected printer.
			If IsOpen() Is Nothing Then
				'UPGRADE_WARNING: Couldn't resolve default property of object cmdDelete.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmdDelete.Enabled = True
			Else
				'UPGRADE_WARNING: Couldn't resolve default property of object cmdDelete.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmdDelete.Enabled = False
			End If
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object cmdDelete.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			cmdDelete.Enabled = False
			'UPGRADE_WARNING: Couldn't resolve default property of object cmdOpen.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			cmdOpen.Enabled = False
		End If
	End Sub
	
	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		Dim P As GDevice.GPrinter
		Dim B As Short
		
		' The ColInt cell holds the row's position plus one as written by Load_Array, and that
		' number is the key given to GetPrinter.
		B = CShort(TDBGridPrinter.Columns(ColInt).Text)
		P = GDevice.GPrinter.GetPrinter(B)
		
		If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EYesNo_Warning) = MsgBoxResult.Yes Then
			P.Delete()
			
			' The reload happens right after the delete so the removed printer leaves the grid
			' before the driver cleanup below.
			Suppr = True
			Load_Array()
			Suppr = False
			
			' P still holds the deleted printer's data. For an EKD35 printer a driver is created,
			' its config is deleted only if Init succeeds, and the driver is disposed either way.
			If P.PrinterTypeCode = GDevice.GDeclaration.EPrinterType.EKD35 Then
				Dim PrintD As GDevice.GPrinterDriver
				PrintD = GPrinterFactory.GGPrinterFactory.CreatePrinterDriver(P)
				' Without a driver the config step is skipped, but the Save and UpdateContext below still run.
				If PrintD IsNot Nothing Then
				Dim GX1 As String
				GX1 = ""
				If PrintD.Init(False, GX1) Then
					PrintD.DeleteConfig()
				End If
				PrintD.Dispose()
				End If
			End If
			' Save runs only after a confirmed delete, while UpdateContext runs in both cases so
			' the buttons match the new row count.
			UpgradeSupport.GDeviceGDevGlobal_definst.GDev.Save()
			
		End If
		UpdateContext()
	End Sub
	
	Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		' The new-printer form is handed over through GGlobal and this list closes, so nothing is
		' shown from here.
		GGlobal.FormToShow = New frmNewPrinter
		GGlobal.ShowAction = GGlobal.EShowAction.EShowNew
		Me.Close()
	End Sub
	
	Private Sub frmPhysicalPrinterList_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' Errors are skipped so the cursor is reset to Default even if the refresh or focus fails.
		On Error Resume Next
		Me.Cursor = Cursors.WaitCursor
		TDBGridPrinter.Refresh()
		UpdateContext()
		cmdOpen.Focus()
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub frmPhysicalPrinterList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		bComponentsLoaded = True
		
		Suppr = False
		Me.Cursor = Cursors.WaitCursor
		GUI.GTDBGrid.SetFlatStyle(TDBGridPrinter)
		
		' Captions are set before the data is bound.
		LoadMessage() 'chargement des libellés
		Load_Array()
		
		If GGlobal.ReadOnlyUser Then
			'UPGRADE_WARNING: Couldn't resolve default property of object cmdDelete.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			cmdDelete.Enabled = False
			'UPGRADE_WARNING: Couldn't resolve default property of object cmdNew.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			cmdNew.Enabled = False
		End If
		
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub LoadMessage()
        Me.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETitle)
        cmdOpen.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EOpenSymbol)
        cmdNew.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.ENewSymbol)
        cmdDelete.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EDeleteSymbol)
        cmdPrint.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EPrintSymbol)
        cmdClose.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.ECloseSymbol)
        TDBGridPrinter.Columns(ColInt).Caption = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETDBGNumber)
        TDBGridPrinter.Columns(ColType).Caption = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETDBGType)
        TDBGridPrinter.Columns(ColLab).Caption = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETDBGLabel)
        TDBGridPrinter.Columns(ColLocal).Caption = GGlobal.MMessage.FindMessage(MyDomain, ELabel.ETDBGLocal)
    End Sub
	
	''' <summary>
	''' A double-click behaves exactly like the Open button, including its enabled state.
	''' </summary>
	Private Sub TDBGridPrinter_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGridPrinter.DoubleClick
		cmdOpen.PerformClick()
	End Sub
	
	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
		Dim OldPrinter As mdiPrinter
		
		' A printer that already has a window gets that window focused, so no second one is
		' opened.
		OldPrinter = IsOpen()
		If Not OldPrinter Is Nothing Then
			GGlobal.FormToShow = OldPrinter
			GGlobal.ShowAction = GGlobal.EShowAction.EFocusMdi
		Else
			GGlobal.ShowAction = GGlobal.EShowAction.EShowMdi
			' Local printers open an mdiPrinter that is given the GPrinter object. Other printers
			' open an mdiPrinterDist that gets only the code text. Both are given Create False.
			If GDevice.GPrinter.GetPrinter(CShort(TDBGridPrinter.Columns(ColInt).Text)).IsLocal Then
				
				PrinterBox = New mdiPrinter
				PrinterBox.Printer = GDevice.GPrinter.GetPrinter(CInt(TDBGridPrinter.Columns(ColInt).Text))
				PrinterBox.Create = False
				GGlobal.FormToShow = PrinterBox
			Else
				PrinterDistBox = New mdiPrinterDist
				PrinterDistBox.Code = TDBGridPrinter.Columns(ColInt).Text
				PrinterDistBox.Create = False
				GGlobal.FormToShow = PrinterDistBox
			End If
		End If
		Me.Close()
	End Sub
	
	Private Function IsOpen() As mdiPrinter
		Dim X As Object
		Dim C As mdiPrinter
		Dim S As String
		
		' Only mdiPrinter windows with a Printer are compared, by LocalPrinterCode against the
		' selected ColInt text. mdiPrinterDist windows never match, so for them the result is
		' Nothing.
		S = TDBGridPrinter.Columns(ColInt).Text
		For	Each X In GGlobal.MDIMainWindow.MDIs
			If X.GetType Is GetType(mdiPrinter) Then
				C = X
				If C.Printer IsNot Nothing Then
					If C.Printer.LocalPrinterCode = S Then
						IsOpen = C
						Exit Function
					End If
				End If
			End If
		Next X
		Return Nothing
	End Function
	
	Private Sub Load_Array()
		Dim L As Short
		Dim LType As String
		
		' One row per printer and seven columns, of which this method fills four.
		X.Redim(0, GDevice.GPrinter.GetAllPrinters.Length - 1, 0, 6)
		
		L = 0
		For	Each P As GDevice.GPrinter In GDevice.GPrinter.GetAllPrinters
			' The number shown is the list position plus one, not a stored code.
			X.Value(L, ColInt) = L + 1 'Numéro de l'imprimante
			X.Value(L, ColType) = P.PrinterType.Label
			X.Value(L, ColLab) = P.PrinterName
			If P.IsLocal Then
				Dim LParam As String
				Dim B As Short
				LParam = ""
				' Param is split at its first comma. For example "USB,2" becomes "USB:2" and
				' "DISC,X" shows just "X". A leading underscore is stripped and the part after the
				' comma is dropped. Any other type shows the text before the comma.
				LType = P.Param
				B = InStr(1, LType, ",")
				If B > 0 Then
					LParam = Mid(LType, B + 1)
					LType = Strings.Left(LType, B - 1)
				End If
				If Strings.Left(LType, 1) = "_" Then
					LType = Mid(LType, 2)
				Else
					Select Case LType
						Case "DISC": LType = LParam
						Case "KB" : LType = LParam
						Case "USB" : If LParam <> "" Then LType = LType & ":" & LParam
					End Select
				End If
				X.Value(L, ColLocal) = LType
			Else
				' Non-local printers show their Connection value instead.
				X.Value(L, ColLocal) = P.Connection
			End If
			L = L + 1
		Next P
		
		X.BindToGrid(TDBGridPrinter)
		If Suppr Then
			' After a delete the old selected row is gone, so the selection goes back to the first
			' row before the refresh.
			TDBGridPrinter.Bookmark = 0
		End If
		TDBGridPrinter.Refresh()
	End Sub
	
	
End Class
