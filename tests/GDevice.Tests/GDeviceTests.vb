''' <summary>
''' GDevice on a copy of the site: GDevice.ini, the print request queue, last ticket numbers and
''' chip serial numbers.
''' </summary>
Public Class GDeviceTests
    ''' <summary>
    ''' TestSite.Prepare runs for each test instance and gives the site root used for the Local
    ''' paths below.
    ''' </summary>
    Private ReadOnly mSite As String = TestSite.Prepare()
    ''' <summary>
    ''' GDev is the shared global device object, so Save and Init in one test act on the same state
    ''' that later tests see.
    ''' </summary>
    Private ReadOnly GDev As GGDevice = GDevGlobal.GDev

    Public Sub New()
        ' Every test starts from a GDev.Init that has succeeded.
        Assert.True(GDev.Init())
    End Sub

    ''' <summary>
    ''' Every device that Save writes is read back by Init; the printers are also read as the
    ''' remote printers of another site.
    ''' </summary>
    <Fact>
    Public Sub SaveWritesGDeviceIniThatInitReadsBack()
        ' Empties the printer and reader lists that AddNew appends to, so only the devices added
        ' below are saved.
        GDev.ResetPrintersAndReaders()
        ' A local printer whose connection is this site's Local folder. The comma inside Param and
        ' the negative offset must survive the round trip.
        Dim Card As New GPrinter With {.Connection = GB.GLocalPath, .IsLocal = True, .PrinterName = "Card", .Param = "DISC,/tmp", .dx = 2, .dy = -3, .cut = 1,
                                       .PrinterType = GPrinterType.GetKnownPrinterType(EPrinterType.EKD35)}
        Dim Paper As New GDevPaper With {.PaperSourceCode = EPaperSource.Back}
        Paper.CompanyCode.Value = "1"
        Paper.PaperCode.Value = "P-7"
        ' Papers are keyed by string; key "12" is read back after reload.
        Card.Papers.Add(Paper, "12")
        Card.AddNew()
        ' A printer of another site: its connection is that site's Local folder and it carries the
        ' other site's printer code 4, so it is read back with IsLocal False.
        Dim Remote As New GPrinter With {.Connection = "/other/Local", .PrinterName = "Far", .DistantPrinterCode = 4,
                                         .PrinterType = GPrinterType.GetKnownPrinterType(EPrinterType._TCPDF)}
        Remote.AddNew()
        Dim Magnetic As New GReader With {.TimeOut = 15, .Swalling = True}
        Magnetic.SetReaderTC42("COM2,9600,E,7,1")
        Magnetic.AddNew()
        Dim CardReader As New GReader
        ' This reader is bound to the Card printer object. After the reload it must point to the
        ' reloaded printer, not to a copy.
        CardReader.SetReaderPrinter(Card)
        CardReader.AddNew()
        ' Each SaveAll call stores the supports of one SupportTypeEnum, so print and cancel
        ' supports are kept apart.
        GDSupport.SaveAll({New GDSupport("1", "S1", Card, PrinterSource.Front)}, SupportTypeEnum.Print)
        GDSupport.SaveAll({New GDSupport("2", "S2", Card, PrinterSource.Back)}, SupportTypeEnum.Cancel)
        ' The magnetic reader's support view has no printer source, which is read back as
        ' PrinterSource.None.
        GDSupportView.SaveAll({New GDSupportView("1", "S1", CardReader, PrinterSource.Back), New GDSupportView("3", "S3", Magnetic, Nothing)})
        GDev.AddNewCamera(2, True)
        Dim PT As New GPT With {.Automatic = True, .PTCode = "SIM", .Param = "127.0.0.1:8888", .wait = True, .Question = True}
        PT.AddPaymentLink(New GPTLink("CASH", "CB"))
        GPT.SavePT(PT)
        Dim Display As New GDisplay With {.ExistDisplay = True, .Param = "COM1", .Message = "Welcome"}
        Display.DisplayType.Code = EDisplayType.EDTCD5220
        Display.DisplayType.Label.Value = "Pole"
        GDev.AddNewDisplay(Display)
        GDev.AddNewTouchScreen(True)
        GCashDrawer.CashDrawer = New GCashDrawer With {.UseCashDrawer = True, .PrinterName = "Drawer", .PulseLength = 120}
        GDev.FiscalDevice.Params = New GFiscalDeviceParams With {.Enabled = True, .CommunicationChannel = "COM3", .DeviceId = "7"}
        ' One Save writes all the devices set up above to GDevice.ini.
        Assert.True(GDev.Save())

        GDev.ResetPrintersAndReaders()
        ' Resetting and then calling Init on a new GGDevice makes the assertions below see only
        ' what was read back from the file.
        Assert.True(New GGDevice().Init())
        Dim Printers() As GPrinter = GPrinter.GetAllPrinters
        ' Printers come back in the order they were added.
        Assert.Equal({"Card", "Far"}, Array.ConvertAll(Printers, Function(P) P.PrinterName))
        Assert.True(Printers(0).IsLocal)
        Assert.Equal({"DISC,/tmp", "2", "-3", "1"}, {Printers(0).Param, CStr(Printers(0).dx), CStr(Printers(0).dy), CStr(Printers(0).cut)})
        Assert.Equal("P-7", Printers(0).Papers("12").PaperCode.Value)
        Assert.False(Printers(1).IsLocal)
        Assert.Equal("/other/Local", Printers(1).Connection)
        Assert.Equal(4S, Printers(1).DistantPrinterCode)
        Dim Readers() As GReader = GReader.GetAllReaders
        Assert.Equal("COM2,9600,E,7,1", Readers(0).ParamTC42)
        Assert.True(Readers(0).Swalling)
        Assert.Equal(15S, Readers(0).TimeOut)
        ' Assert.Same checks object identity: the reader's printer link is resolved to the
        ' reloaded printer object.
        Assert.Same(Printers(0), Readers(1).Printer)
        Assert.Same(PrinterSource.Front, GDSupport.Find("1", "S1", SupportTypeEnum.Print).PrinterSource)
        Assert.Same(Printers(0), GDSupport.Find("2", "S2", SupportTypeEnum.Cancel).Printer)
        Assert.Same(Readers(1), GDSupportView.Find("1", "S1").Reader)
        Assert.Same(PrinterSource.None, GDSupportView.Find("3", "S3").ReaderSource)
        Dim Camera As New GCamera
        Assert.True(GDev.FindCamera(Camera))
        Assert.True(Camera.NumDriver = 2 AndAlso Camera.DirectShow)
        PT = GPT.FindPT()
        Assert.True(PT.Automatic AndAlso PT.wait AndAlso PT.Question)
        Assert.Equal("SIM|127.0.0.1:8888|CASH|CB", PT.PTCode & "|" & PT.Param & "|" & PT.PaymentLinks(0).G7Type & "|" & PT.PaymentLinks(0).PTMode)
        Display = New GDisplay
        Assert.True(GDev.FindDisplay(Display))
        Assert.Equal(EDisplayType.EDTCD5220, Display.DisplayType.Code)
        Assert.Equal("COM1|Welcome|Pole", Display.Param & "|" & Display.Message & "|" & Display.DisplayType.Label.Value)
        Assert.True(GDev.TouchScreenIsUsed)
        Assert.Equal("Drawer|120", GCashDrawer.CashDrawer.PrinterName & "|" & GCashDrawer.CashDrawer.PulseLength)
        Assert.True(GCashDrawer.CashDrawer.UseCashDrawer)
        Assert.Equal("COM3|7", GDev.FiscalDevice.Params.CommunicationChannel & "|" & GDev.FiscalDevice.Params.DeviceId)

        Dim Site As String = IO.Path.Combine(mSite, "Local", "LocalIni", "GDevice.ini")
        ' FindAllDistantPrinters reads the printers from a given GDevice.ini path. Here it is this
        ' site's own file under Local/LocalIni, the file Save wrote, read as if it were another
        ' site's.
        Assert.Equal({"Card", "Far"}, Array.ConvertAll(GGDevice.FindAllDistantPrinters(Site), Function(P) P.PrinterName))
    End Sub

    ''' <summary>
    ''' Deleting a printer renumbers the others and drops its supports and readers.
    ''' </summary>
    <Fact>
    Public Sub DeletedPrinterTakesItsSupportsAndReaders()
        GDev.ResetPrintersAndReaders()
        Dim Types() As GPrinterType = GPrinterType.GetAllPrinterTypes(False)
        ' The first two known printer types are enough to tell the two printers apart.
        Dim First As New GPrinter With {.PrinterType = Types(0), .PrinterName = "A"}, Second As New GPrinter With {.PrinterType = Types(1), .PrinterName = "B"}
        First.AddNew()
        Second.AddNew()
        Dim Reader As New GReader
        Reader.SetReaderPrinter(First)
        Reader.AddNew()
        GDSupport.SaveAll({New GDSupport("1", "S1", First, PrinterSource.Front), New GDSupport("1", "S2", Second, PrinterSource.Roll)}, SupportTypeEnum.Print)
        GDSupportView.SaveAll({New GDSupportView("1", "S1", Reader, PrinterSource.Back)})
        ' Deleting printer 1 renumbers Second to 1, drops the S1 support that used First (leaving
        ' S2), removes the reader bound to First and the support view that went through that
        ' reader.
        Assert.True(First.Delete())
        Assert.Same(Second, GPrinter.GetPrinter(1))
        Assert.Equal(1, GDSupport.GetAll(SupportTypeEnum.Print).Length)
        Assert.Empty(GReader.GetAllReaders)
        Assert.Empty(GDSupportView.GetAll)
    End Sub

    ''' <summary>
    ''' Requests wait, are found, are held back by a pause and are cancelled; photos are
    ''' deleted by pattern.
    ''' </summary>
    <Fact>
    Public Sub PrintRequestQueue()
        For N As Integer = 1 To 2
            ' Each request becomes a .req file in PRINT\WAIT named cash desk, request number,
            ' printer code and a fourth part, e.g. Q1_1_2_0.req; the finders below take 2 and 0
            ' for those last two parts.
            Dim Request As New GRequest With {.LocalPrinterCode = 2, .RequestType = ERequestType.ERTCancel, .Data = "Ticket " & N}
            Request.CashDeskCode.Value = "Q1"
            Request.NumRequest.Value = CStr(N)
            Assert.True(Request.AddNew())
        Next
        ' Counting uses a file name pattern, so "Q1_*" matches both requests of cash desk Q1.
        Assert.Equal(2, GDev.CountRequestWait("Q1_*"))
        Dim Found As GRequest = Nothing
        Assert.True(GDev.FindRequestInWait(New GBString("Q1"), New GBString("2"), 2, 0, Found))
        Assert.Equal("Ticket 2", Found.Data)
        Assert.Equal("Cancel", GDev.GetRequestType(Found.RequestType))
        ' The request is still waiting, so the in-process search fails.
        Assert.False(GDev.FindRequestInProcess(New GBString("Q1"), New GBString("2"), 2, 0, Found))
        ' While printer 2 is paused, FindRequestWait finds nothing, and the waiting request reads
        ' back with the status "Paused".
        Assert.True(GDev.StartPausePrint(2))
        Assert.True(GDev.GetPausePrint())
        Assert.False(GDev.FindRequestWait(New GRequest))
        Assert.True(GDev.GetRequest(GB.ConcatDirectoryFile(GB.GLocalPath, "PRINT\WAIT\Q1_1_2_0.req"), Found))
        Assert.Equal("Paused", GDev.GetStatus(Found.Status))
        ' Once the pause ends, the waiting request is found again.
        GDev.StopPausePrint(2)
        Assert.True(GDev.FindRequestWait(New GRequest))
        ' The pattern "Q1_1_*" cancels request 1 only, leaving one waiting.
        GDev.CancelRequest("Q1_1_*")
        Assert.Equal(1, GDev.CountRequestWait("Q1_*"))
        ' The print engine takes the other request into the folder that Init made.
        IO.File.Move(GB.ConcatDirectoryFile(GB.GLocalPath, "PRINT\WAIT\Q1_2_2_0.req"), IO.Path.Combine(mSite, "Local", "Print", "InProcess", "Q1_2_2_0.req"))
        Assert.True(GDev.FindRequestInProcess(New GBString("Q1"), New GBString("2"), 2, 0, Found))
        Assert.Equal("In process", GDev.GetStatus(Found.Status))
        ' Cancels the remaining Q1 request by pattern.
        GDev.CancelRequest("Q1_*")

        Dim Photos As String = IO.Path.Combine(mSite, "Local", "Print", "Photo")
        IO.File.WriteAllText(IO.Path.Combine(Photos, "C1_1.jpg"), "")
        IO.File.WriteAllText(IO.Path.Combine(Photos, "C2_1.jpg"), "")
        ' Photos are deleted by file name pattern: only C1_1.jpg matches "C1_*".
        GDev.DeletePhoto("C1_*")
        Assert.Equal({"C2_1.jpg"}, Array.ConvertAll(IO.Directory.GetFiles(Photos), Function(F) IO.Path.GetFileName(F)))
    End Sub

    ''' <summary>
    ''' The last number is kept per company and cash desk; a new one replaces it.
    ''' </summary>
    <Fact>
    Public Sub LastTicketNumberPerCashDesk()
        Dim Last As GLastTicketNumber = Nothing
        ' Numbers are kept per company and cash desk pair: (1,T1), (1,T2) and (2,T1) are separate,
        ' and the second save for (1,T1) replaces 10 with 11.
        Assert.True(GDev.SaveLastTicketNumber(New GBString("1"), New GBString("T1"), 10))
        Assert.True(GDev.SaveLastTicketNumber(New GBString("1"), New GBString("T2"), 20))
        Assert.True(GDev.SaveLastTicketNumber(New GBString("2"), New GBString("T1"), 30))
        Assert.True(GDev.SaveLastTicketNumber(New GBString("1"), New GBString("T1"), 11))
        Assert.True(GDev.FindLastTicketNumber(New GBString("1"), New GBString("T1"), Last))
        Assert.Equal(11L, Last.TicketNumber.Value)
        Assert.True(GDev.FindLastTicketNumber(New GBString("1"), New GBString("T2"), Last))
        Assert.Equal(20L, Last.TicketNumber.Value)
        Assert.True(GDev.FindLastTicketNumber(New GBString("2"), New GBString("T1"), Last))
        Assert.Equal(30L, Last.TicketNumber.Value)
        ' The pair (2,T2) was never saved, so the search fails.
        Assert.False(GDev.FindLastTicketNumber(New GBString("2"), New GBString("T2"), Last))
    End Sub

    ''' <summary>
    ''' Chip lists, check digit, serial numbers, style conversion and the other item lists.
    ''' </summary>
    <Fact>
    Public Sub ChipsAndItemLists()
        Assert.Equal(10, GDev.MakeItemListChips(False).Count)
        ' Index 8 holds chip type 9; its label is the number padded to two characters followed by
        ' the name.
        Assert.Equal(" 9 KC ISO", GDev.MakeItemListChips(False)(8).Label)
        Assert.True(GDev.MakeItemListChips(True).Count > 10)
        ' The serial number forms prefix the chip type's number 9 and a dash; only the "With" form
        ' adds a dash and the check digit 4.
        Assert.Equal(4, GGDevice.CalculateCheckDigit(EChipType.KCISO, "7992739871"))
        Assert.Equal("9-7992739871-4", GGDevice.MakeSerialNumberWithCheckDigit(EChipType.KCISO, "7992739871"))
        Assert.Equal("9-7992739871", GGDevice.MakeSerialNumberWithoutCheckDigit(EChipType.KCISO, "7992739871"))
        Dim ChipId As EChipType, Number As String = "old"
        ' The part after the underscore is parsed: chip id 3 before the first dash, serial 12345
        ' next, and the trailing check digit 7 is dropped.
        Assert.True(GGDevice.ExtractChipIdAndSerialNumber("X_3-12345-7", ChipId, Number))
        Assert.Equal({3, "12345"}, {CInt(ChipId), Number})
        ' "A" is not a chip id, so parsing fails and the outputs keep the values from the previous
        ' call.
        Assert.False(GGDevice.ExtractChipIdAndSerialNumber("A-54321", ChipId, Number))
        Assert.Equal({3, "12345"}, {CInt(ChipId), Number})
        ' Combined field style flags map to the matching combined FontStyle flags.
        Assert.Equal(FontStyle.Bold Or FontStyle.Underline, GGDevice.ConvertGDevStyleToFontStyle(EFieldStyle.EFSBold Or EFieldStyle.EFSUnderLine))
        Assert.Equal("Roll", GDev.FindPaperSourceLabel(EPaperSource.Roll))
        Assert.Contains(GDev.MakeItemListPaperSource(), Function(I) I.Label = "Tray")
        Assert.Equal(" 4 NXP", GDev.MakeItemListManufacturers(True)(3).Label)
        ' The error item list does not contain an item with code "17".
        Assert.DoesNotContain(GDev.MakeErrorItemList(), Function(I) I.Code = "17")
    End Sub

    ''' <summary>
    ''' A cash drawer on a printer that is not installed is not opened, and GDev.Error says why.
    ''' </summary>
    <Fact>
    Public Sub CashDrawerNeedsAnInstalledPrinter()
        Dim Drawer As New GCashDrawer With {.UseCashDrawer = True, .PrinterName = "No such printer"}
        ' The drawer is not opened when its printer is not installed, and the reason is left in
        ' GDev.Error.
        Assert.False(Drawer.OpenCashDrawer())
        Assert.Equal("The cash drawer's printer is not installed", GDev.Error.Description)
    End Sub
End Class
