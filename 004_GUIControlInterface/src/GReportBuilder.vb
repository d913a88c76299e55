' Renders an array of objects as a fixed-width text table. Build writes a header row of captions,
' then one row per item, reading each column's value by reflection from a public field of that
' name or, failing that, a public property. Pad truncates or space-fills every cell to the field's
' Size using its Alignment, and a cell is followed by two spaces. Columns follow the order the
' fields were passed to the constructor.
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
            StringBuilder.Append("  ")

        Next
        StringBuilder.AppendLine()

        ' Members are looked up on each item's own runtime type, so items of different types can
        ' share one report. A name that matches neither a field nor a property gives a blank cell.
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

                ' Nothing is replaced so ToString cannot fail, which leaves a cell of spaces only.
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

        ' Text longer than the width is cut, not wrapped: size 5 with "Reporting" gives "Repor"
        ' and no padding.
        If (s.Length > size) Then s = s.Substring(0, size)

        Dim TrailingPadding As Integer = Nothing
        Dim LeadingPadding As Integer = Nothing

        Select Case (alignment)
            Case StringAlignment.Center
                ' For example, size 10 and "abc" give trailing 3 and leading 4.
                TrailingPadding = (size - s.Length) \ 2
                LeadingPadding = size - s.Length - TrailingPadding
            Case StringAlignment.Far
                LeadingPadding = size - s.Length
                TrailingPadding = 0
            Case Else
                LeadingPadding = 0
                TrailingPadding = size - s.Length

        End Select

        ' Leading padding is written before the text and trailing padding after it. Far therefore
        ' right-aligns, Center puts any odd extra space first, and Near or other values
        ' left-align.
        If LeadingPadding > 0 Then
            sb.Append(New String(" "c, LeadingPadding))

        End If

        sb.Append(s)

        If TrailingPadding > 0 Then
            sb.Append(New String(" "c, TrailingPadding))
        End If

    End Sub

End Class
