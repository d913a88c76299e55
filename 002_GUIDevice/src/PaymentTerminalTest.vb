' Wraps the payment terminal driver of a GPT configuration so that a terminal can be installed,
' sent a test debit, cancelled and released. New hooks the driver's Trace event, which feeds the
' shared trace log and keeps the latest error text in LastError. Init installs from the
' configuration's Param, TestPayment turns any non-successful result into an exception, and
' Dispose unhooks the event and disposes the driver.
Option Explicit On
Option Strict On

Imports GDevice
Imports TorvoZo.ElectronicPayment

Friend Class PaymentTerminalTest
    Implements IDisposable

    ''' <summary>
    ''' Held from the constructor until Dispose sets it to Nothing; the Trace handler added in New
    ''' is removed there.
    ''' </summary>
    Private _paymentTerminalDriver As ITerminal


    Private _GPT As GPT
    ''' <summary>
    ''' Holds the text of the most recent Error-level trace message; nothing here clears it, so it
    ''' may come from an earlier call.
    ''' </summary>
    Public LastError As String

    Private _trace As GBasicCS.GTrace
    Public Sub New(ptConfig As GPT)
        _GPT = ptConfig
        _paymentTerminalDriver = ptConfig.PaymentTerminal.Terminal
        AddHandler _paymentTerminalDriver.Trace, AddressOf DoTrace
    End Sub
    Public Sub Init()
        Dim tc As New TorvoZo.ElectronicPayment.TerminalConfiguration()
        tc.CommunicationChannel = _GPT.Param
        tc.DeviceId = "00"
        ' A False from BeginInstall becomes an exception, and EndInstall is then not called.
        If Not _paymentTerminalDriver.BeginInstall(tc) Then
            Throw New Exception("Error PaymentTerminal.BeginInstall")
        Else
            _paymentTerminalDriver.EndInstall()
        End If
    End Sub
    Private Sub DoTrace(sender As Object, e As TraceEventArgs)
        If Not e Is Nothing Then
            If String.IsNullOrEmpty(e.Message) = False Then
                ' Created on the first non-empty message and reused for every later one.
                If _trace Is Nothing Then
                    _trace = GBasicCS.GTrace.GetTrace(GBasicCS.TraceSourceEnum.GDevicePaymentTerminal, True)
                End If

                Dim level As GBasicCS.TraceLevel

                'les niveaux de trace de la librairie .net sont differents
                Select Case e.Level
                    Case TraceLevel.Error
                        level = GBasicCS.TraceLevel.TLErr
                        LastError = e.Message
                    Case TraceLevel.Warning
                        level = GBasicCS.TraceLevel.TLWar
                    Case TraceLevel.Info
                        level = GBasicCS.TraceLevel.TLInf
                    Case Else
                        level = GBasicCS.TraceLevel.TLOth
                End Select
                _trace.Print(level, e.Message)
            End If
        End If
    End Sub

    Public Sub TestPayment(amount As Decimal)

        Dim tr As TransactionResult = _paymentTerminalDriver.Debit(New TransactionData(amount))
        ' A done result falls through, so the method returns normally only on success.
        If TypeOf tr Is TransactionDoneResult Then
        ElseIf TypeOf tr Is TransactionFailedResult Then
            ' The rejection code is shown by its enum name, e.g. 11 gives "CanceledByUser"; a code
            ' the enum lacks prints as its number.
            Throw New Exception(CType(DirectCast(tr, TransactionFailedResult).RejectionCode, RejectionCodeEnum).ToString)
        Else
            Throw New Exception("Payment Failed. Unknown result type: " & tr.GetType.ToString)
        End If

    End Sub
    Public Sub CancelPayment()
        Try
            _paymentTerminalDriver.Cancel()
        Catch ex As Exception

        End Try
    End Sub
    Public Enum RejectionCodeEnum
        Success = 0
        CardBlocked = 9
        CanceledByUser = 11
        TerminalNotConnected = 12
        PaymentNotPossible = 16
        TerminalUnknownError = 23
        InvalidAmountDue = 28
        NotImplemented = 999
    End Enum
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _paymentTerminalDriver Is Nothing Then
            RemoveHandler _paymentTerminalDriver.Trace, AddressOf DoTrace
            Try
                _paymentTerminalDriver.Dispose()
            Catch
            End Try
            _paymentTerminalDriver = Nothing
        End If
    End Sub
End Class
