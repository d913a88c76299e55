''' <summary>
''' The customer library's connection to the G7 database (the class behind GGlobal.GGCI): its
''' error, messages, company configuration, photo folder and the cash desk that names its clients
''' view. Errors are kept in Error (the same object as GB.Error).
''' </summary>
Public Class GGCLientInterface
    Public [Error] As GBasic.GError = GB.Error
    Public DSN As String = Nothing
    Public MDB As GBasic.GMDB
    ''' <summary>
    ''' When set, GMClient's deletes and updates are stored as pending queries (GGQuery.GQuery)
    ''' instead of being run.
    ''' </summary>
    Public ByQuery As Boolean
    Public PathPhoto As String = ""
    Public CConfig As New GCConfig
    Public CashDeskCode As New GBasic.GBString("")

    Public ReadOnly Property BaseType As GBasic.GDeclaration.EDBDriverType
        Get
            ' Without a database object, the property returns the default value of the enum.
            If Not (MDB Is Nothing) Then BaseType = MDB.BaseType
        End Get
    End Property

    ''' <summary>
    ''' Run after GD.Connect: reads the message file Message\GMGCLient, opens GData's DSN, makes the
    ''' photo folder G7Path\Photo and loads the signed-in company's configuration (a default row is
    ''' made when it has none). CashDesk is the one GD.Connect returned.
    ''' </summary>
    Public Function Init(ByVal CashDesk As GData.GCashDesk) As Boolean
        [Error] = GB.Error
        If Not MMessage.Init(GB.ConcatDirectoryFile(GB.G7Path, "Message\GMGCLient.mdb")) Then
            GB.ErrorInitMessage(GBasic.GGBasic.MessageForInit(GBasic.GGBasic.EInitMessages.eimMessage) & " GGCLient", "GGCLientInterface", "Init")
            Return False
        End If
        DSN = GD.DSN
        If Not ConnectDB() Then Return False
        PathPhoto = GB.ConcatDirectoryFile(GB.G7Path, "Photo")
        IO.Directory.CreateDirectory(PathPhoto)
        CashDeskCode.Value = CashDesk.Code.ToString
        Return CConfig.Find(GD.CompanyCode)
    End Function

    Public Function ConnectDB() As Boolean
        MDB = New GBasic.GMDB
        Return MDB.Init(DSN)
    End Function

    Public Function BeginTransaction() As Boolean
        Return MDB.BeginTransaction()
    End Function

    Public Sub EndTransaction(ByVal Result As Boolean)
        MDB.EndTransaction(Result)
    End Sub

    Public Function ExecuteQuery(ByVal Query As String, ByVal ParamArray Parameters() As Object) As Boolean
        Return MDB.ExecuteQuery(Query, Parameters)
    End Function

    Public Function ExecuteQueryWithResult(ByVal Query As String, ByRef Result As GBasic.GMDBResultSet, ByRef Nbr As Integer, ByVal ParamArray Parameters() As Object) As Boolean
        Return MDB.ExecuteQueryWithResult(Query, Result, Nbr, Parameters)
    End Function

    Public Function ExecuteQueryWithResultNoNbr(ByVal Query As String, ByRef Table As DataTable, ByVal ParamArray Parameters() As Object) As Boolean
        Return MDB.ExecuteQueryWithResultNoNbr(Query, Table, Parameters)
    End Function

    Public Function ExecuteQueryWithResultNoNbr(ByVal Query As String, ByRef Result As GBasic.GMDBResultSet, ByVal ParamArray Parameters() As Object) As Boolean
        Dim Nbr As Integer
        Return MDB.ExecuteQueryWithResult(Query, Result, Nbr, Parameters)
    End Function

    Public Function UpdateBlob(ByVal Table As String, ByVal Column As String, ByVal Where As String, ByVal FileName As String) As Boolean
        Return MDB.UpdateBlob(Table, Column, Where, FileName)
    End Function

    ''' <summary>
    ''' True when no info list is named, or tmpInfoLabel holds no label of it: the clients view
    ''' then shows no label from it.
    ''' </summary>
    Public Function InfoListItemIsEmpty(ByVal InfoList As GBasic.GBString) As Boolean
        Dim Table As DataTable = Nothing
        If Trim(InfoList.ToString) = "" Then Return True
        Return Not (MDB.ExecuteQueryWithResultNoNbr("SELECT COUNT(*) FROM tmpInfoLabel WHERE InfoList_Code=@p0", Table, InfoList) AndAlso CInt(Table.Rows(0)(0)) > 0)
    End Function
End Class
