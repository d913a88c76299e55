Imports Xunit
Imports GBasic
Imports GGCLient

''' <summary>
''' The customer library's jobs on the shipped G7 schema, signed in as the shipped administrator.
''' Each test works on clients of its own company code.
''' </summary>
Public Class GGCLientTests
    ''' <summary>
    ''' Shared, so the one-time setup below runs in the first test's constructor and later instances
    ''' return at once.
    ''' </summary>
    Private Shared mReady As Boolean
    ''' <summary>
    ''' A new GMClient for each test.
    ''' </summary>
    Private ReadOnly M As New GMClient

    ''' <summary>
    ''' Prepares the site, connects as the shipped administrator and hands the connected cash desk
    ''' to GGCI.Init; GD.Init must come before Connect, and Connect before GGCI.Init.
    ''' </summary>
    Public Sub New()
        If mReady Then Exit Sub
        TestSite.Prepare()
        Dim Cashier As New GData.GCashier, CashDesk As New GData.GCashDesk
        Assert.True(GData.GDGlobal.GD.Init())
        Assert.True(GData.GDGlobal.GD.Connect(New GBString("01"), New GBString("ADMIN"), New GBString("1234"), True, Cashier, CashDesk))
        Assert.True(GGCI.Init(CashDesk))
        mReady = True
    End Sub

    ''' <summary>
    ''' Creates and adds a client with only its key and name fields set, asserting that AddNewClient
    ''' succeeds. Each test passes its own company code, so clients of different tests never share a
    ''' key in the common database.
    ''' </summary>
    Private Function NewClient(ByVal Company As String, ByVal Code As String, ByVal Name As String, Optional ByVal SurName As String = "Anna") As GClient
        Dim C As New GClient
        C.CompanyCode.Value = Company
        C.Code.Value = Code
        C.Name.Value = Name
        C.SurName.Value = SurName
        Assert.True(M.AddNewClient(C, True))
        Return C
    End Function

    ''' <summary>
    ''' Adds a badge history row for the client through GGCI.MDB, with a fixed delivery date and the
    ''' given favourite flag.
    ''' </summary>
    Private Function NewBadge(ByVal C As GClient, ByVal Number As String, ByVal Favourite As Boolean) As GBadgeHisto
        Dim B As New GBadgeHisto
        B.CompanyCode.Value = C.CompanyCode.Value
        B.Client_Code.Value = C.Code.Value
        B.NumBadge.Value = Number
        B.DeliveryDate.Value = #2024-01-01#
        B.Favourite.Value = Favourite
        Assert.True(M.AddNewBadgeHisto(B, True, GGCI.MDB))
        Return B
    End Function

    Private Function Count(ByVal Query As String, ByVal ParamArray P() As Object) As Integer
        Dim Table As DataTable = Nothing
        Assert.True(GGCI.ExecuteQueryWithResultNoNbr(Query, Table, P))
        Return CInt(Table.Rows(0)(0))
    End Function

    ''' <summary>
    ''' One filter entry for the objects pad: a column name and a value in which * is used as a
    ''' wildcard.
    ''' </summary>
    Private Function ByName(ByVal Key As String, ByVal Value As String) As Dictionary(Of String, GBString)
        Return New Dictionary(Of String, GBString) From {{Key, New GBString(Value)}}
    End Function

    ''' <summary>
    ''' Sort order for the objects pad: by Name, ascending.
    ''' </summary>
    Private ReadOnly Ascending As New Dictionary(Of String, GBasic.GDeclaration.ESortDirection) From {{"Name", GBasic.GDeclaration.ESortDirection.ESDAscending}}

    <Fact>
    Public Sub L1_FindsClientByCodeAndReferenceAndFamily()
        Dim C As GClient = NewClient("L1", "C1", "Martin")
        C.CExternalRef.Value = "EXT-1"
        ' The external reference must be saved before FindClientFromRef can find the client by it.
        Assert.True(M.UpdateClient(C, True))
        ' The Member row puts client C1 in family F1, which WhatIsFamily reads back.
        Assert.True(GGCI.ExecuteQuery("INSERT INTO [Member] (CompanyCode, Client_Code, Family_Code) VALUES ('L1', 'C1', 'F1')"))
        Dim Found As New GClient
        Assert.True(M.FindClient(C.CompanyCode, C.Code, Found))
        Assert.Equal("Martin", Found.Name.Value)
        Assert.True(M.FindClientFromRef(C.CompanyCode, New GBString("EXT-1"), Found))
        Assert.Equal("C1", Found.Code.Value)
        Assert.Equal("F1", M.WhatIsFamily(C.CompanyCode, C.Code).Value)
        Assert.False(M.FindClient(C.CompanyCode, New GBString("NONE"), Found))
        ' A failed search leaves this description in GGCI.Error.
        Assert.Equal("Client not found", GGCI.Error.Description)
    End Sub

    <Fact>
    Public Sub L2_SearchesClientsAndExportsChangedOnes()
        Dim C As GClient = NewClient("L2", "C1", "Durand", "Paul")
        C.BirthDate.Value = #1980-05-01#
        C.Mail.Value = "paul@example.org"
        Assert.True(M.UpdateClient(C, True))
        NewClient("L2", "C2", "Dupont")
        Dim Clients As New Collection
        ' "du*" matches both clients' names and the surname is given in lower case, yet only one
        ' client is returned: the other was created with the default surname, which does not
        ' match.
        Assert.True(M.FindClientByNameSurName(C.CompanyCode, New GBString("du*"), New GBString("paul"), Clients))
        Assert.Equal(1, Clients.Count)
        ' The surname argument is empty, and the search still matches the one client with this
        ' name, birth date and mail.
        Assert.Single(M.FindAllClientPerNameSurnameBirthdateMail("L2", "Durand", "", #1980-05-01#, "paul@example.org", GGCI.MDB))
        ' Both clients were added or updated today, so both are counted.
        Assert.Equal(2, M.FindAllClientPerModificationDate("L2", Today, GGCI.MDB).Count)
        NewBadge(C, "B-L2", False)
        Dim Holder As New GBString
        ' On the operation date the badge was held by C1, so its code is returned.
        Assert.True(M.FindClientFromOperationDate(C.CompanyCode, New GBString("B-L2"), New GBDate(Now), Holder))
        Assert.Equal("C1", Holder.Value)
        ' A badge given back before the operation date has no holder at that date.
        NewBadge(C, "B-L2X", False)
        ' Sets the badge's cause date to a date before the operation date.
        Assert.True(GGCI.ExecuteQuery("UPDATE BadgeHisto SET CauseDate=@p0 WHERE NumBadge='B-L2X'", #2024-06-01#))
        Assert.True(M.FindClientFromOperationDate(C.CompanyCode, New GBString("B-L2X"), New GBDate(Now), Holder))
        ' The search still succeeds but returns an empty holder.
        Assert.Equal("", Holder.Value)
    End Sub

    <Fact>
    Public Sub L3_CountsAndWalksClients()
        NewClient("L3", "C1", "A")
        NewClient("L3", "C2", "B")
        Dim Nbr As Integer, C As New GClient, Codes As New List(Of String)
        Assert.True(M.CountAllClients(New GBString("L3"), Nbr))
        Assert.Equal(2, Nbr)
        ' The walk order is not fixed, so the codes are sorted before comparing.
        Dim Found As Boolean = M.FindFirstClient(New GBString("L3"), C)
        While Found
            Codes.Add(C.Code.Value)
            Found = M.FindNextClient(C)
        End While
        Assert.Equal({"C1", "C2"}, Codes.OrderBy(Function(X) X))
    End Sub

    <Fact>
    Public Sub L4_AddsUpdatesRenamesAndDeletesClient()
        Dim C As GClient = NewClient("L4", "C1", "Petit")
        NewClient("L4", "TAKEN", "Other")
        ' Adding a client whose code already exists in its company fails.
        Assert.False(M.AddNewClient(C, True))
        C.Town.Value = "Tignes"
        Assert.True(M.UpdateClient(C, True))
        NewBadge(C, "K1", True)
        Assert.True(GGCI.ExecuteQuery("INSERT INTO ArchivePaymentOrder (CompanyCode, Code, Client_Code) VALUES ('L4', 'P1', 'C1')"))
        ' Renaming to a code already used in the company fails; renaming to a free code also moves
        ' the client's ArchivePaymentOrder row to the new code.
        Assert.False(GMClient.ChangeClientCode(C.CompanyCode, C.Code, New GBString("TAKEN"), True))
        Assert.True(GMClient.ChangeClientCode(C.CompanyCode, C.Code, New GBString("C9"), True))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ArchivePaymentOrder WHERE CompanyCode='L4' AND Client_Code='C9'"))
        Dim Found As New GClient
        Assert.True(M.FindClient(C.CompanyCode, New GBString("C9"), Found))
        Assert.Equal("Tignes", Found.Town.Value)
        Assert.True(GGCI.ExecuteQuery("INSERT INTO [Member] (CompanyCode, Client_Code, Family_Code) VALUES ('L4', 'C9', 'F')"))
        Assert.True(GGCI.ExecuteQuery("INSERT INTO ClientSaleOperation VALUES ('L4', 1, 2, 'L4', 'C9')"))
        ' Deleting the renamed client also removes its badge history, family membership and sale
        ' operation rows for the company.
        Assert.True(M.DeleteClient(Found, True))
        Assert.False(M.FindClient(C.CompanyCode, New GBString("C9"), Found))
        For Each Table As String In {"BadgeHisto", "[Member]", "ClientSaleOperation"}
            Assert.Equal(0, Count("SELECT COUNT(*) FROM " & Table & " WHERE CompanyCode='L4'"))
        Next
    End Sub

    <Fact>
    Public Sub L5_KeepsBadgeHistory()
        Dim C As GClient = NewClient("L5", "C1", "Roux")
        NewBadge(C, "B1", True)
        NewBadge(C, "B2", False)
        Dim B As New GBadgeHisto, Number As New GBString
        ' B1 was added as the favourite, so it is both the favourite badge and the valid favourite
        ' card number.
        Assert.True(M.FindFavouriteBadgeHisto(C.CompanyCode, C.Code, B))
        Assert.Equal("B1", B.NumBadge.Value)
        Assert.True(M.FindValidFavouriteCardFromClient(C.CompanyCode, C.Code, Number))
        Assert.Equal("B1", Number.Value)
        ' Blocking B1 with cause LOST makes it invalid, and the last blocked badge history row
        ' carries that cause.
        Assert.True(M.BadgeBlocked(C.CompanyCode, New GBString("B1"), New GBDate(Now), New GBString("LOST"), New GBBoolean(True), True))
        Assert.False(M.IsValid(C.CompanyCode, C.Code, New GBString("B1")))
        Assert.True(M.FindLastBadgeHistoBlocked(C.CompanyCode, C.Code, B))
        Assert.Equal("LOST", B.Cause_ListCode.Value)
        Assert.True(M.FindBadgeHistoFromClientAndSerialNumber(C.CompanyCode, New GBString("B2"), C.Code, True, B))
        ' B2 is made the favourite with B1 as its main badge. After the update exactly one
        ' favourite row remains, and B1 is reported as a clone.
        B.Main_NumBadge.Value = "B1"
        B.Favourite.Value = True
        Assert.True(M.UpdateBadgeHisto(B, True))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM BadgeHisto WHERE CompanyCode='L5' AND Favourite=1"))
        Assert.True(M.FindFavouriteBadgeHisto(C.CompanyCode, C.Code, B))
        Assert.Equal("B2", B.NumBadge.Value)
        Assert.True(M.IsClone(C.CompanyCode, C.Code, New GBString("B1")))
        Assert.True(M.FindBadgeHisto(C.CompanyCode, B.InternalRef, B))
        ' Deleting B2 by its internal reference leaves only B1, so FindFirst succeeds and FindNext
        ' then fails.
        Assert.True(M.DeleteBadgeHisto(B, True))
        Assert.False(M.FindBadgeHisto(C.CompanyCode, B.InternalRef, B))
        Dim First As New GBadgeHisto
        Assert.True(M.FindFirstBadgeHisto(C.CompanyCode, C.Code, First))
        Assert.False(M.FindNextBadgeHisto(First))
    End Sub

    <Fact>
    Public Sub L6_StoresAndDropsPhoto()
        Dim C As GClient = NewClient("L6", "PHOTO6", "Blanc")
        ' The photo is looked up as a file named after the client code with a .jpg extension in
        ' GGCI.PathPhoto, and ClientPhotoPath gives that path.
        Assert.False(M.IsPhotoExist(C.Code))
        IO.File.WriteAllBytes(IO.Path.Combine(GGCI.PathPhoto, "PHOTO6.jpg"), {255, 216, 255, 217})
        Assert.True(M.IsPhotoExist(C.Code))
        Assert.Equal(IO.Path.Combine(GGCI.PathPhoto, "PHOTO6.jpg"), M.ClientPhotoPath(C.Code))
        ' AddNewPicture stores the file into the client's Photo column, and DeletePicture sets it
        ' back to NULL.
        Assert.True(M.AddNewPicture(C))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Client WHERE Code=@p0 AND Photo IS NOT NULL", C.Code))
        Assert.True(M.DeletePicture(C, True))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM Client WHERE Code=@p0 AND Photo IS NOT NULL", C.Code))
    End Sub

    <Fact>
    Public Sub L7_ShowsOnePageOfFilteredClients()
        For i As Integer = 1 To 3
            NewClient("L7", "C" & i, "Name" & i)
        Next
        NewClient("L7", "X1", "Other")
        Dim Table As DataTable = Nothing, Filtered As Integer
        ' Page 1 of the clients whose names match "Name*": 3 of the company's 4, sorted by name,
        ' and the column caption is Name.
        Assert.True(M.UpdateObjectsPadTable(New GBString("L7"), ByName("Name", "Name*"), Nothing, Nothing, Ascending, 1, Table, Filtered, Nothing, False))
        Assert.Equal(3, Filtered)
        Assert.Equal({"Name1", "Name2", "Name3"}, From R As DataRow In Table.Rows Select CStr(R("Name")))
        Assert.Equal("Name", Table.Columns("Name").Caption)
        ' The total ignores the name filter and counts all 4 clients of the company.
        Assert.Equal(4, M.GetTotalObjectsNumber(New GBString("L7"), Nothing, False))
        Assert.True(GGCI.ExecuteQuery("INSERT INTO [Member] (CompanyCode, Client_Code, Family_Code) VALUES ('L7', 'C2', 'F7')"))
        ' With family F7 as the last key, only C2, the one member of F7, is listed and counted.
        Assert.True(M.UpdateObjectsPadTable(New GBString("L7"), ByName("Name", "Name*"), Nothing, Nothing, Ascending, 1, Table, Filtered, New GCodeAndCompany("F7", "L7"), False))
        Assert.Equal("Name2", Assert.Single(Table.Rows.Cast(Of DataRow)())("Name"))
        Assert.Equal(1, M.GetTotalObjectsNumber(New GBString("L7"), New GCodeAndCompany("F7", "L7"), False))
        Assert.True(GGCI.ExecuteQuery("INSERT INTO MileHisto (CompanyCode, ClientCode, InternalRef, Quantity) VALUES ('L7', 'C1', 1, 10)"))
        ' C1 has a MileHisto row but is not in F7, so with True the count is still 1.
        Assert.Equal(1, M.GetTotalObjectsNumber(New GBString("L7"), New GCodeAndCompany("F7", "L7"), True))
        ' The 120 inserts share one transaction.
        Assert.True(GGCI.BeginTransaction())
        For i As Integer = 1 To 120
            NewClient("PG", "C" & i.ToString("000"), "P" & i.ToString("000"))
        Next
        GGCI.EndTransaction(True)
        ' Page 2 holds rows P051 to P100, which shows pages of 50 rows: index 0 is the 51st name
        ' and index 49 the 100th.
        Assert.True(M.UpdateObjectsPadTable(New GBString("PG"), ByName("Name", "P*"), Nothing, Nothing, Ascending, 2, Table, Filtered, Nothing, False))
        Assert.Equal(120, Filtered)
        Assert.Equal({"P051", "P100"}, {Table.Rows(0)("Name"), Table.Rows(49)("Name")})
        ' The page that holds key "PG|C101" is returned: C101 is the 101st name, and rows 101 to
        ' 150 make up page 3.
        Assert.Equal(3, M.GetObjectsPadPage(New GBString("PG"), ByName("Name", "P*"), Nothing, Nothing, Ascending, Nothing, False, "PG|C101"))
        ' Sorted by birth date, the older clients come first.
        For i As Integer = 1 To 120
            ' Client Ci gets a birth date i days before a fixed date, so a higher i means an older
            ' client.
            Assert.True(GGCI.ExecuteQuery("UPDATE Client SET BirthDate=@p0 WHERE CompanyCode='PG' AND Code=@p1", #2000-01-01#.AddDays(-i), "C" & i.ToString("000")))
        Next
        Dim ByBirthDate As New Dictionary(Of String, GBasic.GDeclaration.ESortDirection) From {{"BirthDate", GBasic.GDeclaration.ESortDirection.ESDAscending}}
        ' Ascending by birth date puts C120 first, so C020 comes 120 - 20 + 1 = 101st, again on
        ' page 3.
        Assert.Equal(3, M.GetObjectsPadPage(New GBString("PG"), ByName("Name", "P*"), Nothing, Nothing, ByBirthDate, Nothing, False, "PG|C020"))
    End Sub

    <Fact>
    Public Sub L8_ExportsB2CTablesAndTransfersSales()
        Dim C As GClient = NewClient("L8", "C1", "Favre")
        NewBadge(C, "B8", True)
        Assert.True(GGCI.ExecuteQuery("INSERT INTO Family (CompanyCode, Code, Label, Empty) VALUES ('L8', 'F8', 'Favre family', 0)"))
        Assert.True(GGCI.ExecuteQuery("INSERT INTO [Member] (CompanyCode, Client_Code, Family_Code) VALUES ('L8', 'C1', 'F8')"))
        Dim Table As DataTable = Nothing, Filtered As Integer
        Assert.True(M.UpdateObjectsPadTable(C.CompanyCode, ByName("Name", "Favre"), Nothing, Nothing, Ascending, 1, Table, Filtered, Nothing, False))
        ' The table is refilled with the favourite badges of the filtered clients, and each row's
        ' B2C customer id joins company and client code with "|".
        Assert.True(M.UpdateFavouriteBadgesTable(C.CompanyCode, ByName("Name", "Favre"), Nothing, Nothing, Ascending, Nothing, False, Table))
        Assert.Equal("B8", Table.Rows(0)("CardNumber"))
        Assert.Equal("L8|C1", Table.Rows(0)("B2CCustomerId"))
        ' The family table takes its Name column from the family's label.
        Assert.True(M.UpdateB2CCustomerFamiliesTable(C.CompanyCode, ByName("Name", "Favre"), Nothing, Nothing, Ascending, Nothing, Table))
        Assert.Equal("Favre family", Table.Rows(0)("Name"))
        Assert.True(GGCI.ExecuteQuery("INSERT INTO CurrentOrder (CompanyCode, Order_Code, Client_Code) VALUES ('L8', 'O1', 'C1')"))
        Assert.True(GGCI.ExecuteQuery("INSERT INTO SMICurrentOrder (CompanyCode, Order_Code) VALUES ('L8', 'O1')"))
        Assert.True(GGCI.ExecuteQuery("INSERT INTO CurrentPaymentOrder (CompanyCode, Code, Client_Code) VALUES ('L8', 'P1', 'C1')"))
        Assert.True(GGCI.ExecuteQuery("INSERT INTO PMICurrent (CompanyCode, Payment_Code) VALUES ('L8', 'P1')"))
        ' Moves the client's current orders and payment orders, with their SMI and PMI detail
        ' rows, into the archive tables; the archived order gets an ArchiveDate and the current
        ' order table is left empty.
        Assert.True(M.TransferSaleAndPayment(C, New GBDate(Today), EOrderWorkTable.EOWTCurrent, EOrderWorkTable.EOWTArchive, EPaymentOrderWorkTable.EPOWTCurrent, EPaymentOrderWorkTable.EPOWTArchive, True))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM CurrentOrder WHERE CompanyCode='L8'"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ArchiveOrder WHERE CompanyCode='L8' AND ArchiveDate IS NOT NULL"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM SMIArchiveOrder WHERE CompanyCode='L8'"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM PMIArchive WHERE CompanyCode='L8'"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ArchivePaymentOrder WHERE CompanyCode='L8'"))
    End Sub

    <Fact>
    Public Sub L9_ConfiguresCompany()
        Dim Config As New GCConfig
        ' Find on a company with no Config row succeeds, and a Config row with IdClient,
        ' CardQuantity and MandatoryFields set to 1 then exists for L9.
        Assert.True(Config.Find(New GBString("L9")))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Config WHERE CompanyCode='L9' AND IdClient=1 AND CardQuantity=1 AND MandatoryFields=1"))
        ' With no order credit payment type the check fails with this message.
        Assert.False(Config.ValidateOrderCreditPaymentType())
        Assert.Equal("This field must be filled:", GGCI.Error.Description)
        Config.OrderCreditPaymentType.Value = "CB"
        Config.OCreditPayment_CompanyCode.Value = "01"
        Config.MandatoryFields(EMandatoryField.EMFMail) = True
        Assert.True(Config.Update(New GBString("L9")))
        ' The payment type is stored, but 'CB' does not yet exist for company '01', so the check
        ' still fails; after the insert it passes on a fresh read.
        Assert.False(Config.ValidateOrderCreditPaymentType())
        Assert.True(GGCI.ExecuteQuery("INSERT INTO PaymentType (CompanyCode, Code, Label) VALUES ('01', 'CB', 'Card')"))
        Dim Read As New GCConfig
        Assert.True(Read.Find(New GBString("L9")))
        Assert.Equal("CB", Read.OrderCreditPaymentType.Value)
        Assert.True(Read.MandatoryFields(EMandatoryField.EMFMail))
        Assert.True(Read.ValidateOrderCreditPaymentType())
    End Sub

    <Fact>
    Public Sub MilesCardsFollowTheirOwnersContract()
        Dim Owner As GClient = NewClient("MI", "C1", "Roux"), Linked As GClient = NewClient("MI", "C2", "Roux")
        ' The owner's miles card carries the contract code K1.
        Dim OwnerCard As New GBadgeHisto With {.CardType = GData.GDeclaration.ECardType.CTMiles}
        OwnerCard.CompanyCode.Value = "MI"
        OwnerCard.Client_Code.Value = Owner.Code.Value
        OwnerCard.NumBadge.Value = "M1"
        OwnerCard.ContractCode.Value = "K1"
        Assert.True(M.AddNewBadgeHisto(OwnerCard, True, GGCI.MDB))
        ' The linked card names the owner client through its MilesOwner fields and has no contract
        ' code of its own.
        Dim LinkedCard As New GBadgeHisto With {.CardType = GData.GDeclaration.ECardType.CTMiles}
        LinkedCard.CompanyCode.Value = "MI"
        LinkedCard.Client_Code.Value = Linked.Code.Value
        LinkedCard.NumBadge.Value = "M2"
        LinkedCard.MilesOwner_CompanyCode.Value = "MI"
        LinkedCard.MilesOwner_Code.Value = Owner.Code.Value
        Assert.True(M.AddNewBadgeHisto(LinkedCard, True, GGCI.MDB))
        Assert.True(M.FindBadgeHistoFromClientAndSerialNumber(Owner.CompanyCode, New GBString("M1"), Owner.Code, True, OwnerCard))
        OwnerCard.ContractCode.Value = "K2"
        ' Updating the owner's contract to K2 also writes K2 on the linked card, so two rows carry
        ' it.
        Assert.True(M.UpdateBadgeHisto(OwnerCard, True))
        Assert.Equal(2, Count("SELECT COUNT(*) FROM BadgeHisto WHERE CompanyCode='MI' AND ContractCode='K2'"))
    End Sub
End Class
