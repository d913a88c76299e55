Imports TorvoZo.ElectronicPayment

''' <summary>
''' A payment type of the cash desk (G7Type) paid with a mode of the payment terminal (PTMode).
''' </summary>
Public Class GPTLink
    Public Property G7Type As String
    Public Property PTMode As String

    Public Sub New(ByVal G7Type As String, ByVal PTMode As String)
        Me.G7Type = G7Type
        Me.PTMode = PTMode
    End Sub
End Class

''' <summary>
''' A payment terminal plug-in: every terminal class of the electronic payment library.
''' </summary>
Public Class GPaymentTerminal
    <Flags>
    Public Enum CommModeEnum
        Serial = 1
        IP = 2
        Other = 4
    End Enum

    Public ReadOnly Terminal As ITerminal

    Private Sub New(ByVal Terminal As ITerminal)
        Me.Terminal = Terminal
    End Sub

    Public ReadOnly Property Id As String
        Get
            Return Terminal.Id
        End Get
    End Property

    Public ReadOnly Property CommunicationChannelMode As CommModeEnum
        Get
            Return CType(Terminal.CommunicationChannels, CommModeEnum)
        End Get
    End Property

    Public ReadOnly Property PaymentModes As PaymentSelector()
        Get
            Return Terminal.PaymentModes
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Terminal.Name
    End Function

    ''' <summary>
    ''' One new instance of each terminal class of the library.
    ''' </summary>
    Public Shared Function AllPlugins() As GPaymentTerminal()
        Dim Plugins As New List(Of GPaymentTerminal)
        For Each T As Type In GetType(ITerminal).Assembly.GetTypes
            If T.IsClass AndAlso Not T.IsAbstract AndAlso GetType(ITerminal).IsAssignableFrom(T) Then
                Plugins.Add(New GPaymentTerminal(CType(Activator.CreateInstance(T), ITerminal)))
            End If
        Next
        Return Plugins.ToArray
    End Function
End Class

''' <summary>
''' The payment terminal of [PaymentTerminal] in GDevice.ini: the plug-in (PTCode), its channel
''' (Param), the Automatic, Wait and Question options and the payment type links.
''' </summary>
Public Class GPT
    Public Automatic As Boolean
    Public PTCode As String = ""
    Public Param As String = ""
    Public wait As Boolean
    Public Question As Boolean
    Private ReadOnly mLinks As New List(Of GPTLink)

    Private Shared mPT As New GPT

    Public ReadOnly Property PaymentLinks As GPTLink()
        Get
            Return mLinks.ToArray
        End Get
    End Property

    Public Sub AddPaymentLink(ByVal Link As GPTLink)
        mLinks.Add(Link)
    End Sub

    ''' <summary>
    ''' The plug-in named by PTCode, or Nothing.
    ''' </summary>
    Public ReadOnly Property PaymentTerminal As GPaymentTerminal
        Get
            Return Array.Find(GPaymentTerminal.AllPlugins, Function(P) P.Id = PTCode)
        End Get
    End Property

    Public Shared Function FindPT() As GPT
        Return mPT
    End Function

    Public Shared Sub SavePT(ByVal PT As GPT)
        mPT = PT
    End Sub

    Public Shared Sub LoadPT()
        Dim Nbr As Integer
        Dim Link As String = ""
        mPT = New GPT
        With GDev.Config
            .ReadBoolean("PaymentTerminal", "Automatic", False, mPT.Automatic)
            .ReadString("PaymentTerminal", "PTType_Code", "", mPT.PTCode, False)
            .ReadString("PaymentTerminal", "Param", "", mPT.Param, False)
            .ReadBoolean("PaymentTerminal", "Wait", False, mPT.wait)
            .ReadBoolean("PaymentTerminal", "Question", False, mPT.Question)
            .ReadInteger("PaymentTerminal", "NbPayments", 0, Nbr)
            For I As Integer = 1 To Nbr
                .ReadString("PaymentTerminal", "Payment" & I, "", Link, False)
                Dim Parts() As String = (Link & ",").Split(","c)
                mPT.AddPaymentLink(New GPTLink(Parts(0), Parts(1)))
            Next
        End With
    End Sub
End Class
