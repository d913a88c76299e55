''' <summary>
''' A company (table Company). Its configuration suppliers (table ConfigSupplier) are companies
''' whose data (products, units ...) it also uses.
''' </summary>
Public Class GCompany
    Public Code As New GBString
    Public Name As New GBString
    Public WithDongle As New GBBoolean
    Public PriceGroup_CompanyCode As New GBString
    Public PriceGroup_Code As New GBString
    Public B2BOrderBy As GDeclaration.EOrderContractCustomer

    ''' <summary>
    ''' The company's code, as the exports name the company.
    ''' </summary>
    Public ReadOnly Property Value As String
        Get
            Return Code.ToString
        End Get
    End Property

    ''' <summary>
    ''' The codes of the company's configuration suppliers, as SQL literals.
    ''' </summary>
    Private Function Suppliers() As List(Of String)
        Dim Table As DataTable = Nothing
        Dim Codes As New List(Of String)
        If GD.MDB.ExecuteQueryWithResultNoNbr("SELECT Supplier_CompanyCode FROM ConfigSupplier WHERE CompanyCode=@p0", Table, Code) Then
            Codes.AddRange(From Row As DataRow In Table.Rows Select New GBString(Row(0)).VBtoSQL)
        End If
        Return Codes
    End Function

    Public Function IsOtherConfigSuppliers() As Boolean
        Return Suppliers.Count > 0
    End Function

    ''' <summary>
    ''' The test to append to a company column: =code, or with WithSuppliers IN (code, suppliers).
    ''' </summary>
    Public Function ConfigCodeToSQLEgal(ByVal WithSuppliers As Boolean) As String
        If Not WithSuppliers Then Return Code.VBtoSQLEgal
        Dim Codes As List(Of String) = Suppliers()
        Codes.Insert(0, Code.VBtoSQL)
        Return " IN (" & String.Join(",", Codes) & ")"
    End Function

    Public Shared Function GetAllCompanies() As GCompany()
        Dim Companies As New List(Of GCompany)
        Dim Company As New GCompany
        Dim Search As New GSearch
        Dim Found As Boolean = Search.FirstOf(Company, "SELECT * FROM Company ORDER BY Code")
        While Found
            Companies.Add(Company)
            Company = New GCompany
            Found = Search.Next(Company)
        End While
        Return Companies.ToArray
    End Function

    ''' <summary>
    ''' The companies: code, and "code name" as label.
    ''' </summary>
    Public Shared Function MakeItemList() As GItemList
        Dim List As New GItemList
        For Each Company As GCompany In GetAllCompanies()
            List.Add(New GItem(Company.Code.ToString, "", Company.ToString))
        Next
        Return List
    End Function

    Public Overrides Function ToString() As String
        Return Trim(Code.ToString & " " & Name.ToString)
    End Function
End Class

''' <summary>
''' A cashier (table Cashier), signed in by GGData.Connect. Its rights are rows of CashierRight;
''' an administrator has every right.
''' </summary>
Public Class GCashier
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Name As New GBString
    Public Surname As New GBString
    Private Admin As Boolean

    Public Function IsAdmin() As Boolean
        Return Admin
    End Function

    ''' <summary>
    ''' True when the cashier has the right; else the refusal is kept in GD.Error.
    ''' </summary>
    Public Function Allow(ByVal Right As String) As Boolean
        Dim Table As DataTable = Nothing
        If Admin Then Return True
        If GD.MDB.ExecuteQueryWithResultNoNbr("SELECT RightName FROM CashierRight WHERE CompanyCode=@p0 AND Cashier_Code=@p1 AND RightName=@p2", Table, CompanyCode, Code, Right) AndAlso Table.Rows.Count > 0 Then Return True
        GD.Error.InitWithString("Right refused", GBasic.GDeclaration.EErrorLevel.EAbort, "GCashier", "Allow", Right)
        Return False
    End Function

    ''' <summary>
    ''' Signs the cashier out.
    ''' </summary>
    Public Function Disconnect() As Boolean
        Return GD.MDB.ExecuteQuery("UPDATE Cashier SET Connected=0 WHERE CompanyCode=@p0 AND Code=@p1", CompanyCode, Code)
    End Function

    ''' <summary>
    ''' How passwords are stored: SHA-256, in lower-case hexadecimal.
    ''' </summary>
    Friend Shared Function Hash(ByVal Password As String) As String
        Using SHA As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create
            Return BitConverter.ToString(SHA.ComputeHash(Text.Encoding.UTF8.GetBytes(Password))).Replace("-", "").ToLower
        End Using
    End Function
End Class

''' <summary>
''' A cash desk (table CashDesk): the computer whose lock key (name) is LockKey.
''' </summary>
Public Class GCashDesk
    Public CompanyCode As New GBString
    Public Code As New GBString
    Public Label As New GBString
    Public LockKey As New GBString

    Public Function FindWithLockKey(ByVal CompanyCode As GBString, ByVal Lock As GBString) As Boolean
        Return GD.FindRow(Me, "SELECT * FROM CashDesk WHERE CompanyCode=@p0 AND LockKey=@p1", CompanyCode, Lock)
    End Function

    Public Shared Function MakeItemList(ByVal Company As GCompany) As GItemList
        Return TableList("CashDesk", Company, False, True)
    End Function
End Class

''' <summary>
''' A currency (table Currency); GD.MainCurrency is the one marked Main.
''' </summary>
Public Class GCurrency
    Public Code As New GBString
    Public CodeAlpha As New GBString
    ''' <summary>
    ''' The number format of amounts, e.g. ###,##0.00.
    ''' </summary>
    Public CFormat As New GBString

    ''' <summary>
    ''' The format of amounts; without WithDecimals, its part before the decimal point.
    ''' </summary>
    Public Function GetFormatCurr(ByVal WithDecimals As Boolean) As String
        If WithDecimals Then Return CFormat.ToString
        Return CFormat.ToString.Split("."c)(0)
    End Function

    ''' <summary>
    ''' An amount as text with the alphabetic code, e.g. 1,20 EUR.
    ''' </summary>
    Public Function FormatCurr(ByVal Amount As Double) As String
        Return Trim(Format(Amount, GetFormatCurr(True)) & " " & CodeAlpha.ToString)
    End Function
End Class
