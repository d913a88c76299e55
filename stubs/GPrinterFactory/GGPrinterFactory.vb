' Stands in for the printer driver factory and its drivers: a driver writes what it would send to the printer into a file under GLocalPath\Devices.

Public Class GGPrinterFactory
    ''' <summary>
    ''' The driver of the printer, or Nothing when its type is unknown.
    ''' </summary>
    Public Shared Function CreatePrinterDriver(ByVal Printer As GDevice.GPrinter) As GDevice.GPrinterDriver
        If Printer.PrinterType Is Nothing Then Return Nothing
        Return New FilePrinterDriver(Printer)
    End Function
End Class

''' <summary>
''' Where a device's output goes, from its connection parameter. A port, printer or folder that
''' does not exist gives Nothing and the reason in ErrMsg.
''' </summary>
Public NotInheritable Class DeviceFiles
    Public Shared Function DevicesFolder(ByVal Name As String) As String
        Dim Folder As String = GBasic.GBGlobal.GB.ConcatDirectoryFile(GBasic.GBGlobal.GB.GLocalPath, "Devices\" & Name)
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    Public Shared Function SafeName(ByVal Name As String) As String
        For Each C As Char In IO.Path.GetInvalidFileNameChars.Concat({"\"c, ":"c})
            Name = Name.Replace(C, "_"c)
        Next
        Return Name.Trim("_"c)
    End Function

    ''' <summary>
    ''' The file of a serial port that the machine lists, e.g. "COM1,9600,N,8,1".
    ''' </summary>
    Public Shared Function SerialFile(ByVal Param As String, ByRef ErrMsg As String) As String
        Dim Port As String = Param.Split(","c)(0)
        If GBasicCS.Tool.GetSerialPortNames.Contains(Port) Then Return IO.Path.Combine(DevicesFolder("Serial"), SafeName(Port) & ".txt")
        ErrMsg = "Serial port not found: " & Port
        Return Nothing
    End Function

    ''' <summary>
    ''' The file of a printer connection (mdiPrinter's Param forms).
    ''' </summary>
    Public Shared Function PrinterFile(ByVal Printer As GDevice.GPrinter, ByRef ErrMsg As String) As String
        Dim P As String = Printer.Param
        Dim Value As String = If(P.Contains(","), P.Substring(P.IndexOf(","c) + 1), "")
        If P.StartsWith("DISC,") Then
            If IO.Directory.Exists(Value) Then Return IO.Path.Combine(Value, SafeName(Printer.PrinterName) & ".txt")
            ErrMsg = "Folder not found: " & Value
        ElseIf P.StartsWith("_") Then
            Dim Name As String = P.Substring(1).TrimEnd(","c)
            For Each Installed As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                If String.Compare(Installed, Name, True) = 0 Then Return IO.Path.Combine(DevicesFolder("WinPrinters"), SafeName(Name) & ".prn")
            Next
            ErrMsg = "Printer not installed: " & Name
        ElseIf P.StartsWith("USB,") Then
            Dim Found As New List(Of String)
            For Each D As GBasicCS.USBDevInfo In GBasicCS.USBDevInfo.FindUSBDevices(Printer.PrinterType.DriverGuid, Printer.PrinterType.VendorId, Printer.PrinterType.ProductId)
                Found.Add(D.DeviceId)
            Next
            If Value = "" AndAlso Found.Count > 0 Then Value = Found(0)
            If Found.Contains(Value) Then Return IO.Path.Combine(DevicesFolder("USB"), SafeName(Value) & ".txt")
            ErrMsg = "USB device not found: " & Value
        ElseIf P.StartsWith("KB,") Then
            Return IO.Path.Combine(DevicesFolder("Keyboard"), SafeName(Printer.PrinterName) & ".txt")
        ElseIf P.StartsWith("URL,") Then
            Dim Url As String = Value.Substring(Value.IndexOf("},") + 2)
            If Uri.IsWellFormedUriString(Url, UriKind.Absolute) Then Return IO.Path.Combine(DevicesFolder("URL"), SafeName(New Uri(Url).Host) & ".txt")
            ErrMsg = "Not a URL: " & Url
        ElseIf P.StartsWith("LPT") Then
            Dim Port As String = P.Split(","c)(0)
            ' The PDF printers take LPT1 as a name only: their output is a file of their own.
            If Printer.PrinterTypeCode = GDevice.GDeclaration.EPrinterType._TCPDF OrElse Printer.PrinterTypeCode = GDevice.GDeclaration.EPrinterType._TCPDFA4 Then
                Return IO.Path.Combine(DevicesFolder("PDF"), SafeName(Printer.PrinterName) & ".txt")
            End If
            If GBasicCS.Tool.GetParallelPortNames.Contains(Port) Then Return IO.Path.Combine(DevicesFolder("Parallel"), Port & ".txt")
            ErrMsg = "Parallel port not found: " & Port
        ElseIf P <> "" Then
            Return SerialFile(P, ErrMsg)
        Else
            ErrMsg = "No connection"
        End If
        Return Nothing
    End Function
End Class

''' <summary>
''' A printer driver whose printer is the file PrinterFile gives. ConfigureAndTest prints a test
''' ticket (and a cut when the printer cuts); its settings go to Devices\Config\name.cfg.
''' </summary>
Public Class FilePrinterDriver
    Inherits GDevice.GPrinterDriver

    Private ReadOnly mPrinter As GDevice.GPrinter
    Private mFile As String

    Public Sub New(ByVal Printer As GDevice.GPrinter)
        mPrinter = Printer
    End Sub

    Private ReadOnly Property ConfigFile As String
        Get
            Return IO.Path.Combine(DeviceFiles.DevicesFolder("Config"), DeviceFiles.SafeName(mPrinter.PrinterName) & ".cfg")
        End Get
    End Property

    Public Overrides Function Init(ByVal Silent As Boolean, ByRef ErrMsg As String) As Boolean
        mFile = DeviceFiles.PrinterFile(mPrinter, ErrMsg)
        Return mFile IsNot Nothing
    End Function

    Public Overrides Sub ConfigureAndTest(ByVal AllowChanges As Boolean)
        If AllowChanges Then
            IO.File.WriteAllText(ConfigFile, "Param=" & mPrinter.Param & vbCrLf & "dx=" & mPrinter.dx & vbCrLf & "dy=" & mPrinter.dy & vbCrLf & "cut=" & mPrinter.cut & vbCrLf)
        End If
        IO.File.AppendAllText(mFile, "TEST " & mPrinter.PrinterName & " (" & mPrinter.PrinterType.Label & ") " & Date.Now.ToString("s") & vbCrLf &
                              "offset " & mPrinter.dx & "," & mPrinter.dy & vbCrLf & If(mPrinter.cut = -1, "", ChrW(29) & "V" & ChrW(0)))
    End Sub

    Public Overrides Sub DeleteConfig()
        IO.File.Delete(ConfigFile)
    End Sub
End Class
