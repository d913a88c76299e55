''' <summary>
''' Holds validity links keyed by GetKey; AddIfNotExist swallows Add's exception, so the first link
''' per key stays.
''' </summary>
Public Class GCollectionGGenValidityLink
    Inherits Dictionary(Of String, GGenValidityLink)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub AddIfNotExist(ByVal Item As GGenValidityLink)
        Try
            MyBase.Add(Item.GetKey, Item)
        Catch ex As Exception
        End Try
    End Sub

End Class
