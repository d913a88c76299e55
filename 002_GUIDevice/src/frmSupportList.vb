' Lets the user choose, for the current company, which printer and tray each support uses for
' print and cancel output, and which reader and source each support uses for viewing. Load fetches
' three lists and binds each to its grid. FormatText builds each cell's text from the bound list
' item, and ButtonClick opens a selection list, replaces that item with a new object and sets
' Modify. OK saves all three lists and then calls GDev.Save, while Closing asks for confirmation
' whenever Modify is still set. The print and cancel grids share one pair of handlers because both
' are bound to a List(Of GSPrintSupport).
Imports GBasic
Imports GUI

Friend Class frmSupportList
	Inherits System.Windows.Forms.Form
	
	'---------------------------
	'  Intitulés des messages
	'---------------------------
	
	Private Enum ELabel
		''' <summary>
		''' Each value is a message number in group 4 passed to FindMsg. Because ColSupport is 2,
		''' the members after it count up from 3 (ColPrinter = 3 ... SelectReader = 11), so
		''' reordering them changes which text is fetched.
		''' </summary>
		ETitle = 0 
		ColSupport = 2
		ColPrinter
		ColSource
        ColReader
		tabPrint
        tabView
        SelectPrinter
        SelectPaper
	    tabCancel
        SelectReader
	End Enum
	

    ''' <summary>
    ''' Column indexes shared by both print grids. They are compared with e.ColIndex and xGrid.Col
    ''' and passed to Columns(), so they must match the grid's column order.
    ''' </summary>
    Private Enum PrintCol
        Support
        Printer
        Source
    End Enum

    ''' <summary>
    ''' Column indexes of the view grid, used the same way as PrintCol.
    ''' </summary>
    Private Enum ViewCol
        Support
        Reader
        Source
    End Enum

	
	''' <summary>
	''' These lists are the grids' DataSource objects. The click handlers replace items inside these
	''' same lists, so cmdOK_Click saves whatever the user picked.
	''' </summary>
	Private _printList As List(Of GSPrintSupport)
	Private _cancelList As List(Of GSPrintSupport)
	Private _viewList As List(Of GSViewSupport)
	
	''' <summary>
	''' Set by every accepted selection and cleared after loading and after saving. When it is still
	''' set on closing, the user is asked to confirm.
	''' </summary>
	Private Modify As Boolean
	Private bComponentsLoaded As Boolean 'True if the dh controls are loaded

	Private Shared Function FindMsg(ByVal num As ELabel) As String
		Return GGlobal.MMessage.FindMessage(4, CInt(num))
	End Function
	
	''' <summary>
	''' Both print grids use this handler, so the cell text comes from the list item at e.Row in
	''' whichever grid raised the event.
	''' </summary>
	Private Sub tdbgPrintSupport_FormatText(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles tdbgPrintSupport.FormatText, tdbgCancel.FormatText

		Dim xGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
		
		xGrid = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
		
		' A negative row has no list item to read, so formatting is skipped.
		If e.Row < 0 Then
			Exit Sub
		End If
		
		Dim supp As GSPrintSupport = CType(xGrid.DataSource, List(Of GSPrintSupport))(e.Row)
		
        Select Case e.ColIndex
            Case PrintCol.Support
                ' The support cell shows the code and the label, separated by a space.
                e.Value = GB.Tabul(supp.Support.Code.Value, 5S) & " " & supp.Support.Label.Value
		
            Case PrintCol.Printer
                ' A support with no printer shows an empty cell instead of throwing on ToString.
                If supp.Printer Is Nothing Then
                    e.Value = ""
                Else
                    e.Value = supp.Printer.ToString
                End If

            Case PrintCol.Source
                If supp.PrinterSource Is Nothing Then
                    e.Value = ""
                Else
                    e.Value = supp.PrinterSource.ToString
                End If
		End Select
	End Sub
	
	''' <summary>
	''' Editing happens only through cell buttons, and the edited row's item is swapped for a new
	''' GSPrintSupport instead of being changed in place.
	''' </summary>
	Private Sub tdbgPrintSupport_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tdbgPrintSupport.ButtonClick, tdbgCancel.ButtonClick
		Dim xGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = CType(eventSender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
		Dim row As Integer
		Dim xSupp As GSPrintSupport
		
		row = xGrid.Row
		If row < 0 Then
			Exit Sub
		End If
		
		Dim l As List(Of GSPrintSupport) = CType(xGrid.DataSource, List(Of GSPrintSupport))
		xSupp = l(row)
		
		Select Case xGrid.Col
            Case PrintCol.Printer 'Imprimante
				
                ' Opens a list of the printers allowed for this support, with the current printer
                ' preselected.
                Dim Sel As Object = frmDBList.ShowList(xGrid, FindMsg(ELabel.SelectPrinter), xSupp.GetPrinterList, xSupp.Printer, True)
                Refresh()
                	
                ' Nothing means no choice was made. A result that is the String.Empty instance is
                ' turned into Nothing, so the new item has no printer.
                If Sel Is Nothing Then Exit Sub
                If Sel Is String.Empty Then Sel = Nothing
                ' Only the support and printer are passed, so the previous tray is not carried
                ' into the new item.
                l(row) = New GSPrintSupport(xSupp.Support, CType(Sel, GDevice.GPrinter))
				' Makes the grid read the replaced item again, so FormatText shows the new values.
				xGrid.RefetchRow()
				Modify = True
				
            Case PrintCol.Source 'Tiroir
                ' When there are no sources, no dialog is shown and the row is left as it is.
                Dim src() As GDevice.PrinterSource = xSupp.GetPrinterSources()
                If src Is Nothing Then Exit Sub
				
                Dim Sel As Object = frmDBList.ShowList(xGrid, FindMsg(ELabel.SelectPaper), src, xSupp.PrinterSource, False)
                Refresh()
				
                If Sel Is Nothing Then Exit Sub
                ' Keeps the current printer and changes only the tray.
                l(row) = New GSPrintSupport(xSupp.Support, xSupp.Printer, CType(Sel, GDevice.PrinterSource))
				xGrid.RefetchRow()
				Modify = True
		End Select
	End Sub

	
	Private Sub tdbgViewSupport_FormatText(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles tdbgViewSupport.FormatText
        Dim xGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid

        xGrid = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)

        If e.Row < 0 Then
            Exit Sub
        End If

        Dim supp As GSViewSupport = CType(xGrid.DataSource, List(Of GSViewSupport))(e.Row)

        Select Case e.ColIndex
            Case ViewCol.Support
                e.Value = GB.Tabul(supp.Support.Code.Value, 5S) & " " & supp.Support.Label.Value

            Case ViewCol.Reader
                If supp.Reader Is Nothing Then
                    e.Value = ""
                Else
                    e.Value = supp.Reader.ToString
                End If

            Case ViewCol.Source
                ' An Undefined paper source is shown as blank, just like a missing one.
                If supp.ReaderSource Is Nothing OrElse supp.ReaderSource.Value = GDevice.GDeclaration.EPaperSource.Undefined Then
                    e.Value = ""
                Else
                    e.Value = supp.ReaderSource.ToString
                End If
        End Select
    End Sub
	
	Private Sub tdbgViewSupport_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tdbgViewSupport.ButtonClick
        Dim xGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = CType(eventSender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        Dim row As Integer
        Dim xSupp As GSViewSupport

        row = xGrid.Row
        If row < 0 Then
            Exit Sub
        End If

        Dim l As List(Of GSViewSupport) = CType(xGrid.DataSource, List(Of GSViewSupport))
        xSupp = l(row)

        Select Case xGrid.Col
            Case ViewCol.Reader

                ' Same flow as the printer column: an empty-string result clears the reader, and
                ' the source is not passed on.
                Dim Sel As Object = frmDBList.ShowList(xGrid, FindMsg(ELabel.SelectReader), xSupp.GetReaderList, xSupp.Reader, True)
                Refresh()

                If Sel Is Nothing Then Exit Sub
                If Sel Is String.Empty Then Sel = Nothing
                l(row) = New GSViewSupport(xSupp.Support, CType(Sel, GDevice.GReader))
                xGrid.RefetchRow()
                Modify = True

            Case ViewCol.Source 'Tiroir
                Dim src() As GDevice.PrinterSource = xSupp.GetReaderSources()
                If src Is Nothing Then Exit Sub

                Dim Sel As Object = frmDBList.ShowList(xGrid, FindMsg(ELabel.SelectPaper), src, xSupp.ReaderSource, False)
                Refresh()

                If Sel Is Nothing Then Exit Sub
                ' Keeps the current reader and changes only the source.
                l(row) = New GSViewSupport(xSupp.Support, xSupp.Reader, CType(Sel, GDevice.PrinterSource))
                xGrid.RefetchRow()
                Modify = True
        End Select
    End Sub
	
	Private Sub LoadMessage()
		
		Text = FindMsg(ELabel.ETitle)
		
		' The button captions come from the shared global messages, not from group 4.
		cmdOK.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.MOk) 'Message "OK"
		cmdCancel.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.MCancel) 'Message "Annuler"
		cmdHelp.Text = GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.MHelp) 'Message "Aide"
		
		_tabPrint.Text = FindMsg(ELabel.tabPrint)
		_tabCancel.Text = FindMsg(ELabel.tabCancel)
		_tabView.Text = FindMsg(ELabel.tabView)
		
		tdbgPrintSupport.Columns(PrintCol.Support).Caption = FindMsg(ELabel.ColSupport)
		tdbgPrintSupport.Columns(PrintCol.Printer).Caption = FindMsg(ELabel.ColPrinter)
		tdbgPrintSupport.Columns(PrintCol.Source).Caption = FindMsg(ELabel.ColSource)

        ' The cancel grid has the same layout as the print grid, so it uses the same captions.
        tdbgCancel.Columns(PrintCol.Support).Caption = FindMsg(ELabel.ColSupport)
        tdbgCancel.Columns(PrintCol.Printer).Caption = FindMsg(ELabel.ColPrinter)
        tdbgCancel.Columns(PrintCol.Source).Caption = FindMsg(ELabel.ColSource)

        tdbgViewSupport.Columns(ViewCol.Support).Caption = FindMsg(ELabel.ColSupport)
        tdbgViewSupport.Columns(ViewCol.Reader).Caption = FindMsg(ELabel.ColReader)
        tdbgViewSupport.Columns(ViewCol.Source).Caption = FindMsg(ELabel.ColSource)
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Close()
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		MHelp.DisplayTopic(Handle.ToInt32, "GUIDevice_Support.htm")
	End Sub
	
	''' <summary>
	''' Saves each list under its own support type before calling GDev.Save.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		
		GSPrintSupport.SaveSupports(_printList, GDevice.GDeclaration.SupportTypeEnum.Print)
		GSPrintSupport.SaveSupports(_cancelList, GDevice.GDeclaration.SupportTypeEnum.Cancel)
		GSViewSupport.SaveSupports(_viewList)
		GDev.Save()
		
		' Cleared before Close, so the Closing handler does not ask for confirmation after a save.
		Modify = False
		
		Close()
	End Sub
	
	Private Sub frmSupportList_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		cmdOk.Focus()
	End Sub
	
	Private Sub frmSupportList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		bComponentsLoaded = True
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		' Whatever the last selected tab was, the form always opens on the print tab.
		tabSupports.SelectedTab = _tabPrint
        LoadMessage()

        GTDBGrid.SetFlatStyle(Me.tdbgPrintSupport)
		GTDBGrid.SetFlatStyle(Me.tdbgCancel)
        GTDBGrid.SetFlatStyle(Me.tdbgViewSupport)
		
		' Every list is loaded for GGlobal.UI.Company and bound with its own grid.
		_printList = GSPrintSupport.GetSupports(GGlobal.UI.Company, GDevice.GDeclaration.SupportTypeEnum.Print)
		tdbgPrintSupport.SetDataBinding(_printList, "", True)
		tdbgPrintSupport.RowHeight = 0
		
		_cancelList = GSPrintSupport.GetSupports(GGlobal.UI.Company, GDevice.GDeclaration.SupportTypeEnum.Cancel)
		tdbgCancel.SetDataBinding(_cancelList, "", True)
		tdbgCancel.RowHeight = 0
		
		_viewList = GSViewSupport.GetViewSupports(GGlobal.UI.Company)
		tdbgViewSupport.SetDataBinding(_viewList, "", True)
		tdbgViewSupport.RowHeight = 0
		
		
		' Reset after binding, so loading alone never counts as a change.
		Modify = False
		
		' For read-only users, the grids and OK are disabled, so nothing can be edited or saved.
		If GGlobal.ReadOnlyUser Then
			cmdOk.Enabled = False
			tdbgCancel.Enabled = False
			tdbgPrintSupport.Enabled = False
			tdbgViewSupport.Enabled = False
		End If
		
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub frmSupportList_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Modify Then
            ' Answering No keeps the form open. Any other answer lets it close without saving the
            ' changes.
            If GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.MsgSaveExit) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub
End Class
