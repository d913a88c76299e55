''' <summary>
''' Holds the DTA import and export of a program.
''' </summary>
Public Class GDTGlobal
    Public ReadOnly GDTAImp As New GGDTAImport
End Class

''' <summary>
''' The DTA import and export: the company, the connection to the DTA database in use (Contact
''' for the B2B export, Inventory for the contractor import), the importer and the exporter.
''' Errors are kept in GB.Error.
''' </summary>
Public Class GGDTAImport
    Public Company As GCompany
    Public RemoteDB As GMDB
    Public ReadOnly Importer As GImporter
    Public ReadOnly Exporter As New GB2BExporter

    Public Sub New()
        Importer = New GImporter(Me)
    End Sub

    ''' <summary>
    ''' Opens the DTA settings; without a company, the site's only company is taken.
    ''' </summary>
    Public Function Init() As Boolean
        If Not New GACDTA.GCConfig().Find Then Return False
        If Company Is Nothing Then
            Dim Found As New GCompany
            If Not GD.FindCompany(GD.CompanyCode, Found) Then Return False
            Company = Found
        End If
        Return True
    End Function

    ''' <summary>
    ''' Connects the DTA Contact database and hands it to the exporter with the company.
    ''' </summary>
    Public Function ConnectContact() As Boolean
        If Not Connect("Contact") Then Return False
        Exporter.InitRemoteServer(RemoteDB, If(Company Is Nothing, "", Company.Value))
        Return True
    End Function

    Public Function ConnectInventory() As Boolean
        Return Connect("Inventory")
    End Function

    Private Function Connect(ByVal DSN As String) As Boolean
        Dim Base As New GMDB
        If Not Base.Init(DSN) Then Return False
        RemoteDB = Base
        Return True
    End Function
End Class
