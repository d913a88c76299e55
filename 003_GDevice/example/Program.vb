''' <summary>
''' The GDevice calls that GUIDevice does not make: the print request queue, the last ticket
''' number of a cash desk, and chip serial numbers with their check digits.
''' </summary>
Module Program
    Sub Main()
        ' GDev is the library's global instance, and every later call needs Init to have
        ' succeeded, so a failure ends the program.
        Dim GDev As GGDevice = GDevGlobal.GDev
        If Not GDev.Init() Then
            Console.WriteLine("Init failed: " & GDev.Error.ToString)
            Return
        End If

        Console.WriteLine("-- Print request queue")
        For N As Integer = 1 To 2
            ' This makes two requests for local printer 1 of cash desk C1, numbered 1 and 2.
            Dim Request As New GRequest With {.LocalPrinterCode = 1, .RequestType = ERequestType.ERTPrint, .Data = "Ticket " & N}
            Request.CashDeskCode.Value = "C1"
            Request.NumRequest.Value = CStr(N)
            Request.AddNew()
        Next
        ' CancelRequest below gets the same pattern, so this count and the one after it show what
        ' the cancel removed.
        Console.WriteLine("Waiting requests of cash desk C1: " & GDev.CountRequestWait("C1_*"))
        Dim Found As GRequest = Nothing
        ' Found is read only when the lookup succeeds.
        If GDev.FindRequestInWait(New GBString("C1"), New GBString("2"), 1, 0, Found) Then
            Console.WriteLine("Request 2: " & Found.Data & ", " & GDev.GetRequestType(Found.RequestType) & ", " & GDev.GetStatus(Found.Status))
        End If
        Dim NextRequest As New GRequest
        ' FindRequestWait is called once while printer 1 is paused and again after the pause ends,
        ' reusing NextRequest both times.
        GDev.StartPausePrint(1)
        Console.WriteLine("Printer 1 paused: " & GDev.GetPausePrint() & ", a request to print: " & GDev.FindRequestWait(NextRequest))
        GDev.StopPausePrint(1)
        If GDev.FindRequestWait(NextRequest) Then Console.WriteLine("Next request to print: " & NextRequest.NumRequest.ToString & " (" & NextRequest.Data & ")")
        GDev.CancelRequest("C1_*")
        Console.WriteLine("Waiting requests after cancelling C1_*: " & GDev.CountRequestWait("C1_*"))

        Console.WriteLine("-- Last ticket number")
        Dim Last As GLastTicketNumber = Nothing
        ' C1 is saved twice, with 1041 and then 1042, and its lookup shows which value is kept. C3
        ' is never saved, so the none branch prints whenever the lookup returns False.
        GDev.SaveLastTicketNumber(New GBString("1"), New GBString("C1"), 1041)
        GDev.SaveLastTicketNumber(New GBString("1"), New GBString("C2"), 77)
        GDev.SaveLastTicketNumber(New GBString("1"), New GBString("C1"), 1042)
        For Each CashDesk As String In {"C1", "C2", "C3"}
            If GDev.FindLastTicketNumber(New GBString("1"), New GBString(CashDesk), Last) Then
                Console.WriteLine("Cash desk " & CashDesk & ": " & Last.TicketNumber.ToString)
            Else
                Console.WriteLine("Cash desk " & CashDesk & ": none")
            End If
        Next

        Console.WriteLine("-- Chips")
        For Each Item As GItem In GDev.MakeItemListChips(False)
            Console.WriteLine(Item.Label)
        Next
        ' Serial is built once and reused below inside the PRINT_ text.
        Dim Serial As String = GGDevice.MakeSerialNumberWithCheckDigit(EChipType.KCISO, "7992739871")
        Console.WriteLine("Check digit of 9 / 7992739871: " & GGDevice.CalculateCheckDigit(EChipType.KCISO, "7992739871"))
        Console.WriteLine("Serial number: " & Serial & ", without check digit: " & GGDevice.MakeSerialNumberWithoutCheckDigit(EChipType.KCISO, "7992739871"))
        ' Chip and Number are filled by each extraction. When an extraction fails, the line prints
        ' "not a serial number" and not their values.
        Dim Chip As EChipType
        Dim Number As String = ""
        For Each Text As String In {"PRINT_" & Serial, "4-123456", "bad"}
            Console.WriteLine("Extract " & Text & ": " & If(GGDevice.ExtractChipIdAndSerialNumber(Text, Chip, Number), CInt(Chip) & " / " & Number, "not a serial number"))
        Next
    End Sub
End Module
