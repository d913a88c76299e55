''' <summary>
''' The outcome of a send: Ok, or Error with GBError telling why; Data holds the server's answer.
''' </summary>
Public Class GResponseView
    Public Enum StatusEnum
        Ok
        [Error]
    End Enum

    Public Status As StatusEnum
    Public GBError As GBasic.GError
    Public Data As New GHSHData

    Public Sub New(ByVal Status As StatusEnum)
        Me.Status = Status
    End Sub

    Friend Shared Function Failed(ByVal Text As String, ByVal SystemText As String) As GResponseView
        Dim Result As New GResponseView(StatusEnum.Error) With {.GBError = New GBasic.GError}
        Result.GBError.InitWithString(Text, GBasic.GDeclaration.EErrorLevel.ELError, "GRequest", "Send", "", SystemText)
        Return Result
    End Function

    ''' <summary>
    ''' Reads an answer: one Result per item (type None when it was taken); any error makes it Error.
    ''' </summary>
    Friend Shared Function FromAnswer(ByVal Answer As XElement) As GResponseView
        Dim Data As New GHSHData
        For Each R As XElement In Answer.<Result>
            Dim E As New GError With {.TType = CType(CInt(R.@Type), EACHS2ErrorType), .Number = CInt(R.@Number), .Description = R.@Description}
            E.TSProperties.AddRange(From T In R.<TS> Select GTSProperty.FromXml(T))
            Data.Results.Add(E)
        Next
        Dim Errors() As GError = Data.ErrorsOnly
        Dim Result As GResponseView = If(Errors.Length > 0, Failed(Errors(0).Description, Errors.Length & " HS2 error(s)"), New GResponseView(StatusEnum.Ok))
        Result.Data = Data
        Return Result
    End Function
End Class

''' <summary>
''' The data of an HS2 answer: the result of each item sent.
''' </summary>
Public Class GHSHData
    Public ReadOnly Results As New List(Of GError)

    Public Function ErrorsOnly() As GError()
        Return Results.Where(Function(E) E.TType <> EACHS2ErrorType.ECHS2ErrorTypeNone).ToArray
    End Function
End Class

''' <summary>
''' The result of an item in an HS2 answer, with the items it is about.
''' </summary>
Public Class GError
    Public TType As EACHS2ErrorType
    Public Number As Integer
    Public Description As String = ""
    Public ReadOnly TSProperties As New List(Of GTSProperty)

    Public Function GetFirstTSProperty() As GTSProperty
        Return TSProperties.FirstOrDefault
    End Function
End Class

''' <summary>
''' An item of an HS2 message: its category (TType), the action, its id and name.
''' </summary>
Public Class GTSProperty
    Public TType As String = ""
    Public Action As EACHS2Action
    Public Id As String = ""
    Public Name As String = ""

    Friend Function ToXml() As XElement
        Return <TS Type=<%= TType %> Action=<%= CInt(Action) %> Id=<%= Id %> Name=<%= Name %>/>
    End Function

    Friend Shared Function FromXml(ByVal T As XElement) As GTSProperty
        Return New GTSProperty With {.TType = T.@Type, .Action = CType(CInt(T.@Action), EACHS2Action), .Id = T.@Id, .Name = T.@Name}
    End Function
End Class
