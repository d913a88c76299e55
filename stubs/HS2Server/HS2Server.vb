' Stands in for the HS2 (HandShake 2) access-control server: takes the messages that GHandShake sends
' over TCP on 127.0.0.1, checks each item, records the items it takes in a file and answers.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Each connection carries one message (read to the end of the sending side) and its answer: one
''' Result per item, type 0 when taken, 1 (Com) or 2 (Clt) with an error number when refused.
''' Taken items are appended to the record file as "company;type;action;id;name"; the ids known
''' per company and type come from that file, so an Add of a known id or a Modify / Delete of an
''' unknown one is refused.
''' </summary>
Public Class HS2Server
    Private Shared ReadOnly Categories() As String = {"Product", "Product_Category", "Person_Category", "Validity_Category", "Validity_Type",
        "Product_Type", "Price_Group", "B2B_Customer", "B2C_Customer", "Additional_Attribute"}
    Private ReadOnly mListener As TcpListener
    Private ReadOnly mFile As String
    Private ReadOnly mKnown As New HashSet(Of String)

    Public Sub New(ByVal Port As Integer, ByVal RecordFile As String)
        mListener = New TcpListener(IPAddress.Loopback, Port)
        mFile = RecordFile
        If IO.File.Exists(mFile) Then
            For Each Line As String In IO.File.ReadAllLines(mFile)
                Dim F() As String = Line.Split(";"c)
                Remember(F(0), F(1), F(3), CInt(F(2)))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Usage: HS2Server [port (7530)] [record file (HS2Server.txt)].
    ''' </summary>
    Public Shared Sub Main(ByVal Args() As String)
        Dim Server As New HS2Server(If(Args.Length > 0, CInt(Args(0)), 7530), If(Args.Length > 1, Args(1), "HS2Server.txt"))
        Server.Start()
        Console.WriteLine("HS2 server stand-in listening on 127.0.0.1:" & CType(Server.mListener.LocalEndpoint, IPEndPoint).Port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start()
        mListener.Start()
        Dim T As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        T.Start()
    End Sub

    Public Sub [Stop]()
        mListener.Stop()
    End Sub

    Private Sub Serve()
        Do
            Dim Client As TcpClient
            Try
                Client = mListener.AcceptTcpClient
            Catch ex As Exception
                Exit Do ' stopped
            End Try
            Try
                Dim Input As New IO.MemoryStream
                Client.GetStream.CopyTo(Input)
                Dim Bytes() As Byte = Encoding.UTF8.GetBytes(Answer(Encoding.UTF8.GetString(Input.ToArray)).ToString)
                Client.GetStream.Write(Bytes, 0, Bytes.Length)
            Catch ex As IO.IOException
                ' The client went away
            Finally
                Client.Close()
            End Try
        Loop
    End Sub

    Private Function Answer(ByVal Text As String) As XElement
        Dim Result As XElement = <HS2Answer/>
        Dim Message As XElement
        Try
            Message = XElement.Parse(Text)
        Catch ex As Xml.XmlException
            Message = Nothing
        End Try
        If Message Is Nothing OrElse Message.Name <> "HS2" Then
            Result.Add(Refused(1, 5, "Not an HS2 message", <TS/>))
            Return Result
        End If
        Dim Items As List(Of XElement) = Message.<TS>.ToList
        If CInt(Message.@Count) <> Items.Count Then
            Result.Add(Refused(1, 2, "Item count " & Message.@Count & " differs from " & Items.Count, If(Items.FirstOrDefault, <TS/>)))
            Return Result
        End If
        For Each Item As XElement In Items
            Dim Key As String = Message.@Company & ";" & Item.@Type & ";" & Item.@Id
            Dim Action As Integer = CInt(Item.@Action)
            If Not Categories.Contains(Item.@Type) Then
                Result.Add(Refused(2, 12, "Unknown category " & Item.@Type, Item))
            ElseIf Item.@Id = "" OrElse (Item.@Name = "" AndAlso Action <> 3) Then
                Result.Add(Refused(1, 3, "Empty id or name", Item))
            ElseIf mKnown.Contains(Key) = (Action = 1) Then
                Result.Add(Refused(1, 1, If(Action = 1, "Already exists: ", "Unknown: ") & Item.@Id, Item))
            Else
                Remember(Message.@Company, Item.@Type, Item.@Id, Action)
                IO.File.AppendAllText(mFile, String.Join(";", Message.@Company, Item.@Type, Action, Item.@Id, Item.@Name) & Environment.NewLine)
                Result.Add(<Result Type="0" Number="0" Description=""><%= Item %></Result>)
            End If
        Next
        Return Result
    End Function

    Private Shared Function Refused(ByVal TType As Integer, ByVal Number As Integer, ByVal Description As String, ByVal Item As XElement) As XElement
        Return <Result Type=<%= TType %> Number=<%= Number %> Description=<%= Description %>><%= Item %></Result>
    End Function

    Private Sub Remember(ByVal Company As String, ByVal Category As String, ByVal Id As String, ByVal Action As Integer)
        If Action = 3 Then mKnown.Remove(Company & ";" & Category & ";" & Id) Else mKnown.Add(Company & ";" & Category & ";" & Id)
    End Sub
End Class
