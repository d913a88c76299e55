' Lists the company's operating-centre cash desks in a grid, pairing each one with its SD70 cash
' desk by workstation id, with its G7 cash desk label and with a key status. RefreshList rebuilds
' the row list and two pools of still-free cash desks, which the edit form receives when the user
' opens or creates an entry. The grid's cell text comes from the FormatText handler, which reads
' the row objects by index. UpdateContext must run after each change of data or selection so that
' the buttons match the mode and the selection.
Imports GUI.MainWindow
Imports GUI.GDeclaration
Imports GUI.GGlobalMessage
Imports GBasic
Imports GData
Imports GPLApplication
Imports GSDControl
Imports System.Text
Imports C1.Win.C1TrueDBGrid
Imports Torvozo.Internationalization
Imports GUI

Public Class frmOccCashDeskList
    ''' <summary>
    ''' One grid row: the operating-centre cash desk, its matched SD70 desk (Nothing when no desk
    ''' has the same workstation id) and display texts filled in by RefreshList.
    ''' </summary>
    Private Class CDMap

        Public OccCashDesk As GSDControl.GOccCashDesk
        Public SD70CashDesk As GSDControl.GSD70CashDesk
        Public G7Label As String
        Public SDLabel As String
        Public Status As String

        Public ReadOnly Property G7CashDeskCode As String
            Get
                Return OccCashDesk.G7CashDeskCode
            End Get
        End Property

        Public ReadOnly Property WorkstationId As Integer
            Get
                Return OccCashDesk.WorkstationId
            End Get
        End Property

    End Class
#Region "Messages"
    ''' <summary>
    ''' Values are grid column indexes and also index the widths array in cmdPrint_Click.
    ''' </summary>
    Private Enum Col
        G7Code = 0
        G7Label = 1
        WSID = 2
        SDLabel = 3
        Status = 4
    End Enum
    ''' <summary>
    ''' Column headings start at 10 and follow Col in the same order, so ELabel.ColG7Code + Col
    ''' gives the heading of any column; cmdPrint_Click depends on this.
    ''' </summary>
    Private Enum ELabel
        Title
        msgMissingPublicKey
        msgMissingPrivateKey
        msgNotFound
        msgDuplicate
        msgWrongPool
        ColG7Code = 10
        ColG7Label = 11
        ColWSID = 12
        ColSDLabel = 13
        ColStatus = 14
    End Enum
    ''' <summary>
    ''' Looks up the localized text whose number is the ELabel value, in the fixed message group
    ''' used by this form.
    ''' </summary>
    Private Shared Function FindMsg(ByVal num As ELabel) As String
        Return MMessage.FindMessage(50, num)
    End Function
#End Region
#Region "Variables membres"
    Private _cashdeskList As List(Of CDMap)
    Private _freeSDCashDesks As List(Of SDCashDeskItem)
    Private _freeG7CashDesk As GItemList
    Private AllowUpd As Boolean
#End Region

#Region "Form"

    Private Sub frmOccCashDeskList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Updates (new, delete, open) are allowed only in connect mode; UpdateContext reads this
        ' flag.
        AllowUpd = UI.CurrentMode = GUI.GDeclaration.EUIControlMode.EUICMConnect
        Cursor = Cursors.WaitCursor
        ' InitGrid also loads the data, so UpdateContext below already sees the bound rows.
        InitGrid()
        LoadMessage()
        UpdateContext()
        Cursor = Cursors.Default
    End Sub
#End Region
#Region "Initialisation"
    Private Sub AddColumn(ByVal colId As Col, ByVal label As ELabel, ByVal width As Integer, ByVal align As C1.Win.C1TrueDBGrid.AlignHorzEnum)
        ' The column is named after the Col member, and that name is used just below to fetch its
        ' display column.
        Dim column As New C1.Win.C1TrueDBGrid.C1DataColumn(FindMsg(label), colId.ToString, GetType(String))
        ' This format makes the grid raise FormatText for the column, and tdbgList_FormatText
        ' supplies the cell text.
        column.NumberFormat = "FormatText Event"
        Me.tdbgList.Columns.Add(column)

        Dim disp As C1.Win.C1TrueDBGrid.C1DisplayColumn = tdbgList.Splits(0).DisplayColumns(colId.ToString)
        disp.Visible = True
        disp.Width = width
        disp.Style.HorizontalAlignment = align
        disp.HeadingStyle.WrapText = True
        disp.HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
    End Sub
    Private Sub InitGrid()
        SetStandardStyle(Me.tdbgList, False)
        With Me.tdbgList
            .AllowColMove = False
            .AllowColSelect = False
            .AllowFilter = False
            .AllowUpdate = False
            .AllowSort = False
            .MultiSelect = MultiSelectEnum.Simple
            .MarqueeStyle = MarqueeEnum.HighlightRow
            ' A taller caption row leaves room for the wrapped headings set in AddColumn.
            .Splits(0).ColumnCaptionHeight = 5 * 8
            ' Widths are in pixels, for example 10 * 6 = 60 for the code column; right-aligned
            ' (Far) columns are also right-padded when printed.
            AddColumn(Col.G7Code, ELabel.ColG7Code, 10 * 6, AlignHorzEnum.Far)
            AddColumn(Col.G7Label, ELabel.ColG7Label, 25 * 6, AlignHorzEnum.Near)
            AddColumn(Col.WSID, ELabel.ColWSID, 70, AlignHorzEnum.Far)
            AddColumn(Col.SDLabel, ELabel.ColSDLabel, 250, AlignHorzEnum.Near)
            AddColumn(Col.Status, ELabel.ColStatus, 25 * 8, AlignHorzEnum.Near)
        End With
        RefreshList()
    End Sub
#End Region
#Region "Affichage"
    Private Sub RefreshList()
        _cashdeskList = New List(Of CDMap)
        _freeSDCashDesks = New List(Of SDCashDeskItem)
        ' Starts from every G7 cash desk of the company; the loop over occCashDesks below removes
        ' those already in use, leaving the free ones for cmdNew.
        _freeG7CashDesk = GCashDesk.MakeItemList(UI.Company)
        Dim occCashDesks() As GOccCashDesk = GOccCashDesk.GetAll(UI.Company.Code.Value)
        ' Workstation id to SD70 cash desk, keeping the first desk seen for each id.
        Dim map = New Dictionary(Of Integer, GSD70CashDesk)()
        For Each sdCashDesk In GSD70CashDesk.GetAllGSD70CashDesks(GGSDC.CommonConfig.RegionId, False)
            Dim prevCashDesk As GSD70CashDesk = Nothing
            If sdCashDesk.SDDomain <> UI.OwnPool Then
                ' Desks from another pool keep their entry but show the wrong-pool text in place
                ' of their label.
                sdCashDesk.Label = FindMsg(ELabel.msgWrongPool)
            End If
            If map.TryGetValue(sdCashDesk.WorkstationId, prevCashDesk) Then
                ' When a second desk has the same workstation id, the desk kept in the map is
                ' relabelled as a duplicate and names the other desk's domain/number, so the row
                ' shows the conflict.
                prevCashDesk.Label = String.Format("{0} ({1}/{2})", FindMsg(ELabel.msgDuplicate), sdCashDesk.SDDomain, sdCashDesk.CashDeskNumber)
            Else
                map.Add(sdCashDesk.WorkstationId, sdCashDesk)
            End If
            Dim found As Boolean = False
            For Each o In occCashDesks
                If o.WorkstationId = sdCashDesk.WorkstationId Then
                    found = True
                    Exit For
                End If
            Next
            ' An SD desk is free only when no operating-centre cash desk uses its workstation id
            ' and it belongs to the user's own pool.
            If Not found And sdCashDesk.SDDomain = UI.OwnPool Then
                _freeSDCashDesks.Add(New SDCashDeskItem(sdCashDesk))
            End If
        Next
        For Each occCD In occCashDesks
            ' The search matches on both cash desk code and company code; a negative index means
            ' the desk is not in the free list.
            Dim index As Integer = _freeG7CashDesk.SearchItem(occCD.G7CashDeskCode, occCD.G7CompanyCode)
            If index >= 0 Then
                _freeG7CashDesk.RemoveAt(index)
            End If
            Dim item As CDMap = New CDMap()
            With item
                .OccCashDesk = occCD
                Dim curSdCashDesk As GSD70CashDesk = Nothing
                If map.TryGetValue(occCD.WorkstationId, curSdCashDesk) Then
                    .SD70CashDesk = curSdCashDesk
                    ' For example, label "Till" in domain 3 with number 12 shows as "Till (3/12)".
                    .SDLabel = String.Format("{0} ({1}/{2})", curSdCashDesk.Label, curSdCashDesk.SDDomain, curSdCashDesk.CashDeskNumber)
                Else
                    .SDLabel = FindMsg(ELabel.msgNotFound)
                End If
                Dim g7CashDesk As GCashDesk = GDataProxy.GetCashDesk(New GCodeAndCompany(occCD.G7CashDeskCode, UI.Company.Code.Value))
                If g7CashDesk IsNot Nothing Then
                    item.G7Label = g7CashDesk.Label.Value
                Else
                    item.G7Label = FindMsg(ELabel.msgNotFound)
                End If
                Dim currentStatus As String = String.Empty
                ' The status joins the missing-key texts with a space, public key first; when both
                ' keys are present it shows the global OK text.
                If String.IsNullOrEmpty(GSDControl.GOccKey.GetKeyValue(GGSDC.CommonConfig.RegionId, occCD.WorkstationId, GSDControl.OccKeyType.OperatingCentrePublicKey)) Then
                    currentStatus = FindMsg(ELabel.msgMissingPublicKey)
                End If
                If String.IsNullOrEmpty(GSDControl.GOccKey.GetKeyValue(GGSDC.CommonConfig.RegionId, occCD.WorkstationId, GSDControl.OccKeyType.OperatingCentrePrivateKey)) Then
                    If Not String.IsNullOrEmpty(currentStatus) Then
                        currentStatus += " "
                    End If
                    currentStatus += FindMsg(ELabel.msgMissingPrivateKey)
                End If
                If String.IsNullOrEmpty(currentStatus) Then
                    currentStatus = GU.Translator.GetCleanMessage(GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.ggmOK))
                End If
                .Status = currentStatus
            End With
            _cashdeskList.Add(item)
        Next
        ' Rows are bound as a list of CDMap; the grid row index equals the list index, which
        ' GetAllSelectedItems and GetSelectedItem rely on.
        tdbgList.SetDataBinding(_cashdeskList, "", True)
    End Sub
    Private Sub LoadMessage()
        Text = FindMsg(ELabel.Title)
        cmdNew.Text = GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.ggmNew)
        cmdDelete.Text = GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.ggmDeleteRecord)
        cmdPrint.Text = GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.ggmPrint)
        cmdClose.Text = GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.ggmCloseSave)
    End Sub
    Private Sub UpdateContext()
        cmdPrint.Enabled = (tdbgList.VisibleRows > 0)
        cmdNew.Enabled = AllowUpd
        ' Delete works on the whole selection, which includes the current row even when it is not
        ' highlighted.
        cmdDelete.Enabled = AllowUpd And GetAllSelectedItems.Length > 0
        ' Open needs a current row and at most one selected item, since only one edit form is
        ' opened.
        cmdOpen.Enabled = AllowUpd And tdbgList.Bookmark >= 0 And GetAllSelectedItems.Length <= 1
    End Sub
    Private Function GetAllSelectedItems() As CDMap()
        Dim list As List(Of CDMap) = New List(Of CDMap)()
        ' SelectedRows holds row indexes into _cashdeskList.
        For Each r As Integer In Me.tdbgList.SelectedRows
            list.Add(_cashdeskList(r))
        Next
        ' The current row is added when it is not already selected, so a plain click with no
        ' multi-selection still counts as one item.
        If tdbgList.Bookmark >= 0 AndAlso Me.tdbgList.SelectedRows.IndexOf(Me.tdbgList.Bookmark) < 0 Then
            list.Add(_cashdeskList(tdbgList.Bookmark))
        End If
        Return list.ToArray
    End Function
    Private Function GetSelectedItem() As CDMap
        If tdbgList.Bookmark >= 0 Then
            Return _cashdeskList.Item(tdbgList.Bookmark)
        Else
            Return Nothing
        End If
    End Function
    Private Sub tdbgList_FormatText(sender As Object, e As FormatTextEventArgs) Handles tdbgList.FormatText
        Dim g As C1.Win.C1TrueDBGrid.C1TrueDBGrid = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        ' Negative row indexes are skipped; only data rows are formatted from the list.
        If e.Row >= 0 Then
            Dim row As CDMap = CType(g.DataSource, List(Of CDMap)).Item(e.Row)
            Select Case e.ColIndex
                Case Col.G7Code
                    e.Value = row.G7CashDeskCode
                Case Col.G7Label
                    e.Value = row.G7Label
                Case Col.WSID
                    e.Value = row.WorkstationId.ToString
                Case Col.SDLabel
                    e.Value = row.SDLabel
                Case Col.Status
                    e.Value = row.Status
            End Select
        End If
    End Sub
#End Region
#Region "Evénements"
    Private Sub cmdOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        Dim row As CDMap = GetSelectedItem()
        If row Is Nothing Then
            Exit Sub
        End If
        ' A copy of the free list, so adding this row's own SD desk does not change
        ' _freeSDCashDesks; the edit form can then keep or reassign the current desk.
        Dim freeSDCashDeskItems = New List(Of SDCashDeskItem)(_freeSDCashDesks)
        If row.SD70CashDesk IsNot Nothing Then
            freeSDCashDeskItems.Add(New SDCashDeskItem(row.SD70CashDesk))
        End If
        ' If an edit form for this cash desk is already open, it is restored and focused in place
        ' of a second one.
        Dim existingForm As mdiOccCashDesk = IsOpen(row.G7CashDeskCode)
        If existingForm IsNot Nothing Then
            existingForm.WindowState = FormWindowState.Normal
            existingForm.Focus()
        Else
            Dim newform = New mdiOccCashDesk()
            newform.Create = False
            newform._freeSDCashDesks = freeSDCashDeskItems
            newform.G7CashDeskCode = row.G7CashDeskCode
            newform.G7CashDeskLabel = row.G7CashDeskCode + " - " + row.G7Label
            newform.WorkstationId = row.WorkstationId
            newform.Show()
        End If
        ' The list closes after opening either way.
        Close()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim newform = New mdiOccCashDesk()
        ' A new entry receives both free pools: G7 desks not yet in use and own-pool SD desks not
        ' yet linked.
        newform.Create = True
        newform._freeG7CashDesks = _freeG7CashDesk
        newform._freeSDCashDesks = _freeSDCashDesks
        newform.Show()
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim items() As CDMap = GetAllSelectedItems()
        If GUI.GMessageBox.Display(ETypeMessageBox.ETMBConfirmForm) <> MsgBoxResult.Yes Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        For Each row In items
            ' Rows whose edit form is open are skipped without a message.
            If IsOpen(row.G7CashDeskCode) IsNot Nothing Then Continue For
            ' The first failed delete stops the loop and shows the error; rows deleted before it
            ' stay deleted, and the list is not refreshed on that path.
            If Not row.OccCashDesk.Delete(True) Then
                Me.Cursor = Cursors.Default
                GUI.GErrorMessage.Display(GGSDC.Error, False, "", "", Nothing)
                Exit Sub
            End If
        Next
        ' Reloading rebuilds the rows and both free pools, so deleted desks become free again.
        RefreshList()
        UpdateContext()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim sb As New StringBuilder
        ' Fixed character widths per column, indexed by Col.
        Dim widths() As Integer = {10, 20, 15, 50, 50}
        For colIndex As Col = Col.G7Code To Col.Status
            Dim width As Integer = widths(colIndex)
            ' Example: colIndex Col.SDLabel (3) gives ELabel 13, ColSDLabel.
            Dim title As String = FindMsg(ELabel.ColG7Code + colIndex)
            Select Case Me.tdbgList.Splits(0).DisplayColumns(colIndex).Style.HorizontalAlignment
                Case AlignHorzEnum.Far
                    ' Right-aligned grid columns are padded on the left, so with width 10 the text
                    ' "12" becomes eight spaces then "12".
                    sb.Append(title.PadLeft(width))
                Case Else
                    sb.Append(title.PadRight(width))
            End Select
            sb.Append(" ")
        Next
        sb.AppendLine()

        For row As Integer = 0 To Me.tdbgList.RowCount - 1
            For colIndex As Col = Col.G7Code To Col.Status
                Dim width As Integer = widths(colIndex)
                Dim value As String = tdbgList.Columns(colIndex).CellText(row)
                ' Longer cell text is cut to the column width so the columns stay aligned in the
                ' plain-text output.
                If value.Length > width Then value = value.Substring(0, width)
                Select Case Me.tdbgList.Splits(0).DisplayColumns(colIndex).Style.HorizontalAlignment
                    Case AlignHorzEnum.Far
                        sb.Append(value.PadLeft(width))
                    Case Else
                        sb.Append(value.PadRight(width))
                End Select
                sb.Append(" ")
            Next
            sb.AppendLine()
        Next

        GUI.frmDisplayText.Show(FindMsg(ELabel.Title), sb.ToString, New GUI.DisplayTextOptions(True))

    End Sub
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub
    Private Sub tdbgList_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tdbgList.DoubleClick
        ' Double-click follows the same enablement rules as the Open button.
        If cmdOpen.Enabled Then
            cmdOpen.PerformClick()
        End If
    End Sub
    Private Shared Function IsOpen(ByVal g7CashDeskCode As String) As mdiOccCashDesk
        ' Scans the MDI child windows and returns the first cash desk edit form with this code, or
        ' Nothing.
        For Each f As Form In GGlobal.MDIMainWindow.MDIs
            If TypeOf (f) Is mdiOccCashDesk Then
                If CType(f, mdiOccCashDesk).G7CashDeskCode = g7CashDeskCode Then
                    Return CType(f, mdiOccCashDesk)
                End If
            End If
        Next
        Return Nothing
    End Function
    Private Sub tdbgList_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles tdbgList.RowColChange
        UpdateContext()
    End Sub

    Private Sub tdbgList_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles tdbgList.KeyDown
        ' Ctrl+A selects every row; UpdateContext then enables Delete and disables Open when more
        ' than one row exists.
        If e.KeyCode = Keys.A And e.Modifiers = Keys.Control Then
            tdbgList.SelectedRows.Clear()
            For i As Integer = 0 To tdbgList.RowCount - 1
                tdbgList.SelectedRows.Add(i)
            Next
            UpdateContext()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete And e.Modifiers = Keys.None Then
            If cmdDelete.Enabled Then
                cmdDelete_Click(cmdDelete, New EventArgs)
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub frmOccCashDeskList_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Puts the main window status bar back to its enabled state with empty text when the list
        ' closes.
        GGlobal.MDIMainWindow.MyStatusBar.State(GUI.GDeclaration.EStateMessage.ESMEnabled, "")
    End Sub
    Private Sub frmOccCashDeskList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub
#End Region

End Class
