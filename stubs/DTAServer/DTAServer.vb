' Stands in for the DTA web services' server, for the online check of GACDTA: an HTTP server on
' 127.0.0.1 that answers a request signed in (Basic) with its user and password with 200, any other
' with 401.
Imports System.Net
Imports System.Text

Public Class DTAServer
    Private ReadOnly mListener As New HttpListener
    Private ReadOnly mUser, mPassword As String

    Public Sub New(ByVal Port As Integer, ByVal User As String, ByVal Password As String)
        mListener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        mUser = User
        mPassword = Password
    End Sub

    ''' <summary>
    ''' Usage: DTAServer [port (8095)] [user (dta)] [password (dta)].
    ''' </summary>
    Public Shared Sub Main(ByVal Args() As String)
        Dim Port As Integer = If(Args.Length > 0, CInt(Args(0)), 8095)
        Call New DTAServer(Port, If(Args.Length > 1, Args(1), "dta"), If(Args.Length > 2, Args(2), "dta")).Start()
        Console.WriteLine("DTA server stand-in listening on http://127.0.0.1:" & Port & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start()
        mListener.Start()
        Dim T As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        T.Start()
    End Sub

    Public Sub [Stop]()
        mListener.Close()
    End Sub

    Private Sub Serve()
        Do
            Dim Context As HttpListenerContext
            Try
                Context = mListener.GetContext
            Catch ex As Exception
                Exit Do ' stopped
            End Try
            Dim Login() As String = LoginOf(Context.Request.Headers("Authorization"))
            Dim Ok As Boolean = Login.Length = 2 AndAlso Login(0) = mUser AndAlso Login(1) = mPassword
            Context.Response.StatusCode = If(Ok, 200, 401)
            Dim Bytes() As Byte = Encoding.UTF8.GetBytes(If(Ok, "DTA online", "Login required"))
            Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            Context.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' User and password of a "Basic base64(user:password)" header; empty when there is none.
    ''' </summary>
    Private Shared Function LoginOf(ByVal Header As String) As String()
        If Header Is Nothing OrElse Not Header.StartsWith("Basic ") Then Return New String() {}
        Return Encoding.UTF8.GetString(Convert.FromBase64String(Header.Substring(6))).Split(New Char() {":"c}, 2)
    End Function
End Class
