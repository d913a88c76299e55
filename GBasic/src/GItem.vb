''' <summary>
''' An entry of a list: a code, the company (Suffix) it belongs to and its label.
''' </summary>
Public Class GItem
    Public Code As String = ""
    Public Suffix As String = ""
    Public Label As String = ""
    Public Tag As Object

    Public Sub New()
    End Sub

    Public Sub New(ByVal Code As String, ByVal Suffix As String, ByVal Label As String)
        Me.Code = Code
        Me.Suffix = Suffix
        Me.Label = Label
    End Sub

    ''' <summary>
    ''' The label without the leading code that the list builders put before it.
    ''' </summary>
    Public Function GetLabelWithoutCode() As String
        If Label.StartsWith(Code & " ") Then Return Label.Substring(Code.Length + 1)
        Return Label
    End Function

    Public Overrides Function ToString() As String
        Return Label
    End Function
End Class

''' <summary>
''' A list of GItem; Sorted keeps it in label order as items are added, and without
''' AllowDuplicates an item whose code and suffix are already listed is not added again.
''' </summary>
Public Class GItemList
    Inherits List(Of GItem)

    Private ReadOnly mSorted As Boolean
    Private ReadOnly mAllowDuplicates As Boolean = True

    Public Sub New()
    End Sub

    Public Sub New(ByVal Sorted As Boolean, ByVal AllowDuplicates As Boolean)
        mSorted = Sorted
        mAllowDuplicates = AllowDuplicates
    End Sub

    Public Shadows Sub Add(ByVal Item As GItem)
        If Not mAllowDuplicates AndAlso SearchItem(Item.Code, Item.Suffix) >= 0 Then Exit Sub
        If Not mSorted Then
            MyBase.Add(Item)
            Exit Sub
        End If
        Dim i As Integer = 0
        While i < Count AndAlso String.Compare(Me(i).Label, Item.Label, StringComparison.CurrentCultureIgnoreCase) <= 0
            i += 1
        End While
        Insert(i, Item)
    End Sub

    ''' <summary>
    ''' The index of the item with this code and suffix, or -1.
    ''' </summary>
    Public Function SearchItem(ByVal Code As String, ByVal Suffix As String) As Integer
        Return FindIndex(Function(I) I.Code = Code AndAlso I.Suffix = Suffix)
    End Function

    ''' <summary>
    ''' The items whose code starts with Code (case ignored).
    ''' </summary>
    Public Function GetItemsWithCodeLike(ByVal Code As String) As GItemList
        Dim Result As New GItemList(mSorted, mAllowDuplicates)
        Result.AddRange(FindAll(Function(I) I.Code.StartsWith(Code, StringComparison.CurrentCultureIgnoreCase)))
        Return Result
    End Function
End Class

''' <summary>
''' An object kept in a Collection under a key.
''' </summary>
Public Class GColItem
    Public Info As Object
    Public Key As String = ""

    Public Sub Init(ByVal Info As Object, ByVal Key As String)
        Me.Info = Info
        Me.Key = Key
    End Sub
End Class

''' <summary>
''' The key of an object of a company.
''' </summary>
Public Class GCodeAndCompany
    Public Code As String = ""
    Public CompanyCode As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal Code As String, ByVal CompanyCode As String)
        Me.Code = Code
        Me.CompanyCode = CompanyCode
    End Sub
End Class
