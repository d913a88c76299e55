' Stands in for a payment terminal plug-in: a simulated terminal that writes each debit to GLocalPath\Devices\PaymentTerminal\<device id>.log.

''' <summary>
''' BeginInstall needs a channel that exists: a serial port of the machine, host:port, or a
''' folder. A debit then waits two seconds for the card (Cancel stops it) and is refused when the
''' terminal is not installed (12), the amount is not above 0 (28) or above 1000 (16).
''' </summary>
Public Class SimulatedTerminal
    Implements ITerminal

    Public Event Trace As EventHandler(Of TraceEventArgs) Implements ITerminal.Trace
    Private mConfiguration As TerminalConfiguration
    Private mCancel As Boolean

    Public ReadOnly Property Id As String Implements ITerminal.Id
        Get
            Return "SIM"
        End Get
    End Property

    Public ReadOnly Property Name As String Implements ITerminal.Name
        Get
            Return "Payment terminal simulator"
        End Get
    End Property

    Public ReadOnly Property CommunicationChannels As CommunicationChannelKinds Implements ITerminal.CommunicationChannels
        Get
            Return CommunicationChannelKinds.Serial Or CommunicationChannelKinds.IP Or CommunicationChannelKinds.Other
        End Get
    End Property

    Public ReadOnly Property PaymentModes As PaymentSelector() Implements ITerminal.PaymentModes
        Get
            Return {New PaymentSelector("CB", "Credit card"), New PaymentSelector("CHQ", "Cheque")}
        End Get
    End Property

    Public Function BeginInstall(ByVal Configuration As TerminalConfiguration) As Boolean Implements ITerminal.BeginInstall
        Dim Channel As String = Configuration.CommunicationChannel
        Dim Parts() As String = Channel.Split(":"c)
        Dim Port As Integer
        If Not (GBasicCS.Tool.GetSerialPortNames.Contains(Channel) OrElse IO.Directory.Exists(Channel) OrElse
                (Parts.Length = 2 AndAlso Parts(0) <> "" AndAlso Integer.TryParse(Parts(1), Port) AndAlso Port > 0 AndAlso Port < 65536)) Then
            Say(TraceLevel.Error, "Channel not found: " & Channel)
            Return False
        End If
        mConfiguration = Configuration
        Say(TraceLevel.Info, "Terminal " & Configuration.DeviceId & " on " & Channel)
        Return True
    End Function

    Public Sub EndInstall() Implements ITerminal.EndInstall
        Say(TraceLevel.Info, "Installed")
    End Sub

    Public Function Debit(ByVal Data As TransactionData) As TransactionResult Implements ITerminal.Debit
        Dim Code As Integer
        mCancel = False
        If mConfiguration Is Nothing Then
            Code = 12
        ElseIf Data.Amount <= 0 Then
            Code = 28
        ElseIf Data.Amount > 1000 Then
            Code = 16
        Else
            Say(TraceLevel.Info, "Insert card: " & Data.Amount)
            For I As Integer = 1 To 20
                If mCancel Then Exit For
                Threading.Thread.Sleep(100)
            Next
            If mCancel Then Code = 11
        End If
        If mConfiguration IsNot Nothing Then
            Dim Folder As String = GBasic.GBGlobal.GB.ConcatDirectoryFile(GBasic.GBGlobal.GB.GLocalPath, "Devices\PaymentTerminal")
            IO.Directory.CreateDirectory(Folder)
            IO.File.AppendAllText(IO.Path.Combine(Folder, mConfiguration.DeviceId & ".log"),
                                  Date.Now.ToString("s") & " DEBIT " & Data.Amount.ToString(Globalization.CultureInfo.InvariantCulture) & " " & If(Code = 0, "DONE", "REFUSED " & Code) & vbCrLf)
        End If
        If Code = 0 Then Return New TransactionDoneResult With {.Amount = Data.Amount}
        Say(TraceLevel.Error, "Refused: " & Code)
        Return New TransactionFailedResult With {.RejectionCode = Code}
    End Function

    Public Sub Cancel() Implements ITerminal.Cancel
        mCancel = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mConfiguration = Nothing
    End Sub

    Private Sub Say(ByVal Level As TraceLevel, ByVal Message As String)
        RaiseEvent Trace(Me, New TraceEventArgs(Level, Message))
    End Sub
End Class
