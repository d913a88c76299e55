Imports System.Net
Imports System.Text

''' <summary>
''' The DTA access control: its settings and the check that its services' server answers.
''' </summary>
Public Class GAccessControlDTA
    Inherits GSDControl.GAccessControl

    ''' <summary>
    ''' The stored settings, or Nothing when there are none.
    ''' </summary>
    Public Function FindConfig() As GCConfig
        Dim Config As New GCConfig
        Return If(Config.Find, Config, Nothing)
    End Function

    ''' <summary>
    ''' True when the service (under the server root of the settings) answers a request signed in
    ''' with the settings' user and password; else False with the reason in GB.Error.
    ''' </summary>
    Public Function CheckOnlineServer(ByVal Service As String) As GBBoolean
        Dim Online As New GBBoolean(False)
        Dim Config As GCConfig = GDataProxy.Config
        If Config Is Nothing Then Return Online
        Try
            Dim Request As WebRequest = WebRequest.Create(Config.BaseServiceURL & Service)
            Request.Timeout = 10000
            Request.Headers("Authorization") = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(Config.UserName & ":" & Config.Password))
            Using Response As HttpWebResponse = CType(Request.GetResponse, HttpWebResponse)
                Online.Value = Response.StatusCode = HttpStatusCode.OK
            End Using
        Catch ex As Exception
            GB.Error.InitWithString("DTA server offline", GDeclaration.EErrorLevel.ELError, "GAccessControlDTA", "CheckOnlineServer", Config.BaseServiceURL & Service, ex.Message)
        End Try
        Return Online
    End Function
End Class
