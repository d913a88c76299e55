''' <summary>
''' The customer display: its type, its serial port (Param) and the message it shows.
''' </summary>
Public Class GDisplay
    Public ExistDisplay As Boolean
    Public DisplayType As New GDisplayType
    Public Param As String = ""
    Public Message As String = ""
End Class

Public Class GDisplayType
    Public Code As GDeclaration.EDisplayType
    Public Label As New GBasic.GBString
End Class

''' <summary>
''' A display driver, made by GDriverFactory.GDisplayFactory for a display. Errors are kept in
''' GB.Error.
''' </summary>
Public MustInherit Class GDisplayDriver
    Implements IDisposable

    Public m_Display As GDisplay

    Public MustOverride Function Init() As Boolean

    ''' <summary>
    ''' Shows two lines on the display.
    ''' </summary>
    Public MustOverride Function Display(ByVal Line1 As String, ByVal Line2 As String) As Boolean

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

''' <summary>
''' The cash drawer, opened by a pulse sent through the Windows printer it hangs on. CashDrawer
''' is the one of [CashDrawer] in GDevice.ini.
''' </summary>
Public Class GCashDrawer
    Public UseCashDrawer As Boolean
    Public PrinterName As String = ""
    Public PulseLength As Integer = 100

    Public Shared Property CashDrawer As New GCashDrawer

    Public Shared Sub LoadCashDrawer()
        CashDrawer = New GCashDrawer
        With GDev.Config
            .ReadBoolean("CashDrawer", "Use", False, CashDrawer.UseCashDrawer)
            .ReadString("CashDrawer", "Printer", "", CashDrawer.PrinterName, False)
            .ReadInteger("CashDrawer", "Pulse", 100, CashDrawer.PulseLength)
        End With
    End Sub

    ''' <summary>
    ''' The [CashDrawer] section, as GGDevice.Save appends it.
    ''' </summary>
    Public Shared Function SaveCashDrawer() As String
        Return "[CashDrawer]" & vbCrLf & "Use=" & If(CashDrawer.UseCashDrawer, 1, 0) & vbCrLf &
               "Printer=" & CashDrawer.PrinterName & vbCrLf & "Pulse=" & CashDrawer.PulseLength & vbCrLf
    End Function

    ''' <summary>
    ''' Sends the drawer kick ESC p 0 t1 t2 (on and off times in 2 ms units) as a raw job to the
    ''' printer. Here a Windows printer's raw jobs go to its spool file,
    ''' GLocalPath\Devices\WinPrinters\name.prn. The printer must be installed; else the error is
    ''' kept in GDev.Error.
    ''' </summary>
    Public Function OpenCashDrawer() As Boolean
        Dim Installed As Boolean
        For Each Name As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            Installed = Installed OrElse String.Compare(Name, PrinterName, True) = 0
        Next
        If Not Installed Then
            GDev.Error = GB.Error
            GDev.Error.Init(GGlobal.MMessage, 0, GDeclaration.EGDevError.ECashDrawerPrinter, GBasic.GDeclaration.EErrorLevel.ELError, "GCashDrawer", "OpenCashDrawer", PrinterName)
            Return False
        End If
        Dim T As Byte = CByte(Math.Min(255, Math.Max(1, PulseLength \ 2)))
        Try
            Dim Folder As String = GB.ConcatDirectoryFile(GB.GLocalPath, "Devices\WinPrinters")
            IO.Directory.CreateDirectory(Folder)
            Using Spool As New IO.FileStream(IO.Path.Combine(Folder, PrinterName & ".prn"), IO.FileMode.Append)
                Spool.Write(New Byte() {27, 112, 0, T, T}, 0, 5)
            End Using
            Return True
        Catch ex As Exception
            GDev.Error = GB.Error
            GDev.Error.InitWithString(ex.Message, GBasic.GDeclaration.EErrorLevel.ELError, "GCashDrawer", "OpenCashDrawer", PrinterName)
            Return False
        End Try
    End Function
End Class

Public Class GFiscalDeviceParams
    Public Enabled As Boolean
    Public CommunicationChannel As String = ""
    Public DeviceId As String = ""
End Class

''' <summary>
''' The fiscal device of [FiscalDevice] in GDevice.ini, reached through its adapter.
''' </summary>
Public Class GFiscalDevice
    Public Params As New GFiscalDeviceParams

    ''' <summary>
    ''' True when a fiscal device adapter is installed on this station.
    ''' </summary>
    Public ReadOnly Property IsAvailable As Boolean
        Get
            Return TorvoZo.FiscalDevices.FiscalDeviceAdapter.IsAvailable
        End Get
    End Property

    ''' <summary>
    ''' The adapter for the stored channel and device id.
    ''' </summary>
    Public ReadOnly Property Adapter As TorvoZo.FiscalDevices.FiscalDeviceAdapter
        Get
            Return New TorvoZo.FiscalDevices.FiscalDeviceAdapter(Params.CommunicationChannel, Params.DeviceId)
        End Get
    End Property

    Public Sub LoadConfig(ByVal Config As GBasic.GConfig)
        Params = New GFiscalDeviceParams
        Config.ReadBoolean("FiscalDevice", "Enabled", False, Params.Enabled)
        Config.ReadString("FiscalDevice", "CommunicationChannel", "", Params.CommunicationChannel, False)
        Config.ReadString("FiscalDevice", "DeviceId", "", Params.DeviceId, False)
    End Sub

    Public Function SaveConfig() As String
        Return "[FiscalDevice]" & vbCrLf & "Enabled=" & If(Params.Enabled, 1, 0) & vbCrLf &
               "CommunicationChannel=" & Params.CommunicationChannel & vbCrLf & "DeviceId=" & Params.DeviceId & vbCrLf
    End Function
End Class
