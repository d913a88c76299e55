Public Enum TraceLevel
    TLErr = 1
    Erreur = TLErr
    [Error] = TLErr
    TLWar = 2
    TLInf = 3
    TLOth = 4
End Enum

Public Enum TraceSourceEnum
    EngineGDevice = 1
    GDevicePaymentTerminal = 2
End Enum

''' <summary>
''' A trace file per source, GLocalPath\Trace\source.log: one line per message with time and level.
''' </summary>
Public Class GTrace
    Private Shared ReadOnly mTraces As New Dictionary(Of TraceSourceEnum, GTrace)
    Private ReadOnly mSource As TraceSourceEnum

    Public Sub New(ByVal Source As TraceSourceEnum)
        mSource = Source
    End Sub

    ''' <summary>
    ''' The trace of a source, made when Create is True and it does not exist yet.
    ''' </summary>
    Public Shared Function GetTrace(ByVal Source As TraceSourceEnum, ByVal Create As Boolean) As GTrace
        SyncLock mTraces
            If Not mTraces.ContainsKey(Source) AndAlso Create Then mTraces(Source) = New GTrace(Source)
            Return If(mTraces.ContainsKey(Source), mTraces(Source), Nothing)
        End SyncLock
    End Function

    Public Sub Print(ByVal Level As TraceLevel, ByVal Message As String)
        Try
            Dim Folder As String = GBasic.GBGlobal.GB.ConcatDirectoryFile(GBasic.GBGlobal.GB.GLocalPath, "Trace")
            IO.Directory.CreateDirectory(Folder)
            SyncLock mTraces
                IO.File.AppendAllText(IO.Path.Combine(Folder, mSource.ToString & ".log"), Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Level.ToString & " " & Message & vbCrLf)
            End SyncLock
        Catch ex As Exception
            Trace.WriteLine(Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the message followed by the public fields and properties of Value.
    ''' </summary>
    Public Sub PrintObject(ByVal Level As TraceLevel, ByVal Message As String, ByVal Value As Object)
        Dim Text As New Text.StringBuilder(Message)
        If Value IsNot Nothing Then
            For Each Member As Reflection.MemberInfo In Value.GetType.GetMembers()
                If TypeOf Member Is Reflection.FieldInfo Then Text.Append(" " & Member.Name & "=" & CStr(CType(Member, Reflection.FieldInfo).GetValue(Value)?.ToString))
                If TypeOf Member Is Reflection.PropertyInfo AndAlso CType(Member, Reflection.PropertyInfo).GetIndexParameters.Length = 0 Then Text.Append(" " & Member.Name & "=" & CStr(CType(Member, Reflection.PropertyInfo).GetValue(Value)?.ToString))
            Next
        End If
        Print(Level, Text.ToString)
    End Sub
End Class

''' <summary>
''' Shows and traces the exceptions that no code catches.
''' </summary>
Public Class HandleException
    Public Shared Sub ActivateExceptionHandler()
        AddHandler Application.ThreadException, Sub(s, e) Show(e.Exception)
        AddHandler AppDomain.CurrentDomain.UnhandledException, Sub(s, e) Show(CType(e.ExceptionObject, Exception))
    End Sub

    Private Shared Sub Show(ByVal ex As Exception)
        Trace.WriteLine(ex.ToString)
        MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Class

Public Class Tool
    ''' <summary>
    ''' The system's serial ports under the names the devices are saved with, COM1, COM2 ...: on
    ''' Windows the system's own names; elsewhere the system's ports (/dev/ttyS0 ...) in order.
    ''' </summary>
    Public Shared Function GetSerialPortNames() As String()
        Dim Names() As String = IO.Ports.SerialPort.GetPortNames()
        If Environment.OSVersion.Platform <> PlatformID.Unix Then Return Names
        Return Enumerable.Range(1, Names.Length).Select(Function(N) "COM" & N).ToArray
    End Function

    ''' <summary>
    ''' The parallel ports that the system lists (HKLM\HARDWARE\DEVICEMAP\PARALLEL PORTS).
    ''' </summary>
    Public Shared Function GetParallelPortNames() As String()
        Dim Names As New List(Of String)
        Using Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\PARALLEL PORTS")
            If Key IsNot Nothing Then
                For Each Name As String In Key.GetValueNames
                    Names.Add(IO.Path.GetFileName(CStr(Key.GetValue(Name))))
                Next
            End If
        End Using
        Return Names.ToArray
    End Function
End Class

Public Class GG7
    Public Shared ReadOnly Property IsNewCashDesk As Boolean
        Get
            Return GBasic.GGBasic.IsNewCashDesk
        End Get
    End Property
End Class

''' <summary>
''' A USB device plugged into this machine, found by vendor and product id in /sys/bus/usb.
''' </summary>
Public Class USBDevInfo
    Public DeviceId As String = ""

    Public Shared Function FindUSBDevices(ByVal DriverGuid As Object, ByVal VendorId As Object, ByVal ProductId As Object) As USBDevInfo()
        Dim Devices As New List(Of USBDevInfo)
        Const Root As String = "/sys/bus/usb/devices"
        If Not IO.Directory.Exists(Root) Then Return Devices.ToArray
        For Each Folder As String In IO.Directory.GetDirectories(Root)
            Dim V As String = IO.Path.Combine(Folder, "idVendor"), P As String = IO.Path.Combine(Folder, "idProduct")
            If IO.File.Exists(V) AndAlso IO.File.Exists(P) AndAlso
               Convert.ToInt32(IO.File.ReadAllText(V).Trim, 16) = CInt(VendorId) AndAlso Convert.ToInt32(IO.File.ReadAllText(P).Trim, 16) = CInt(ProductId) Then
                Devices.Add(New USBDevInfo With {.DeviceId = IO.Path.GetFileName(Folder)})
            End If
        Next
        Return Devices.ToArray
    End Function
End Class

''' <summary>
''' A NumericUpDown that may be left empty: Value is Nothing then.
''' </summary>
Public Class NullableNumericUpDown
    Inherits NumericUpDown

    Public Shadows Property Value As Decimal?
        Get
            If Text.Trim = "" Then Return Nothing
            Return MyBase.Value
        End Get
        Set(ByVal V As Decimal?)
            If V.HasValue Then
                MyBase.Value = V.Value
                MyBase.Text = V.Value.ToString
            Else
                MyBase.Text = ""
            End If
        End Set
    End Property
End Class
