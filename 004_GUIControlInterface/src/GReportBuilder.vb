Imports System.Text
Imports System.Reflection

Public Class GReportBuilder

    Private _reportFields() As GReportField

    Public Sub New(ByVal ParamArray reportFields() As GReportField)
        _reportFields = reportFields
    End Sub

    Public Function Build(ByVal items() As Object) As String

        Dim StringBuilder As New StringBuilder

        For Each field As GReportField In _reportFields

            Pad(StringBuilder, field.Caption, field.Size, field.Alignment)
            ' Two spaces follow every cell, including the last one in a row.
            StringBuilder.Append("  ")

        Next
        StringBuilder.AppendLine()

        For Each item In items

            For Each field As GReportField In _reportFields

                Dim value As Object = Nothing

                Dim type As Type = item.GetType()

                ' For field
                Dim fiField = type.GetField(field.FieldName)
                If Not fiField Is Nothing Then
                    value = fiField.GetValue(item)
                Else
                    ' For Property
                    Dim piField = type.GetProperty(field.FieldName)
                    If Not piField Is Nothing Then value = piField.GetValue(item, Nothing)
                End If

                If value Is Nothing Then value = String.Empty

                Pad(StringBuilder, value.ToString(), field.Size, field.Alignment)
                StringBuilder.Append("  ")

            Next
            StringBuilder.AppendLine()

        Next


        Return StringBuilder.ToString()

    End Function


    Private Shared Sub Pad(ByVal sb As StringBuilder,
                    ByVal s As String,
                    ByVal size As Integer,
                    ByVal alignment As StringAlignment)

        ' Text is cut to the width so every cell is exactly size characters wide. A negative size
        ' makes Substring throw.
        If (s.Length > size) Then s = s.Substring(0, size)

        Dim LeftCharacterCount As Integer = Nothing
        Dim RightCharacterCount As Integer = Nothing

        Select Case (alignment)
            Case StringAlignment.Center
                LeftCharacterCount = (size - s.Length) \ 2
                RightCharacterCount = size - s.Length - LeftCharacterCount
            Case StringAlignment.Far
                RightCharacterCount = size - s.Length
                LeftCharacterCount = 0
            Case Else
                RightCharacterCount = 0
                LeftCharacterCount = size - s.Length

        End Select

        ' Padding counted as "Right" is written before the text and "Left" after it. Far therefore
        ' right-aligns, Center puts any odd extra space first, and Near or other values
        ' left-align.
        If RightCharacterCount > 0 Then
            sb.Append(New String(" "c, RightCharacterCount))

        End If

        sb.Append(s)

        If LeftCharacterCount > 0 Then
            sb.Append(New String(" "c, LeftCharacterCount))
        End If

    End Sub

End Class
