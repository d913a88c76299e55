' Stands in for the Crystal Reports engine's report document (CrystalDecisions.CrystalReports.Engine):
' it keeps the print request that the viewer previews, without reading the report file.

Namespace CrystalReports.Engine

    Public Enum SortDirection
        AscendingOrder
        DescendingOrder
    End Enum

    Public Class SortField
        Public ReadOnly Field As String
        Public ReadOnly Direction As SortDirection

        Public Sub New(ByVal Field As String, ByVal Direction As SortDirection)
            Me.Field = Field
            Me.Direction = Direction
        End Sub
    End Class

    ''' <summary>
    ''' A report (or subreport) to run: its file, title, record selection formula, formula
    ''' texts, parameter values, sort fields, database logon and subreports.
    ''' </summary>
    Public Class ReportDocument
        Public FileName As String = ""
        Public ReportTitle As String = ""
        Public RecordSelectionFormula As String = ""
        Public ReadOnly FormulaFields As New Dictionary(Of String, String)
        Public ReadOnly ParameterValues As New Dictionary(Of String, Object)
        Public ReadOnly SortFields As New List(Of SortField)
        Public ReadOnly Subreports As New Dictionary(Of String, ReportDocument)
        Public LogOnServer As String = ""
        Public LogOnUser As String = ""

        Public Sub Load(ByVal FileName As String)
            Me.FileName = FileName
        End Sub

        ''' <summary>
        ''' The subreport Name of this report, made on first use.
        ''' </summary>
        Public Function OpenSubreport(ByVal Name As String) As ReportDocument
            If Not Subreports.ContainsKey(Name) Then Subreports(Name) = New ReportDocument With {.FileName = Name}
            Return Subreports(Name)
        End Function

        Public Sub SetParameterValue(ByVal Name As String, ByVal Value As Object)
            ParameterValues(Name) = Value
        End Sub

        ''' <summary>
        ''' The password only opens the database; it is not kept.
        ''' </summary>
        Public Sub SetDatabaseLogon(ByVal User As String, ByVal Password As String, ByVal Server As String)
            LogOnUser = User
            LogOnServer = Server
        End Sub
    End Class

End Namespace
