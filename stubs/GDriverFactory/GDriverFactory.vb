' Stands in for the reader and display driver factories and their drivers: a driver writes what it would send to the device into a file under GLocalPath\Devices.

Imports GPrinterFactory.DeviceFiles

Public Class GReaderFactory
    ''' <summary>
    ''' Gives the reader its driver; False (reason in GB.Error) when its port or printer does not
    ''' exist.
    ''' </summary>
    Public Shared Function InitReaderDriver(ByVal Reader As GDevice.GReader) As Boolean
        Dim ErrMsg As String = "", File As String = Nothing
        Select Case Reader.ReaderType.Code
            Case GDevice.GDeclaration.EReaderType.Barcode
                File = IO.Path.Combine(DevicesFolder("Keyboard"), "Barcode.txt")
            Case GDevice.GDeclaration.EReaderType.MagneticTrack
                File = SerialFile(Reader.ParamTC42, ErrMsg)
            Case GDevice.GDeclaration.EReaderType.Printer
                If Reader.Printer Is Nothing Then ErrMsg = "No printer" Else File = PrinterFile(Reader.Printer, ErrMsg)
        End Select
        If File Is Nothing Then
            GBasic.GBGlobal.GB.Error.InitWithString(ErrMsg, GBasic.GDeclaration.EErrorLevel.ELError, "GReaderFactory", "InitReaderDriver", Reader.ReaderName)
            Return False
        End If
        Reader.ReaderDriver = New FileReaderDriver(Reader, File)
        Return True
    End Function
End Class

''' <summary>
''' ConfigureAndTest sends a read request (with the time-out and whether the card is swallowed).
''' </summary>
Public Class FileReaderDriver
    Inherits GDevice.GReaderDriver

    Private ReadOnly mReader As GDevice.GReader
    Private ReadOnly mFile As String

    Public Sub New(ByVal Reader As GDevice.GReader, ByVal File As String)
        mReader = Reader
        mFile = File
    End Sub

    Public Overrides Sub ConfigureAndTest(ByVal AllowChanges As Boolean)
        IO.File.AppendAllText(mFile, "READ " & mReader.ReaderName & " timeout=" & mReader.TimeOut & " swallow=" & If(mReader.Swalling, 1, 0) & " " & Date.Now.ToString("s") & vbCrLf)
    End Sub
End Class

Public Class GDisplayFactory
    Public Shared Function CreateDisplayDriver(ByVal Display As GDevice.GDisplay) As GDevice.GDisplayDriver
        Return New FileDisplayDriver With {.m_Display = Display}
    End Function
End Class

''' <summary>
''' A customer display on a serial port: Display sends the two lines in the commands of its type
''' (ESC/POS: clear screen then 2 x 20 characters; CD5220: ESC QA and ESC QB lines).
''' </summary>
Public Class FileDisplayDriver
    Inherits GDevice.GDisplayDriver

    Private mFile As String

    Public Overrides Function Init() As Boolean
        Dim ErrMsg As String = ""
        mFile = SerialFile(m_Display.Param, ErrMsg)
        If mFile Is Nothing Then GBasic.GBGlobal.GB.Error.InitWithString(ErrMsg, GBasic.GDeclaration.EErrorLevel.ELError, "FileDisplayDriver", "Init", m_Display.Param)
        Return mFile IsNot Nothing
    End Function

    Public Overrides Function Display(ByVal Line1 As String, ByVal Line2 As String) As Boolean
        Dim Text As String
        If m_Display.DisplayType.Code = GDevice.GDeclaration.EDisplayType.EDTCD5220 Then
            Text = ChrW(27) & "QA" & Line1 & vbCr & ChrW(27) & "QB" & Line2 & vbCr
        Else
            Text = ChrW(12) & Left(Line1.PadRight(20), 20) & Left(Line2.PadRight(20), 20)
        End If
        Try
            IO.File.AppendAllText(mFile, Text & vbCrLf)
            Return True
        Catch ex As Exception
            GBasic.GBGlobal.GB.Error.InitWithString(ex.Message, GBasic.GDeclaration.EErrorLevel.ELError, "FileDisplayDriver", "Display", mFile)
            Return False
        End Try
    End Function
End Class
