Imports GBasic

''' <summary>
''' The code box and list of GCombo, filled from a GItemList: an item's Code is its code, its
''' Label the list text, its Suffix the company it belongs to.
''' </summary>
Public Class GComboBox
    Inherits GXCombo.GCombo

    Public Sub SetItemList(ByVal List As GItemList)
        Fill(List)
    End Sub

    ''' <summary>
    ''' The selected item, Nothing when none.
    ''' </summary>
    Public Property SelectedItem As GItem
        Get
            Return If(SelectedIndex < 0, Nothing, Items(SelectedIndex))
        End Get
        Set(ByVal value As GItem)
            SelectedIndex = Items.IndexOf(value)
        End Set
    End Property

    Public Function GetSelectedCode() As String
        Return If(SelectedItem Is Nothing, "", SelectedItem.Code)
    End Function

    Public Function GetSelectedSuffix() As String
        Return If(SelectedItem Is Nothing, "", SelectedItem.Suffix)
    End Function

    Public Sub SelectItemByCodeAndSuffix(ByVal Code As String, ByVal Suffix As String)
        SelectedIndex = Items.SearchItem(Code, Suffix)
    End Sub
End Class
