''' <summary>
''' The DTA settings of the site (the one row of DTAConfig): login to the DTA services, point of
''' sale, encoding mode, server root, and the version of the last contractor file imported.
''' </summary>
Public Class GCConfig
    Public ShortName As String = ""
    Public UserName As String = ""
    Public Password As String = ""
    Public PointOfSaleName As String = ""
    Public WorkingClient As String = ""
    Public BaseServiceURL As String = ""
    Public EncodingMode As Integer = GSDControl.GAccessControl.EncodingModeEnum.SingleArticle
    Public UseOCC As Boolean
    Public ContractorVersion As Integer

    Public Function Find() As Boolean
        Dim Table As DataTable = Nothing
        If Not (GGDta.Init AndAlso GGDta.MDB.ExecuteQueryWithResultNoNbr("SELECT * FROM DTAConfig", Table)) Then Return False
        If Table.Rows.Count = 0 Then
            GB.Error.InitWithString("DTA configuration not found", GDeclaration.EErrorLevel.ELError, "GCConfig", "Find")
            Return False
        End If
        Dim Row As DataRow = Table.Rows(0)
        ShortName = GBString.ConvertFromSQL(Row("ShortName"))
        UserName = GBString.ConvertFromSQL(Row("UserName"))
        Password = GBString.ConvertFromSQL(Row("Password"))
        PointOfSaleName = GBString.ConvertFromSQL(Row("PointOfSaleName"))
        WorkingClient = GBString.ConvertFromSQL(Row("WorkingClient"))
        BaseServiceURL = GBString.ConvertFromSQL(Row("BaseServiceURL"))
        EncodingMode = CInt(Row("EncodingMode"))
        UseOCC = CBool(Row("UseOCC"))
        ContractorVersion = CInt(Row("ContractorVersion"))
        Return True
    End Function

    ''' <summary>
    ''' Replaces the row with these settings.
    ''' </summary>
    Public Function Update() As Boolean
        If Not (GGDta.Init AndAlso GGDta.MDB.BeginTransaction) Then Return False
        Dim Ok As Boolean = GGDta.MDB.ExecuteQuery("DELETE FROM DTAConfig") AndAlso
            GGDta.MDB.ExecuteQuery("INSERT INTO DTAConfig (ShortName, UserName, Password, PointOfSaleName, WorkingClient, BaseServiceURL, EncodingMode, UseOCC, ContractorVersion) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                                   ShortName, UserName, Password, PointOfSaleName, WorkingClient, BaseServiceURL, EncodingMode, UseOCC, ContractorVersion)
        Return GGDta.MDB.EndTransaction(Ok) AndAlso Ok
    End Function
End Class

''' <summary>
''' The DTA settings that the services calls use, read once; Reset makes the next call read them
''' again.
''' </summary>
Public Class GDataProxy
    Private Shared mConfig As GCConfig

    Public Shared ReadOnly Property Config As GCConfig
        Get
            If mConfig Is Nothing Then
                Dim Found As New GCConfig
                If Found.Find Then mConfig = Found
            End If
            Return mConfig
        End Get
    End Property

    Public Shared Sub Reset()
        mConfig = Nothing
    End Sub
End Class
