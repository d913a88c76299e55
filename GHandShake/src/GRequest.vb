Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' The HS2 settings of a site: the ids that head each message, and where messages go (a folder
''' for file transfer, or the server's name and port for real time). GSDControl's GACHS2G7Config,
''' the settings stored per company, inherits it.
''' </summary>
Public Class GHS2Config
    Public HS2ApplicationID As Integer
    Public HS2CompanyID As Integer
    Public HS2IssuerID As Long
    Public HS2ReceiverID As Long
    Public HS2Directory As New GBasic.GBString
    Public HS2ServerName As New GBasic.GBString
    Public HS2ServerPort As Integer
    Public HS2TransmitType As EACHS2TransmitType
End Class

''' <summary>
''' One HS2 message: a header made from the settings and one TS (transaction) line per item;
''' Send transmits it the way the settings say and reads the server's answer.
''' </summary>
Public Class GRequest
    Private Const TIMEOUT As Integer = 10000
    Private ReadOnly mConfig As GHS2Config
    Private ReadOnly mType As String
    Public ReadOnly TSProperties As New List(Of GTSProperty)

    Public Sub New(ByVal Config As GHS2Config)
        Me.New(Config, "Data")
    End Sub

    Private Sub New(ByVal Config As GHS2Config, ByVal MessageType As String)
        mConfig = Config
        mType = MessageType
    End Sub

    Public Sub AddTSProperty(ByVal Action As EACHS2Action, ByVal TType As String, ByVal Id As String, ByVal Name As String)
        TSProperties.Add(New GTSProperty With {.Action = Action, .TType = TType, .Id = Id, .Name = Name})
    End Sub

    ''' <summary>
    ''' Sends a message without items, which the server only acknowledges.
    ''' </summary>
    Public Shared Function Test(ByVal Config As GHS2Config) As GResponseView
        Return New GRequest(Config, "Test").Send()
    End Function

    ''' <summary>
    ''' File transfer writes the message into the HS2 directory (Ok once written); real time sends
    ''' it over TCP and returns the server's answer. A failure gives Error with GBError set.
    ''' </summary>
    Public Function Send() As GResponseView
        Dim Message As XElement = <HS2 Type=<%= mType %> Issuer=<%= mConfig.HS2IssuerID %> Receiver=<%= mConfig.HS2ReceiverID %>
                                      Company=<%= mConfig.HS2CompanyID %> Application=<%= mConfig.HS2ApplicationID %> Count=<%= TSProperties.Count %>>
                                      <%= From P In TSProperties Select P.ToXml %>
                                  </HS2>
        Try
            Select Case mConfig.HS2TransmitType
                Case EACHS2TransmitType.HS2Transmit_File
                    Message.Save(IO.Path.Combine(mConfig.HS2Directory.ToString.Replace("\"c, IO.Path.DirectorySeparatorChar), "HS2_" & Now.ToString("yyyyMMddHHmmssfff") & ".xml"))
                    Return New GResponseView(GResponseView.StatusEnum.Ok)
                Case EACHS2TransmitType.HS2Transmit_TCPIP
                    Return GResponseView.FromAnswer(XElement.Parse(Exchange(Message.ToString)))
            End Select
            Return GResponseView.Failed("HS2 transmission is disabled", "")
        Catch ex As Exception
            Return GResponseView.Failed("HS2 server unreachable", ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes the message, closes the sending side and reads the answer to its end.
    ''' </summary>
    Private Function Exchange(ByVal Message As String) As String
        Using Client As New TcpClient With {.ReceiveTimeout = TIMEOUT, .SendTimeout = TIMEOUT}
            Client.Connect(mConfig.HS2ServerName.ToString, mConfig.HS2ServerPort)
            Dim Bytes() As Byte = Encoding.UTF8.GetBytes(Message)
            Client.GetStream.Write(Bytes, 0, Bytes.Length)
            Client.Client.Shutdown(SocketShutdown.Send)
            Using Reader As New IO.StreamReader(Client.GetStream, Encoding.UTF8)
                Return Reader.ReadToEnd
            End Using
        End Using
    End Function
End Class
