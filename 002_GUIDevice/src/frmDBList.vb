Option Explicit On
Option Strict On
''' <summary>
''' Modal pick list placed under the current cell of a True DBGrid and as wide as its column.
''' </summary>
Public Class frmDBList

    ''' <summary>
    ''' affiche la liste
    ''' </summary>
    ''' <param name="DBGrid"></param>
    ''' <param name="title"></param>
    ''' <param name="items"></param>
    ''' <param name="showEmptyString"></param>
    ''' <returns></returns>
    ''' <remarks>affiche la liste
    ''' </remarks>
    ''' <history>
    ''' renommé plus grand sens
    ''' </history>
    Public Shared Function ShowList(ByVal DBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal title As String, ByVal items As Object(), ByVal defaultItem As Object, ByVal showEmptyString As Boolean) As Object
        Using li As New frmDBList
        Dim current As Point = GetCurrentCellLocation(DBGrid)
        li.Text = title
        li.StartPosition = FormStartPosition.Manual
        li.SetDesktopLocation(current.X, current.Y)
        ' lstItems is sorted, so items appear sorted whatever their order in items, and the empty
        ' string sorts first.
        If showEmptyString Then
            li.lstItems.Items.Add(String.Empty)
        End If
        li.lstItems.Items.AddRange(items)
        If defaultItem IsNot Nothing Then
            li.lstItems.SelectedItem = defaultItem
        Else
            If li.lstItems.Items.Count > 0 Then
                li.lstItems.SelectedIndex = 0
            End If
        End If
        ' Sized after the items are added so PreferredHeight covers all of them.
        li.ClientSize = New Size(GetCurrentColumnWidth(DBGrid), li.lstItems.PreferredHeight)
        If li.ShowDialog <> DialogResult.OK Then
            Return Nothing
        Else
            Return li.lstItems.SelectedItem
        End If
        End Using
    End Function

    ''' <summary>
    ''' retourner la position de cellul courante dans le screen
    ''' </summary>
    ''' <param name="DBGrid"></param>
    ''' <returns></returns>
    ''' <remarks>retourner la position de cellul courante dans le screen</remarks>
    Private Shared Function GetCurrentCellLocation(ByVal DBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid) As Point
        Dim x, y As Integer
        With DBGrid
            x = 0
            ' x is the record selector width plus every visible column left of the current one in
            ' split 0. For example, selector 17 and columns 100 and 80 give x = 197.
            If .RecordSelectors Then
                x = x + .RecordSelectorWidth
            End If
            For i As Integer = 0 To .Col - 1
                If .Splits(0).DisplayColumns(i).Visible Then
                    x = x + .Splits(0).DisplayColumns(i).Width
                End If
            Next
            ' y is the bottom edge of the current row, so the list opens just below the cell.
            y = .RowTop(.Row) + .RowHeight()
        End With
        Return DBGrid.PointToScreen(New Point(x, y))
    End Function

    ''' <summary>
    ''' retourner la largeur de colonne
    ''' </summary>
    ''' <param name="DBGrid"></param>
    ''' <returns></returns>
    ''' <remarks>retourner la largeur de colonne</remarks>
    Private Shared Function GetCurrentColumnWidth(ByVal DBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid) As Integer
        Dim col As Integer = DBGrid.Col
        ' An extended last column fills the grid, so its width is what remains. For example, grid
        ' 500, selector 20 and other visible columns 100 and 150 leave 230.
        If DBGrid.Splits(0).ExtendRightColumn And col = DBGrid.Splits(0).DisplayColumns.Count - 1 Then
            Dim width As Integer = DBGrid.Width
            If DBGrid.RecordSelectors Then
                width -= DBGrid.RecordSelectorWidth
            End If
            For i As Integer = 0 To DBGrid.Splits(0).DisplayColumns.Count - 2
                If DBGrid.Splits(0).DisplayColumns(i).Visible Then
                    width -= DBGrid.Splits(0).DisplayColumns(i).Width
                End If
            Next
            Return width
        Else
            Return DBGrid.Splits(0).DisplayColumns(col).Width
        End If
    End Function

    ''' <summary>
    ''' annuler la sélection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>annuler la sélection</remarks>
    Private Sub lstItems_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstItems.KeyDown
        ' The form has no CancelButton, so Escape is handled here.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' valider la sélection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>valider la sélection</remarks>
    Private Sub lstItems_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstItems.KeyPress
        ' Enter arrives as character 13; marking it handled keeps the ListBox from processing it
        ' further.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ChooseOk()
        End If
    End Sub

    ''' <summary>
    ''' valider la sélection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>valider la sélection</remarks>
    Private Sub lstItems_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstItems.MouseClick
        ChooseOk()
    End Sub

    ''' <summary>
    ''' fermer le formulaire modal
    ''' </summary>
    ''' <remarks>fermer le formulaire modal</remarks>
    Private Sub ChooseOk()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' sélectionner l'élément sous la souris
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>sélectionner l'élément sous la souris</remarks>
    Private Sub lstItems_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstItems.MouseMove
        ' The selection follows the pointer, so a click picks the item under it. Below the last
        ' item this gives -1, and a click then returns Nothing.
        lstItems.SelectedIndex = lstItems.IndexFromPoint(e.Location)
    End Sub
End Class
