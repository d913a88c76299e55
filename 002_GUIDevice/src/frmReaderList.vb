' Lists the non-printer readers in a grid and lets the user open, create or delete one. On load
' the form builds a four-column GXArray, fills it in Load_Array and binds it to the grid.
' UpdateContext sets the buttons from the number of visible rows and from IsOpen, which looks for
' an mdiReader window already showing the selected reader. Open and New pass the next form through
' GGlobal.FormToShow and ShowAction, then close this form. Delete removes the reader, reloads the
' grid and saves the device data.
Imports System.Windows.Forms
Imports C1.Win.C1TrueDBGrid
Imports GDevice.GDeclaration
Imports GUI

Friend Class frmReaderList

	Const MyDomain As EUIDeviceDomain = EUIDeviceDomain.EUIDDReaderList
	''' <summary>
	''' LoadMessage subtracts one from these values to get the zero-based grid column, so
	''' ETDBGNumber (1) labels column 0.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		ETDBGNumber = 1
		ETDBGType = 2
		ETDBGLabel = 3
		ETDBGLocal = 4
		ETDBGUndefine = 5
	End Enum

	''' <summary>
	''' These indices address both the GXArray and the bound grid columns, so the two must stay in
	''' the same order.
	''' </summary>
	Const ColInt As Short = 0
	Const ColType As Short = 1
	Const ColLab As Short = 2
	Const ColLocal As Short = 3

	''' <summary>
	''' Set only while Load_Array runs after a delete, so that the reload moves the grid back to the
	''' first row.
	''' </summary>
	Dim Suppr As Boolean

	Dim X As GXArray
	Dim Title As String
	Dim bComponentsLoaded As Boolean

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
	End Sub

	''' <summary>
	''' Read-only users keep the button states set once in frmReaderList_Load. Delete stays disabled
	''' while the selected reader has an open mdiReader window.
	''' </summary>
	Private Sub UpdateContext()
		If GGlobal.ReadOnlyUser Then Exit Sub
		If TDBGrid.VisibleRows > 0 Then
			cmdOpen.Enabled = True
			If IsOpen Is Nothing Then
				cmdDelete.Enabled = True
			Else
				cmdDelete.Enabled = False
			End If
		Else
			cmdDelete.Enabled = False
			cmdOpen.Enabled = False
		End If
	End Sub

	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		Dim R As GReader
		If GMessageBox.Display(ETypeMessageBox.ConfirmDelete) = MsgBoxResult.Yes Then
			' The reader code comes from the current row's first column. CShort throws on text
			' that is not numeric.
			R = GReader.GetReader(CShort(TDBGrid.Columns(ColInt).Text))
            If R Is Nothing Then Exit Sub
            R.Delete()
            Suppr = True
            ' Suppr brackets the reload so that only this reload resets the bookmark.
            Load_Array()
            Suppr = False

            ' Stock modif
            UpgradeSupport.GDeviceGDevGlobal_definst.GDev.Save()
        End If
        UpdateContext()
    End Sub

	Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        GGlobal.FormToShow = New frmNewReader
        GGlobal.ShowAction = GGlobal.EShowAction.EShowNew

        Me.Close()
    End Sub

	Private Sub frmReaderList_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' Errors in the refresh or focus steps are skipped, so the cursor is still restored.
		On Error Resume Next

		Cursor = System.Windows.Forms.Cursors.WaitCursor

        TDBGrid.Refresh()
        Call UpdateContext()
        cmdOpen.Focus()
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

	Private Sub frmReaderList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        bComponentsLoaded = True
        Suppr = False

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Display allow font style
        GTDBGrid.SetFlatStyle(TDBGrid)

        ' Load message  
        LoadMessage()

        ' Add Colun to array
        X = New GXArray
        ' Four columns, one for each Col constant.
        X.AddColumn(GetType(System.Object), 4)

        ' Load array
        Load_Array()

        ' Read only user ?
        If GGlobal.ReadOnlyUser Then
            cmdDelete.Enabled = False
            cmdNew.Enabled = False
            ' Opening stays available to read-only users whenever the grid shows at least one row.
            cmdOpen.Enabled = (TDBGrid.VisibleRows > 0)
        End If

        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

	Private Sub LoadMessage()
		Me.Text = GGlobal.MMessage.FindMessage(EUIMessageDomain.EUIMDReaderList, EUIMD_ReaderList.EUIMDReaderList_Title)
		Me.cmdOpen.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.EGUIDGMBTCopy)
		Me.cmdNew.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.EGUIDGMBTNew)
		Me.cmdDelete.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.EGUIDGMBTDelete)
		Me.cmdPrint.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.EGUIDGMBTPrint)
		Me.cmdClose.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.EGUIDGMBTClose)

		' Captions are set by position, so the ELabel offsets must match the column order.
		TDBGrid.Columns.Item(ELabel.ETDBGNumber - 1).Caption = GGlobal.MMessage.FindMessage(EUIMessageDomain.EUIMDReaderList, EUIMD_ReaderList.EUIMDReaderList_TDBGNumber)
		TDBGrid.Columns.Item(ELabel.ETDBGType - 1).Caption = GGlobal.MMessage.FindMessage(EUIMessageDomain.EUIMDReaderList, EUIMD_ReaderList.EUIMDReaderList_TDBGType)
		TDBGrid.Columns.Item(ELabel.ETDBGLabel - 1).Caption = GGlobal.MMessage.FindMessage(EUIMessageDomain.EUIMDReaderList, EUIMD_ReaderList.EUIMDReaderList_TDBGLabel)
		TDBGrid.Columns.Item(ELabel.ETDBGLocal - 1).Caption = GGlobal.MMessage.FindMessage(EUIMessageDomain.EUIMDReaderList, EUIMD_ReaderList.EUIMDReaderList_TDBGLocal)

	End Sub

	Private Sub TDBGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick
		cmdOpen.PerformClick()
	End Sub

	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
		Dim r As GReader
		r = GReader.GetReader(CShort(TDBGrid.Columns(ColInt).Text))
		If r Is Nothing Then Exit Sub

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim MDI As mdiReader
        ' If the reader is already open, its window is handed back for focus instead of opening a
        ' second one.
        MDI = IsOpen()
        If Not MDI Is Nothing Then
            GGlobal.FormToShow = MDI

            GGlobal.ShowAction = GGlobal.EShowAction.EFocusMdi
        Else
            mdiReader.ShowOpen((r))
        End If
        Me.Close()
    End Sub

	''' <summary>
	''' Compares each mdiReader's Code string with the grid text and returns the first match, or
	''' Nothing.
	''' </summary>
	Private Function IsOpen() As mdiReader
		Dim MDI As Object
		Dim Code As String
		Code = TDBGrid.Columns(ColInt).Text
        For Each MDI In GGlobal.MDIMainWindow.MDIs
            If MDI.GetType Is GetType(mdiReader) Then
                If CType(MDI, mdiReader).Code = Code Then
                    IsOpen = CType(MDI, mdiReader)
                    Exit Function
                End If
            End If
        Next MDI
		IsOpen = Nothing
	End Function

	Private Sub Load_Array()
		Dim R As GReader
		Dim Local As String

		' Resetting the row count makes a reload replace the previous rows instead of appending to
		' them.
		X.NumberOfRows = 0
        For Each R In GReader.GetAllReaders
            ' Printer-type readers never appear in the list.
            If R.ReaderType.Code <> EReaderType.ERTPrinter Then
                ' The new row index is the old count. With 3 rows, i is 3 and the count becomes 4.
                Dim i As Integer = X.NumberOfRows
                X.NumberOfRows += 1

                X.Value(i, ColInt) = R.ReaderCode
                X.Value(i, ColType) = R.ReaderType.Label
                X.Value(i, ColLab) = R.ReaderName

                Local = ""
                Select Case R.ReaderType.Code
                    Case EReaderType.ERTWedge
                        ' Only wedge readers show a location, taken from ParamTC42. Other types
                        ' get an empty string.
                        Local = CStr(R.ParamTC42)
                    Case EReaderType.ERTPrinter
                        Local = R.Printer.PrinterName
                End Select
                X.Value(i, ColLocal) = Local
            End If
        Next R

        ' Binding happens after the array is complete, so the grid sees the full row set.
        X.BindToGrid(TDBGrid)

        ' The deleted row is gone, so the grid selection goes back to row 0.
        If Suppr Then TDBGrid.Bookmark = 0
        TDBGrid.Refresh()
    End Sub
End Class
