''' <summary>
''' GData on the shipped G7 schema, in a copy of the site, with a supplier company and one row or
''' two of each kind of data added.
''' </summary>
Public Class GDataTests
    ''' <summary>
    ''' A shared read-only initializer, so Setup runs once for the class, and each test's
    ''' constructor only asserts its result.
    ''' </summary>
    Private Shared ReadOnly mReady As Boolean = Setup()
    ''' <summary>
    ''' The shared GDGlobal.GD instance; state set on it, such as CompanyCode below, is seen by
    ''' every later test.
    ''' </summary>
    Private ReadOnly GD As GGData = GDGlobal.GD
    Private ReadOnly Company As New GCompany

    ''' <summary>
    ''' Seeds the shipped schema with positional INSERTs, in its column order, before GD.Init runs
    ''' on the seeded data. Company '02' becomes a config supplier of '01', which the supplier
    ''' searches and the IN list test use. The two Price rows for ticket 'T' differ only in start
    ''' date and amount; the later one has not started yet, so the price found today is 50.
    ''' </summary>
    Private Shared Function Setup() As Boolean
        TestSite.Prepare()
        Dim MDB As New GMDB
        Assert.True(MDB.Init("G7"))
        For Each Query As String In {"INSERT INTO Company (Code, Name) VALUES ('02', 'Supplier')", "INSERT INTO ConfigSupplier VALUES ('01', '02')",
                "INSERT INTO CashierRight VALUES ('01', 'USER', 'SDeviceConfiguration')",
                "INSERT INTO Unit VALUES ('01', 'J', 'Day', 1, 1)", "INSERT INTO Unit VALUES ('02', 'H', 'Hour', 2, 1)",
                "INSERT INTO ProductType VALUES ('01', 'AD', 'Adult')", "INSERT INTO ProductType VALUES ('02', 'CH', 'Child')",
                "INSERT INTO CustomerType VALUES ('01', 'N', 'Normal')", "INSERT INTO PriceGroup VALUES ('01', 'PG', 'Public')",
                "INSERT INTO Price VALUES ('01', 'PG', '01', 'T', 2, '978', '2020-01-01', 50, 0)", "INSERT INTO Price VALUES ('01', 'PG', '01', 'T', 2, '978', '2099-01-01', 99, 0)",
                "INSERT INTO Ticket VALUES ('01', 'T', 'Day pass', '01', 'J', 1, 3, '01', 'AD', '01', 'N')",
                "INSERT INTO Ticket VALUES ('02', 'H1', 'Hour pass', '02', 'H', 1, 1, '02', 'CH', '01', 'N')",
                "INSERT INTO ContractCustomer VALUES ('01', 'C1', 'Acme', NULL)",
                "INSERT INTO InfoList VALUES ('01', 'CT', 'Client types', 1)", "INSERT INTO InfoListItem VALUES ('01', 'CT', 'P', 'Private')",
                "INSERT INTO InfoListItem VALUES ('01', 'CT', 'B', 'Business')",
                "INSERT INTO MoreInfo VALUES ('01', 'PH', 'Photo', 2, NULL)", "INSERT INTO MoreInfo VALUES ('01', 'KD', 'Kind', 3, 'CT')",
                "INSERT INTO Support VALUES ('01', 'S1', 'Card', 1)", "INSERT INTO Support VALUES ('01', 'S2', 'Paper', NULL)",
                "INSERT INTO Paper VALUES ('01', 'P1', 'Thermal')", "INSERT INTO PaymentType VALUES ('01', 'CA', 'Cash')"}
            ' Each query is passed as the assertion message, so a failing insert is reported by
            ' its text.
            Assert.True(MDB.ExecuteQuery(Query), Query)
        Next
        ' The cash desk's last column is bound to Environment.MachineName.
        Assert.True(MDB.ExecuteQuery("INSERT INTO CashDesk VALUES ('01', '1', 'Desk 1', @p0)", Environment.MachineName))
        Return GDGlobal.GD.Init()
    End Function

    Public Sub New()
        Assert.True(mReady)
        ' Loads company '01' into Company for every test.
        Assert.True(GD.FindCompany(New GBString("01"), Company))
    End Sub

    Private Shared Function Codes(ByVal List As GItemList) As String
        ' Comma-joined item codes make list contents easy to compare, e.g. "AD,CH".
        Return String.Join(",", List.Select(Function(I) I.Code))
    End Function

    Private Function Connect(ByVal Code As String, ByVal Password As String, ByVal Cashier As GCashier, Optional ByVal CashDesk As GCashDesk = Nothing) As Boolean
        ' With no cash desk passed, the fourth argument is True and a new GCashDesk is given;
        ' otherwise it is False and the given desk is used.
        Return GD.Connect(New GBString("01"), New GBString(Code), New GBString(Password), CashDesk Is Nothing, Cashier, If(CashDesk, New GCashDesk))
    End Function

    <Fact>
    Public Sub RightsComeFromTheCashiersRows()
        Dim Cashier As New GCashier
        Assert.True(Connect("USER", "1111", Cashier))
        Assert.False(Cashier.IsAdmin)
        ' USER has exactly one CashierRight row. Allow matches the full right name, so the longer
        ' "...Upd" name is refused, and the refused name is left in GD.Error.Info.
        Assert.True(Cashier.Allow("SDeviceConfiguration"))
        Assert.False(Cashier.Allow("SDeviceConfigurationUpd"))
        Assert.Equal("SDeviceConfigurationUpd", GD.Error.Info)
    End Sub

    <Fact>
    Public Sub FindersReadTheRows()
        Dim Unit As New GUnit, ProductType As New GProductType, PaymentType As New GPaymentType, PriceGroup As New GPriceGroup
        Dim Ticket As New GTicket, Price As New GBDouble, PerUnit As Boolean, Today As New GBDate(Now)
        Assert.True(GD.FindUnit(New GBString("01"), New GBString("J"), Unit))
        ' Unit 'J' was inserted with reference value 1, which is read back as ERUDay.
        Assert.Equal(GDeclaration.ERefUnit.ERUDay, Unit.RefUnit)
        Assert.False(GD.FindUnit(New GBString("01"), New GBString("X"), Unit))
        Assert.Equal("Unit not found", GD.Error.Description)
        Assert.True(GD.FindProductType(New GBString("02"), New GBString("CH"), ProductType) AndAlso ProductType.Label.Value = "Child")
        Assert.True(GD.FindPaymentType(New GBString("01"), New GBString("CA"), PaymentType) AndAlso PaymentType.Label.Value = "Cash")
        ' False searches company '01' only; the first ticket is 'T', whose max unit count is 3.
        Assert.True(GD.FindFirstTicket(Company, False, Ticket) AndAlso Ticket.MaxUnit = 3)
        Assert.True(GD.FindPriceGroup(Company.Code, New GBString("PG"), PriceGroup))
        ' Price for ticket 'T' at quantity 2 in the main currency on today's date: only the row
        ' that has already started applies, giving 50.
        Assert.True(PriceGroup.FindPriceWithDate(Ticket, 2, GD.MainCurrency.Code, Today, Price, PerUnit))
        Assert.Equal(50.0, Price.Value)
        ' FormatCurr applies the "###,##0.00" format and then appends the currency code after a
        ' space.
        Assert.Equal(Format(1234.5, "###,##0.00") & " EUR", GD.MainCurrency.FormatCurr(1234.5))
        Assert.Equal(1, GDataProxy.GetSupport(New GCodeAndCompany("S1", "01")).MediaKind)
        ' Support 'S2' was stored with a NULL media kind, which is read back as Nothing.
        Assert.Null(GDataProxy.GetSupport(New GCodeAndCompany("S2", "01")).MediaKind)
        Assert.Equal("Desk 1", GDataProxy.GetCashDesk(New GCodeAndCompany("1", "01")).Label.Value)
        Assert.Equal("Ski resort", GDataProxy.GetCompany(New GBString("01")).Name.Value)
        ' Set before GetSystemInfoList, which is given no company code.
        GD.CompanyCode.Value = "01"
        Dim InfoList As GInfoList = GD.GetSystemInfoList(GDeclaration.EInfoListType.ELTClientType), Item As New GInfoListItem
        Assert.Equal("CT", New GBString(InfoList.Code).Value)
        Assert.True(GD.FindInfoList(Company.Code, New GBString("CT"), InfoList) AndAlso InfoList.FindFirstInfoListItem(Item))
        ' The items come back as 'B' then 'P', although 'P' was inserted first, and the walk ends
        ' after the second item.
        Assert.True(Item.Code.Value = "B" AndAlso InfoList.FindNextInfoListItem(Item) AndAlso Item.Code.Value = "P" AndAlso Not InfoList.FindNextInfoListItem(Item))
    End Sub

    <Fact>
    Public Sub SearchesWalkTheCompanyAndItsSuppliers()
        Dim Found As New List(Of String), Ticket As New GTicket, Paper As New GPaper, MoreInfo As New GMoreInfo, Customer As New GContractCustomer
        ' True widens the search to company '01' and its supplier '02'. '02' has no tickets, so
        ' this walk and the all-companies walk below both yield T and H1.
        Dim More As Boolean = GD.FindFirstTicket(Company, True, Ticket)
        While More
            Found.Add(Ticket.Code.Value)
            More = GD.FindNextTicket(Ticket)
        End While
        ' FindNextTicket continues whichever FindFirst search started last.
        More = GD.FindFirstTicketAllCompanies(Ticket)
        While More
            Found.Add(Ticket.Code.Value)
            More = GD.FindNextTicket(Ticket)
        End While
        Assert.Equal("T,H1,T,H1", String.Join(",", Found))
        Assert.True(GD.FindFirstPaper(Company.Code, True, Paper) AndAlso Paper.Label.Value = "Thermal" AndAlso Not GD.FindNextPaper(Paper))
        ' 'KD', the one linked to info list 'CT', is returned before 'PH', although it was
        ' inserted after it; the next call then yields 'PH', the photo kind.
        Assert.True(GD.FindFirstMoreInfo(Company, False, MoreInfo) AndAlso MoreInfo.InfoListCode.Value = "CT" AndAlso GD.FindNextMoreInfo(MoreInfo))
        Assert.Equal(GDeclaration.EMoreInfoType.MoreInfoPhoto, MoreInfo.MIType)
        Assert.True(GD.FindFirstContractCustomer(Company, False, Customer) AndAlso Customer.Name.Value = "Acme" AndAlso Not GD.FindNextContractCustomer(Customer))
        ' The singleton collection gives the same customer, and its NULL external reference reads
        ' back as IsNull.
        Assert.True(GContractCustomerCollection.GetInstance.FindFirstContractCustomer(Company, True, Customer) AndAlso Customer.ExternalRef.IsNull)
    End Sub

    <Fact>
    Public Sub ItemListsTakeTheCompanyItsSuppliersOrAll()
        Assert.True(Company.IsOtherConfigSuppliers)
        ' With suppliers included, the company code is rendered as an IN list of '01' and its
        ' supplier '02'; without them it is a plain equality.
        Assert.Equal(" IN ('01','02')", Company.ConfigCodeToSQLEgal(True))
        Assert.Equal("='01'", Company.ConfigCodeToSQLEgal(False))
        Assert.Equal(2, GCompany.GetAllCompanies.Length)
        Assert.Equal("01 Ski resort", GCompany.MakeItemList()(0).Label)
        ' Each label is the code followed by the label; the WithoutCode variant keeps only the
        ' label.
        Assert.Equal("J Day", GUnit.MakeItemList(Company, False).Single.Label)
        Assert.Equal("Day,Hour", String.Join(",", GUnit.MakeItemListWithoutCode(Company, True).Select(Function(I) I.Label)))
        Assert.Equal("AD,CH", Codes(GProductType.MakeItemListAllCompanies))
        Assert.Equal("N", Codes(GCustomerType.MakeItemList(Company, True)))
        Assert.Equal("PG", Codes(GPriceGroup.MakeItemListWithoutCode(Company, False)))
        Assert.Equal("C1 Acme", GContractCustomer.MakeItemList(Company, False).Single.Label)
        Assert.Equal("PH", Codes(GMoreInfo.MakeItemList(Company, True, GDeclaration.EMoreInfoType.MoreInfoPhoto)))
        Assert.Equal("S1,S2", Codes(GSupport.MakeItemList(Company, True)))
        Assert.Equal("CA", Codes(GPaymentType.MakeItemList(Company, False)))
        Assert.Equal("1", Codes(GCashDesk.MakeItemList(Company)))
        ' Ticket 'T' uses unit 'J' with counts 1 to 3; each item's code is the unit code followed
        ' by the count, and the label is the count followed by the unit label, e.g. "2 Day" at
        ' index 1.
        Assert.Equal("J1,J2,J3", Codes(GTicket.MakeItemListUnitAndUsage(Company, False, False)))
        Assert.Equal("2 Day", GTicket.MakeItemListUnitAndUsage(Company, False, False)(1).Label)
        Assert.Equal("AD,CH", Codes(GTicket.MakeItemListProductType(Company, True, False)))
    End Sub
End Class
