Imports GACDTA
Imports GData.GDGlobal

Public Class DTATests
    ''' <summary>
    ''' Runs a COUNT query on a DSN and returns the first cell. It asserts that Init and the query
    ''' succeed, so a failure is reported here and not later by the Table that is still Nothing.
    ''' </summary>
    Private Shared Function Count(ByVal DSN As String, ByVal Query As String) As Integer
        Dim MDB As New GMDB
        Dim Table As DataTable = Nothing
        Assert.True(MDB.Init(DSN) AndAlso MDB.ExecuteQueryWithResultNoNbr(Query, Table))
        MDB.Close()
        Return CInt(Table.Rows(0)(0))
    End Function

    <Fact>
    Public Sub ContractorsAreImportedThenExportedAsContacts()
        ' The site is prepared before GD.Init so that the libraries read the temporary copy.
        TestSite.Prepare()
        Assert.True(GD.Init)
        Dim DTA As GDTAImport.GGDTAImport = New GDTAImport.GDTGlobal().GDTAImp
        Dim AlreadyImported As Boolean
        Assert.True(DTA.Init AndAlso DTA.ConnectInventory)
        Assert.True(DTA.Importer.CheckContractors(True, AlreadyImported))
        Assert.True(DTA.Importer.ImportContractors(True))
        ' After the import the check reports nothing left to import and sets AlreadyImported.
        Assert.False(DTA.Importer.CheckContractors(True, AlreadyImported))
        Assert.True(AlreadyImported)
        Assert.Equal(3, Count("G7", "SELECT COUNT(*) FROM ContractCustomer WHERE CompanyCode='01'"))

        Assert.True(DTA.ConnectContact)
        ' The export runs twice, and the count of 3 contacts shows that a second pass adds no
        ' duplicates.
        For Pass As Integer = 1 To 2
            Dim Customer As New GContractCustomer
            Dim Found As Boolean = GD.FindFirstContractCustomer(DTA.Company, False, Customer)
            While Found
                Assert.True(DTA.Exporter.TransfertAndUpdate(Customer))
                Found = GD.FindNextContractCustomer(Customer)
            End While
        Next
        Assert.Equal(3, Count("Contact", "SELECT COUNT(*) FROM Contact"))
        ' Every exported customer must have received an external reference.
        Assert.Equal(0, Count("G7", "SELECT COUNT(*) FROM ContractCustomer WHERE ExternalRef='' OR ExternalRef IS NULL"))
    End Sub
End Class
