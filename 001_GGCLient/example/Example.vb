Imports GBasic
Imports GData.GDGlobal
Imports GGCLient

''' <summary>
''' Signs in to the site's G7 database as the shipped administrator (company 01, ADMIN / 1234) and
''' runs the customer library on two clients it creates (and removes again at the end).
''' </summary>
Module Example
    ''' <summary>
    ''' M is the single GMClient instance that both Main and NewClient use for every client call.
    ''' </summary>
    Private ReadOnly M As New GMClient

    Sub Main()
        Dim Cashier As New GData.GCashier, CashDesk As New GData.GCashDesk
        ' The AndAlso chain stops at the first failure. GGCI.Init runs only after GD.Connect has
        ' filled CashDesk, because Init copies that cash desk's code and loads the configuration
        ' of GD.CompanyCode. On any failure the program prints GB.Error and exits with code 1.
        If Not (GD.Init() AndAlso GD.Connect(New GBString("01"), New GBString("ADMIN"), New GBString("1234"), True, Cashier, CashDesk) AndAlso GGCI.Init(CashDesk)) Then
            Console.WriteLine("Sign-in failed: " & GBGlobal.GB.Error.ToString)
            Environment.Exit(1)
        End If
        ' Found is filled by the leftover lookups below and filled again by the EX3 lookup, whose
        ' result is deleted at the end.
        Dim Company As GBString = GD.CompanyCode, Found As New GClient, Nbr As Integer
        ' EX3 is cleared along with EX1 and EX2 because the run itself creates it by renaming
        ' Paul, so every run starts without any of its three codes.
        For Each Code As String In {"EX1", "EX2", "EX3"}
            If M.FindClient(Company, New GBString(Code), Found) Then M.DeleteClient(Found, True)
        Next

        ' NewClient stamps each client with GD.CompanyCode, the same value as Company, so the
        ' count and the searches below can see both clients.
        Dim Anna As GClient = NewClient("EX1", "Example", "Anna"), Paul As GClient = NewClient("EX2", "Example", "Paul")
        M.CountAllClients(Company, Nbr)
        Console.WriteLine("Clients of company " & Company.ToString & ": " & Nbr)
        Dim Clients As New Collection
        ' The matches are added to Clients, and only its Count is printed.
        M.FindClientByNameSurName(Company, New GBString("exam*"), New GBString, Clients)
        Console.WriteLine("Clients named Exam*: " & Clients.Count)

        Dim Badge As New GBadgeHisto, Number As New GBString
        Badge.CompanyCode.Value = Company.Value
        ' The badge is tied to Anna through the company code and her client code, the same pair
        ' the favourite-card lookup takes next.
        Badge.Client_Code.Value = Anna.Code.Value
        Badge.NumBadge.Value = "EXB-1"
        ' GGCI.MDB is the connection that GGCI.Init opened through ConnectDB.
        M.AddNewBadgeHisto(Badge, True, GGCI.MDB)
        M.FindValidFavouriteCardFromClient(Company, Anna.Code, Number)
        Console.WriteLine("Anna's favourite card: " & Number.ToString)
        ' The number passed here is the one the lookup read back into Number, not the literal
        ' EXB-1.
        M.BadgeBlocked(Company, Number, New GBDate(Now), New GBString("LOST"), New GBBoolean(True), True)
        Console.WriteLine("Card still valid after blocking: " & M.IsValid(Company, Anna.Code, Number))

        Dim Table As DataTable = Nothing, Filtered As Integer
        Dim Filter As New Dictionary(Of String, GBString) From {{"Name", New GBString("Example")}}
        Dim Sort As New Dictionary(Of String, GBasic.GDeclaration.ESortDirection) From {{"SurName", GBasic.GDeclaration.ESortDirection.ESDAscending}}
        ' The filter on Name "Example" fits both clients, and the sort puts SurName in ascending
        ' order. Table starts as Nothing, and the loop below reads it only after this call has
        ' filled it.
        M.UpdateObjectsPadTable(Company, Filter, Nothing, Nothing, Sort, 1, Table, Filtered, Nothing, False)
        For Each Row As DataRow In Table.Rows
            Console.WriteLine("Customer list: " & CStr(Row("Id")) & " " & CStr(Row("Name")) & " " & CStr(Row("SurName")))
        Next

        ' ChangeClientCode is called on the class, not through M. Paul's client object still holds
        ' EX2, so he is found again under EX3 and deleted through Found.
        GMClient.ChangeClientCode(Company, Paul.Code, New GBString("EX3"), True)
        Console.WriteLine("Paul found under EX3: " & M.FindClient(Company, New GBString("EX3"), Found))
        ' GGCI.Error is the GB.Error object that Init assigned, so the text in parentheses is the
        ' last error recorded there.
        Console.WriteLine("Credit payment type of orders set: " & GGCI.CConfig.ValidateOrderCreditPaymentType() & " (" & GGCI.Error.Description & ")")

        Console.WriteLine("Anna deleted with her cards: " & M.DeleteClient(Anna, True))
        Console.WriteLine("Paul deleted: " & M.DeleteClient(Found, True))
    End Sub

    ''' <summary>
    ''' The client object is returned whatever AddNewClient reports, and its result is not checked.
    ''' </summary>
    Private Function NewClient(ByVal Code As String, ByVal Name As String, ByVal SurName As String) As GClient
        Dim C As New GClient
        C.CompanyCode.Value = GD.CompanyCode.Value
        C.Code.Value = Code
        C.Name.Value = Name
        C.SurName.Value = SurName
        M.AddNewClient(C, True)
        Return C
    End Function
End Module
