' Stands in for the Crystal Reports viewer control (CrystalDecisions.Windows.Forms): it shows the
' request of its report as plain text instead of the printed report.

Imports CrystalDecisions.CrystalReports.Engine

Namespace Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly txtRequest As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
                                                           .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Private mReportSource As Object

        Public Sub New()
            Controls.Add(txtRequest)
        End Sub

        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                Dim Lines As New List(Of String)
                ' In this stub, a value other than a ReportDocument, such as a report file path,
                ' leaves the text empty, while the Crystal Reports viewer loads and shows the
                ' report found at that path.
                If TypeOf value Is ReportDocument Then Describe(CType(value, ReportDocument), "", Lines)
                txtRequest.Lines = Lines.ToArray()
            End Set
        End Property

        Private Shared Sub Describe(ByVal Report As ReportDocument, ByVal Indent As String, ByVal Lines As List(Of String))
            Lines.Add(Indent & "Report: " & Report.FileName)
            If Report.ReportTitle <> "" Then Lines.Add(Indent & "Title: " & Report.ReportTitle)
            If Report.LogOnServer <> "" Then Lines.Add(Indent & "Database: " & Report.LogOnServer & If(Report.LogOnUser = "", "", " (" & Report.LogOnUser & ")"))
            If Report.RecordSelectionFormula <> "" Then Lines.Add(Indent & "Records: " & Report.RecordSelectionFormula)
            For Each S As SortField In Report.SortFields
                Lines.Add(Indent & "Sort: " & S.Field & If(S.Direction = SortDirection.DescendingOrder, " descending", " ascending"))
            Next
            For Each P As KeyValuePair(Of String, Object) In Report.ParameterValues
                Lines.Add(Indent & "Parameter " & P.Key & " = " & Convert.ToString(P.Value))
            Next
            For Each F As KeyValuePair(Of String, String) In Report.FormulaFields
                Lines.Add(Indent & "Formula " & F.Key & " = " & F.Value)
            Next
            For Each R As ReportDocument In Report.Subreports.Values
                Lines.Add("")
                Lines.Add(Indent & "Subreport")
                Describe(R, Indent & "  ", Lines)
            Next
        End Sub
    End Class

End Namespace
