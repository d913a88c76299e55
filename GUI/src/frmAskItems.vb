''' <summary>
''' What GGUI.AskItems asks for: the items to choose from (List, shown by their text, sorted when
''' SortList) and those chosen at first (DefaultSelectedItems, else the first item when
''' SelectFirstItem); an empty line to choose none (AllowEmptyLine) and a box filtering the list by
''' a text (ShowFilter).
''' </summary>
Public Class AskItemsParams
    Public List As IEnumerable
    Public DefaultSelectedItems As IEnumerable
    Public SelectFirstItem As Boolean
    Public SelectionMode As SelectionMode = SelectionMode.One
    Public SortList As Boolean
    Public AllowEmptyLine As Boolean
    Public ShowFilter As Boolean
    Public FormTitle As String = ""
    Public Icon As Icon
End Class

''' <summary>
''' The dialog of GGUI.AskItems.
''' </summary>
Friend Class frmAskItems
    Inherits Form

    Private Shared ReadOnly EmptyLine As New GItem
    Private ReadOnly mItems As New List(Of Object)
    Friend ReadOnly lstItems As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Private ReadOnly txtFilter As New TextBox With {.Dock = DockStyle.Top}

    Public Sub New(ByVal Params As AskItemsParams)
        Text = Params.FormTitle
        If Params.Icon IsNot Nothing Then Icon = Params.Icon
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 360)
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        For Each Item As Object In Params.List
            mItems.Add(Item)
        Next
        If Params.SortList Then mItems.Sort(Function(A, B) String.Compare(A.ToString, B.ToString, StringComparison.CurrentCultureIgnoreCase))
        If Params.AllowEmptyLine Then mItems.Insert(0, EmptyLine)
        lstItems.SelectionMode = Params.SelectionMode
        Dim Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
        Dim cmdCancel As New Button With {.Text = GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Cancel), .DialogResult = DialogResult.Cancel}
        Dim cmdOK As New Button With {.Text = GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Ok), .DialogResult = DialogResult.OK}
        Buttons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        Controls.AddRange(New Control() {lstItems, txtFilter, Buttons})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        txtFilter.Visible = Params.ShowFilter
        AddHandler txtFilter.TextChanged, Sub() FillList()
        FillList()
        If Params.DefaultSelectedItems IsNot Nothing Then
            For Each Item As Object In Params.DefaultSelectedItems
                Dim i As Integer = lstItems.Items.IndexOf(Item)
                If i >= 0 Then lstItems.SetSelected(i, True)
            Next
        End If
        If lstItems.SelectedIndex < 0 AndAlso Params.SelectFirstItem AndAlso lstItems.Items.Count > 0 Then lstItems.SetSelected(0, True)
    End Sub

    ''' <summary>
    ''' Shows the items whose text holds the filter's text (case ignored).
    ''' </summary>
    Private Sub FillList()
        lstItems.BeginUpdate()
        lstItems.Items.Clear()
        For Each Item As Object In mItems
            If Item.ToString.IndexOf(txtFilter.Text, StringComparison.CurrentCultureIgnoreCase) >= 0 Then lstItems.Items.Add(Item)
        Next
        lstItems.EndUpdate()
    End Sub

    ''' <summary>
    ''' The items chosen, without the empty line.
    ''' </summary>
    Friend ReadOnly Property SelectedItems As Object()
        Get
            Dim Result As New List(Of Object)
            For Each Item As Object In lstItems.SelectedItems
                If Item IsNot EmptyLine Then Result.Add(Item)
            Next
            Return Result.ToArray()
        End Get
    End Property
End Class
