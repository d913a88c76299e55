Imports GHandShake

''' <summary>
''' The HS2 (handshake) settings of a G7 company, kept in the control database (ACHS2G7Config).
''' </summary>
Public Class GACHS2G7Config
    Inherits GHS2Config
    Public G7CompanyCode As New GBString
    Public DayChange As New GBDate

    Public Function ReadConfig(ByVal CompanyCode As GBString) As Boolean
        Return GACSkiRecord.LoadRow(Me, False, "ACHS2G7Config", "G7CompanyCode=@p0", CompanyCode)
    End Function

    Public Function WriteConfig(ByVal CompanyCode As GBString) As Boolean
        G7CompanyCode.Value = CompanyCode.Value
        Return GACSkiRecord.Commit(False, True, Function() GACSkiRecord.Execute(False, "DELETE FROM ACHS2G7Config WHERE G7CompanyCode=@p0", CompanyCode) AndAlso
                                       GACSkiRecord.InsertRow(Me, False, "ACHS2G7Config"))
    End Function

    ''' <summary>
    ''' The settings were read and name where messages go: a folder for file transfer, a server
    ''' and port for real time.
    ''' </summary>
    Public Function IsConfigOK() As Boolean
        Select Case HS2TransmitType
            Case EACHS2TransmitType.HS2Transmit_File
                Return HS2Directory.ToString <> ""
            Case EACHS2TransmitType.HS2Transmit_TCPIP
                Return HS2ServerName.ToString <> "" AndAlso HS2ServerPort <> 0
        End Select
        Return False
    End Function
End Class

''' <summary>
''' A G7 item (category and code, "*" for the whole category) whose data is sent to HS2, with the
''' label last sent.
''' </summary>
Public Class GACHS2G7Data
    Public G7CompanyCode As New GBString
    Public Category As String = ""
    Public Code As String = ""
    Public G7Label As New GBString

    Private Const Table As String = "ACHS2G7Data"

    Public Shared Function GetCategoryLabel(ByVal Category As String) As String
        Return Category.Replace("_", " ")
    End Function

    Public Function Find(ByVal CompanyCode As GBString, ByVal Category As String, ByVal Code As String) As Boolean
        Return GACSkiRecord.LoadRow(Me, False, Table, "G7CompanyCode=@p0 AND Category=@p1 AND Code=@p2", CompanyCode, Category, Code)
    End Function

    Public Function AddNew(ByVal CompanyCode As GBString, ByVal Category As String, ByVal Code As String, ByVal Label As String) As Boolean
        G7CompanyCode.Value = CompanyCode.Value
        Me.Category = Category
        Me.Code = Code
        G7Label.Value = Label
        Return GACSkiRecord.InsertRow(Me, False, Table)
    End Function

    Public Function Update() As Boolean
        Return GACSkiRecord.Execute(False, "UPDATE " & Table & " SET G7Label=@p0 WHERE G7CompanyCode=@p1 AND Category=@p2 AND Code=@p3", G7Label, G7CompanyCode, Category, Code)
    End Function

    ''' <summary>
    ''' Deletes the row and, when the company's HS2 settings are complete, tells the server.
    ''' </summary>
    Public Function Delete() As Boolean
        If Not GACSkiRecord.Execute(False, "DELETE FROM " & Table & " WHERE G7CompanyCode=@p0 AND Category=@p1 AND Code=@p2", G7CompanyCode, Category, Code) Then Return False
        Dim Request As New GHS2Request(G7CompanyCode.ToString)
        If Not Request.Config.IsConfigOK Then Return True
        Request.AddTSProperty(EACHS2Action.eAHS2Delete, Category, Code, G7Label.ToString)
        Return Request.Send()
    End Function
End Class

''' <summary>
''' A request to the HS2 server made with the company's HS2 settings.
''' </summary>
Public Class GHS2Request
    Friend ReadOnly Config As New GACHS2G7Config
    Private ReadOnly mRequest As GRequest
    Private mAnswer As GResponseView

    Public Sub New(ByVal CompanyCode As String)
        Config.ReadConfig(New GBString(CompanyCode))
        mRequest = New GRequest(Config)
    End Sub

    Public Sub AddTSProperty(ByVal Action As EACHS2Action, ByVal Category As String, ByVal Code As String, ByVal Label As String)
        mRequest.AddTSProperty(Action, Category, Code, Label)
    End Sub

    Public ReadOnly Property NeedToSend As Boolean
        Get
            Return mRequest.TSProperties.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Sends the request; False with the error in GB.Error (and logged) when it failed.
    ''' </summary>
    Public Function Send() As Boolean
        mAnswer = mRequest.Send()
        If mAnswer.Status = GResponseView.StatusEnum.Ok Then Return True
        If mAnswer.GBError IsNot Nothing Then
            With mAnswer.GBError
                GB.Error.InitWithString(.message.Message, .Level, .Class, .Method, .Info, .System)
            End With
            GSDGlobal.GGSDHS2.LogGError(mAnswer.GBError)
        End If
        Return False
    End Function

    ''' <summary>
    ''' The answer of the server to the last Send (Nothing before).
    ''' </summary>
    Public Function GetAnswer() As GHSHData
        Return mAnswer?.Data
    End Function
End Class

''' <summary>
''' The HS2 log: GLocalPath\Log\HS2.log.
''' </summary>
Public Class GGSDHS2
    Public Sub LogGError(ByVal [Error] As GBasic.GError)
        Try
            IO.File.AppendAllText(GB.ConcatDirectoryFile(GB.GLocalPath, "Log\HS2.log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & [Error].ToString & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub
End Class
