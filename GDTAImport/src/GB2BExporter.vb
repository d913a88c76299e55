''' <summary>
''' The B2B export: each contract customer is a contact of the DTA Contact database, whose id is the
''' customer's ExternalRef.
''' </summary>
Public Class GB2BExporter
    Private mRemoteDB As GMDB
    Private mCompanyCode As String = ""

    Public Sub InitRemoteServer(ByVal RemoteDB As GMDB, ByVal CompanyCode As String)
        mRemoteDB = RemoteDB
        mCompanyCode = CompanyCode
    End Sub

    ''' <summary>
    ''' A customer without ExternalRef gets a new contact (the next id), which then becomes its
    ''' ExternalRef in G7; the contact of any other is written again. Nothing is kept in the Contact
    ''' database when a write fails.
    ''' </summary>
    Public Function TransfertAndUpdate(ByVal Customer As GContractCustomer) As Boolean
        Dim Table As DataTable = Nothing
        Dim Id As String = Customer.ExternalRef.ToString
        If mRemoteDB Is Nothing OrElse Not mRemoteDB.BeginTransaction Then Return False
        Dim Ok As Boolean
        If Id = "" Then
            Ok = mRemoteDB.ExecuteQueryWithResultNoNbr("SELECT MAX(ContactId) FROM Contact", Table)
            If Ok Then Id = CStr(If(IsDBNull(Table.Rows(0)(0)), 0, CInt(Table.Rows(0)(0))) + 1)
        Else
            Ok = mRemoteDB.ExecuteQuery("DELETE FROM Contact WHERE ContactId=@p0", Id)
        End If
        Ok = Ok AndAlso mRemoteDB.ExecuteQuery("INSERT INTO Contact (ContactId, CompanyCode, Code, Name) VALUES (@p0, @p1, @p2, @p3)", Id, mCompanyCode, Customer.Code, Customer.Name)
        If Ok AndAlso Customer.ExternalRef.ToString = "" Then
            Customer.ExternalRef.Value = Id
            Ok = Customer.Update
        End If
        mRemoteDB.EndTransaction(Ok)
        Return Ok
    End Function
End Class
