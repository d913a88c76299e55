' Stands in for the electronic payment library's plug-in contract: a terminal, its configuration, transactions and traces.

<Flags>
Public Enum CommunicationChannelKinds
    Serial = 1
    IP = 2
    Other = 4
End Enum

''' <summary>
''' A payment terminal plug-in. Every class of this library that implements it is a plug-in.
''' </summary>
Public Interface ITerminal
    Inherits IDisposable
    Event Trace As EventHandler(Of TraceEventArgs)
    ReadOnly Property Id As String
    ReadOnly Property Name As String
    ReadOnly Property CommunicationChannels As CommunicationChannelKinds
    ReadOnly Property PaymentModes As PaymentSelector()
    Function BeginInstall(ByVal Configuration As TerminalConfiguration) As Boolean
    Sub EndInstall()
    Function Debit(ByVal Data As TransactionData) As TransactionResult
    Sub Cancel()
End Interface

Public Class TerminalConfiguration
    Public CommunicationChannel As String = ""
    Public DeviceId As String = ""
End Class

''' <summary>
''' A way of paying that the terminal offers (credit card, cheque ...).
''' </summary>
Public Class PaymentSelector
    Public ReadOnly ShortName As String
    Public ReadOnly LongName As String

    Public Sub New(ByVal ShortName As String, ByVal LongName As String)
        Me.ShortName = ShortName
        Me.LongName = LongName
    End Sub
End Class

Public Class TraceEventArgs
    Inherits EventArgs
    Public ReadOnly Level As TraceLevel
    Public ReadOnly Message As String

    Public Sub New(ByVal Level As TraceLevel, ByVal Message As String)
        Me.Level = Level
        Me.Message = Message
    End Sub
End Class

Public Class TransactionData
    Public ReadOnly Amount As Decimal

    Public Sub New(ByVal Amount As Decimal)
        Me.Amount = Amount
    End Sub
End Class

Public MustInherit Class TransactionResult
End Class

Public Class TransactionDoneResult
    Inherits TransactionResult
    Public Amount As Decimal
End Class

Public Class TransactionFailedResult
    Inherits TransactionResult
    Public RejectionCode As Integer
End Class
