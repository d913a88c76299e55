' Describes one report column: the member name read from each item, the header caption, the cell
' width in characters and the alignment used when padding.
Imports System.Drawing

Public Class GReportField

    Public FieldName As String
    Public Caption As String
    Public Alignment As StringAlignment
    Public Size As Integer

    Public Sub New(ByVal fieldName As String, ByVal size As Integer, ByVal alignment As StringAlignment, ByVal caption As String)
        Me.FieldName = fieldName
        Me.Size = size
        Me.Alignment = alignment
        Me.Caption = caption
    End Sub

End Class
