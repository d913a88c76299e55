''' <summary>
''' Holds the one GGData of the process.
''' </summary>
Public Class GDGlobal
    Public Shared ReadOnly GD As New GGData
End Class

''' <summary>
''' The G7 data: the connection to the DSN G7, signing in, and the finders of the G7 tables.
''' Errors are kept in Error (the same object as GB.Error).
''' </summary>
Public Class GGData
    Public [Error] As GError = GB.Error
    Public ReadOnly DSN As String = "G7"
    ''' <summary>
    ''' The signed-in company; before sign-in, the only company when there is just one.
    ''' </summary>
    Public CompanyCode As New GBString
    Public NumberOfCompany As Integer
    Public MainCurrency As New GCurrency
    Friend MDB As GMDB
    Private ReadOnly mSearch As New GSearch

    ''' <summary>
    ''' Initialises GBasic and opens the DSN G7.
    ''' </summary>
    Public Function Init() As Boolean
        If Not GB.Init() Then Return False
        MDB = New GMDB
        Dim Table As DataTable = Nothing
        If Not (MDB.Init(DSN) AndAlso MDB.ExecuteQueryWithResultNoNbr("SELECT Code FROM Company", Table)) Then Return False
        NumberOfCompany = Table.Rows.Count
        If NumberOfCompany = 1 Then CompanyCode.SQLToVB(Table.Rows(0)("Code"))
        If MDB.ExecuteQueryWithResultNoNbr("SELECT * FROM Currency WHERE Main=1", Table) AndAlso Table.Rows.Count > 0 Then Fill(MainCurrency, Table.Rows(0))
        Return True
    End Function

    ''' <summary>
    ''' Signs the cashier in: the code (case ignored) and password must match a cashier of the
    ''' company. The cash desk is the one whose lock key is this computer's; without
    ''' WithoutCashDesk, a computer that is no cash desk of the company is refused.
    ''' </summary>
    Public Function Connect(ByVal CompanyCode As GBString, ByVal CashierCode As GBString, ByVal Password As GBString, ByVal WithoutCashDesk As Boolean, ByRef Cashier As GCashier, ByRef CashDesk As GCashDesk) As Boolean
        Dim Table As DataTable = Nothing
        If Not MDB.ExecuteQueryWithResultNoNbr("SELECT * FROM Cashier WHERE CompanyCode=@p0 AND UPPER(Code)=UPPER(@p1)", Table, CompanyCode, CashierCode) Then Return False
        If Table.Rows.Count = 0 OrElse GBString.ConvertFromSQL(Table.Rows(0)("Password")) <> GCashier.Hash(Password.ToString) Then
            [Error].InitWithString("Wrong cashier code or password", GBasic.GDeclaration.EErrorLevel.EAbort, "GGData", "Connect", CompanyCode.ToString & " " & CashierCode.ToString)
            Return False
        End If
        Dim Lock As New GBString
        If Not (GB.LockKey(Lock) AndAlso CashDesk.FindWithLockKey(CompanyCode, Lock)) AndAlso Not WithoutCashDesk Then Return False
        Fill(Cashier, Table.Rows(0))
        If Not MDB.ExecuteQuery("UPDATE Cashier SET Connected=1 WHERE CompanyCode=@p0 AND Code=@p1", Cashier.CompanyCode, Cashier.Code) Then Return False
        Me.CompanyCode.Value = CompanyCode.Value
        Return True
    End Function

    ''' <summary>
    ''' Runs a query on G7 and returns its rows.
    ''' </summary>
    Public Function ExecuteQueryWithResultNoNbr(ByVal Query As String, ByRef Result As GMDBResultSet) As Boolean
        Dim Nbr As Integer
        Return MDB.ExecuteQueryWithResult(Query, Result, Nbr)
    End Function

    ''' <summary>
    ''' Reads the first row of Query into Obj; no row is an error.
    ''' </summary>
    Friend Function FindRow(ByVal Obj As Object, ByVal Query As String, ByVal ParamArray P() As Object) As Boolean
        Dim Table As DataTable = Nothing
        If Not MDB.ExecuteQueryWithResultNoNbr(Query, Table, P) Then Return False
        If Table.Rows.Count = 0 Then
            [Error].InitWithString(TableOf(Obj) & " not found", GBasic.GDeclaration.EErrorLevel.ELError, Obj.GetType.Name, "Find", String.Join(" ", P))
            Return False
        End If
        Fill(Obj, Table.Rows(0))
        Return True
    End Function

    ''' <summary>
    ''' Reads the row of the object's table with this company and code into Obj.
    ''' </summary>
    Friend Function Find(ByVal Obj As Object, ByVal CompanyCode As Object, ByVal Code As Object) As Boolean
        Return FindRow(Obj, "SELECT * FROM " & TableOf(Obj) & " WHERE CompanyCode=@p0 AND Code=@p1", CompanyCode, Code)
    End Function

    Public Function FindCompany(ByVal Code As GBString, ByRef Company As GCompany) As Boolean
        Return FindRow(Company, "SELECT * FROM Company WHERE Code=@p0", Code)
    End Function

    Public Function FindUnit(ByVal CompanyCode As GBString, ByVal Code As GBString, ByRef Unit As GUnit) As Boolean
        Return Find(Unit, CompanyCode, Code)
    End Function

    Public Function FindProductType(ByVal CompanyCode As GBString, ByVal Code As GBString, ByRef ProductType As GProductType) As Boolean
        Return Find(ProductType, CompanyCode, Code)
    End Function

    Public Function FindPriceGroup(ByVal CompanyCode As GBString, ByVal Code As GBString, ByRef PriceGroup As GPriceGroup) As Boolean
        Return Find(PriceGroup, CompanyCode, Code)
    End Function

    Public Function FindPaymentType(ByVal CompanyCode As GBString, ByVal Code As GBString, ByRef PaymentType As GPaymentType) As Boolean
        Return Find(PaymentType, CompanyCode, Code)
    End Function

    Public Function FindInfoList(ByVal CompanyCode As GBString, ByVal Code As GBString, ByRef InfoList As GInfoList) As Boolean
        Return Find(InfoList, CompanyCode, Code)
    End Function

    ''' <summary>
    ''' The info list of the company that serves as the given system list (an empty one if none).
    ''' </summary>
    Public Function GetSystemInfoList(ByVal ListType As GDeclaration.EInfoListType) As GInfoList
        Dim InfoList As New GInfoList
        mSearch.FirstOf(InfoList, "SELECT * FROM InfoList WHERE CompanyCode=@p0 AND SystemType=@p1", CompanyCode, CInt(ListType))
        Return InfoList
    End Function

    Public Function FindFirstContractCustomer(ByVal Company As GCompany, ByVal WithSuppliers As Boolean, ByRef ContractCustomer As GContractCustomer) As Boolean
        Return mSearch.First(ContractCustomer, Company.Code, WithSuppliers)
    End Function

    Public Function FindNextContractCustomer(ByRef ContractCustomer As GContractCustomer) As Boolean
        Return mSearch.Next(ContractCustomer)
    End Function

    Public Function FindFirstMoreInfo(ByVal Company As GCompany, ByVal WithSuppliers As Boolean, ByRef MoreInfo As GMoreInfo) As Boolean
        Return mSearch.First(MoreInfo, Company.Code, WithSuppliers)
    End Function

    Public Function FindNextMoreInfo(ByRef MoreInfo As GMoreInfo) As Boolean
        Return mSearch.Next(MoreInfo)
    End Function

    Public Function FindFirstTicket(ByVal Company As GCompany, ByVal WithSuppliers As Boolean, ByRef Ticket As GTicket) As Boolean
        Return mSearch.First(Ticket, Company.Code, WithSuppliers)
    End Function

    Public Function FindFirstTicketAllCompanies(ByRef Ticket As GTicket) As Boolean
        Return mSearch.First(Ticket, Nothing, False)
    End Function

    Public Function FindNextTicket(ByRef Ticket As GTicket) As Boolean
        Return mSearch.Next(Ticket)
    End Function

    Public Function FindFirstPaper(ByVal CompanyCode As GBString, ByVal WithSuppliers As Boolean, ByRef Paper As GPaper) As Boolean
        Return mSearch.First(Paper, CompanyCode, WithSuppliers)
    End Function

    Public Function FindNextPaper(ByRef Paper As GPaper) As Boolean
        Return mSearch.Next(Paper)
    End Function
End Class

''' <summary>
''' Finds G7 objects by company and code; Nothing when not found.
''' </summary>
Public Class GDataProxy
    Public Shared Function GetCompany(ByVal Code As GBString) As GCompany
        Dim Company As New GCompany
        Return If(GD.FindCompany(Code, Company), Company, Nothing)
    End Function

    Public Shared Function GetSupport(ByVal Key As GCodeAndCompany) As GSupport
        Dim Support As New GSupport
        Return If(GD.Find(Support, Key.CompanyCode, Key.Code), Support, Nothing)
    End Function

    Public Shared Function GetCashDesk(ByVal Key As GCodeAndCompany) As GCashDesk
        Dim CashDesk As New GCashDesk
        Return If(GD.Find(CashDesk, Key.CompanyCode, Key.Code), CashDesk, Nothing)
    End Function
End Class
