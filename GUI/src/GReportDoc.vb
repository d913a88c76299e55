Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms

''' <summary>
''' A print request built the way the programs build it: report file, titles, formulas
''' ("Name=text"), sort fields ("+{Table.Field}" or "-{Table.Field}"), parameters
''' ("Name;value;flag"), record selection formula and connection ("DSN=...;UID=...;PWD=...").
''' SubreportToChange names the subreport that the next formulas, sort fields, parameters,
''' selection and connection go to ("" for the main report). Setting Action to 1 runs the report
''' through the report engine into a GReportViewer window.
''' </summary>
Public Class GReportDoc
    Public ReportFileName As String = ""
    Public WindowTitle As String = ""
    Public ReportTitle As String = ""
    Public WindowState As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' Every destination that the programs use is the viewer window.
    ''' </summary>
    Public Destination As GReportViewer.DestinationEnum
    Private ReadOnly mParts As New Dictionary(Of String, Part)
    Private mPartName As String = ""
    Private mPart As Part

    ''' <summary>
    ''' The settings of the main report or of one subreport, by index as the programs set them.
    ''' </summary>
    Private Class Part
        Public Connect As String = ""
        Public SelectionFormula As String = ""
        Public ReadOnly Formulas As New SortedDictionary(Of Integer, String)
        Public ReadOnly SortFields As New SortedDictionary(Of Integer, String)
        Public ReadOnly ParameterFields As New SortedDictionary(Of Integer, String)
    End Class

    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' Forgets the whole request.
    ''' </summary>
    Public Sub Reset()
        ReportFileName = ""
        WindowTitle = ""
        ReportTitle = ""
        mParts.Clear()
        SubreportToChange = ""
    End Sub

    Public Property SubreportToChange As String
        Get
            Return mPartName
        End Get
        Set(ByVal value As String)
            mPartName = value
            If Not mParts.ContainsKey(value) Then mParts(value) = New Part
            mPart = mParts(value)
        End Set
    End Property

    Public Property Connect As String
        Get
            Return mPart.Connect
        End Get
        Set(ByVal value As String)
            mPart.Connect = value
        End Set
    End Property

    Public Property SelectionFormula As String
        Get
            Return mPart.SelectionFormula
        End Get
        Set(ByVal value As String)
            mPart.SelectionFormula = value
        End Set
    End Property

    Public WriteOnly Property Formulas(ByVal Index As Integer) As String
        Set(ByVal value As String)
            mPart.Formulas(Index) = value
        End Set
    End Property

    Public WriteOnly Property SortFields(ByVal Index As Integer) As String
        Set(ByVal value As String)
            mPart.SortFields(Index) = value
        End Set
    End Property

    Public WriteOnly Property ParameterFields(ByVal Index As Integer) As String
        Set(ByVal value As String)
            mPart.ParameterFields(Index) = value
        End Set
    End Property

    ''' <summary>
    ''' 1 runs the report.
    ''' </summary>
    Public WriteOnly Property Action As Integer
        Set(ByVal value As Integer)
            If value = 1 Then PrintReport()
        End Set
    End Property

    Private Sub PrintReport()
        Dim Report As New ReportDocument
        Report.Load(ReportFileName)
        Report.ReportTitle = ReportTitle
        For Each P As KeyValuePair(Of String, Part) In mParts
            Apply(P.Value, If(P.Key = "", Report, Report.OpenSubreport(P.Key)))
        Next
        Dim Viewer As New GReportViewer(Report) With {.Text = WindowTitle, .WindowState = WindowState}
        Viewer.Show()
    End Sub

    Private Shared Sub Apply(ByVal P As Part, ByVal Report As ReportDocument)
        Report.RecordSelectionFormula = P.SelectionFormula
        For Each F As String In P.Formulas.Values
            Dim i As Integer = F.IndexOf("="c)
            If i > 0 Then Report.FormulaFields(F.Substring(0, i).Trim) = F.Substring(i + 1)
        Next
        For Each S As String In P.SortFields.Values
            If S = "" Then Continue For
            Dim Descending As Boolean = S.StartsWith("-")
            Report.SortFields.Add(New SortField(S.TrimStart("+"c, "-"c), If(Descending, SortDirection.DescendingOrder, SortDirection.AscendingOrder)))
        Next
        For Each Parameter As String In P.ParameterFields.Values
            Dim Parts() As String = Parameter.Split(";"c)
            If Parts.Length > 1 Then Report.SetParameterValue(Parts(0), Parts(1))
        Next
        If P.Connect = "" Then Exit Sub
        Dim Logon As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each Pair As String In P.Connect.Split(";"c)
            Dim i As Integer = Pair.IndexOf("="c)
            If i > 0 Then Logon(Pair.Substring(0, i).Trim) = Pair.Substring(i + 1)
        Next
        Report.SetDatabaseLogon(Value(Logon, "UID"), Value(Logon, "PWD"), Value(Logon, "DSN"))
    End Sub

    Private Shared Function Value(ByVal Pairs As Dictionary(Of String, String), ByVal Key As String) As String
        Return If(Pairs.ContainsKey(Key), Pairs(Key), "")
    End Function
End Class

''' <summary>
''' The window showing a report run by GReportDoc.
''' </summary>
Public Class GReportViewer
    Inherits Form

    Public Enum DestinationEnum
        crptToWindow = 0
        Screen = crptToWindow
        PreviewOnly = crptToWindow
    End Enum

    Public Sub New(ByVal Report As ReportDocument)
        ClientSize = New Size(760, 540)
        Controls.Add(New CrystalReportViewer With {.Dock = DockStyle.Fill, .ReportSource = Report})
    End Sub
End Class
