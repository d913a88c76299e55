''' <summary>
''' Reading and writing a contract customer, for the DTA contractor import and B2B export.
''' </summary>
Partial Public Class GContractCustomer

    Public Function Find(ByVal CompanyCode As GBString, ByVal Code As GBString) As Boolean
        Return GD.Find(Me, CompanyCode, Code)
    End Function

    ''' <summary>
    ''' Adds the row; a NULL ExternalRef is stored empty.
    ''' </summary>
    Public Function AddNew() As Boolean
        Return GD.MDB.ExecuteQuery("INSERT INTO ContractCustomer (CompanyCode, Code, Name, ExternalRef) VALUES (@p0, @p1, @p2, @p3)", CompanyCode, Code, Name, ExternalRef.ToString)
    End Function

    Public Function Update() As Boolean
        Return GD.MDB.ExecuteQuery("UPDATE ContractCustomer SET Name=@p2, ExternalRef=@p3 WHERE CompanyCode=@p0 AND Code=@p1", CompanyCode, Code, Name, ExternalRef.ToString)
    End Function
End Class
