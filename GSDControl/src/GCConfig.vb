''' <summary>
''' The common access-control settings of the site (the one row of ACSkiConfig): bar code
''' control, coder, handshake, secure mode, the SD370 login and application, OCC region and
''' season, and which access control the site uses.
''' </summary>
Public Class GCConfig
    Public UseBarCode As Boolean
    Public ReadOnlyModeForCoder As Boolean
    Public HandshakeFlags As HandshakeFlagEnum
    Public SecureMode As Integer
    Public BlockingDAZ As Integer
    Public SqlLogin As String = ""
    Public SqlPassword As String = ""
    Public SD370ApplicationId As Short
    Public UseOcc As Boolean
    Public RegionId As Short
    Public OccSeasonAuto As Boolean
    Public OccSeasonUnique As Integer
    Public AccessControlType As GAccessControl.AccessControlTypeEnum

    Public Shared OpenBitmapsV3 As Boolean
    Public Shared QRCodePF4 As Boolean

    ''' <summary>
    ''' The OCC season number of the current season (the year it starts in, 0 to 19).
    ''' </summary>
    Public Shared Function GetDefaultSeasonUniqueNumber() As Integer
        Return If(Now.Month >= 7, Now.Year, Now.Year - 1) Mod 20
    End Function

    Friend Function Find() As Boolean
        Dim Table As DataTable = Nothing
        If Not GACSkiRecord.Query(False, "SELECT * FROM ACSkiConfig", Table) Then Return False
        If Table.Rows.Count = 0 Then
            GB.Error.InitWithString("No access-control settings", GBasic.GDeclaration.EErrorLevel.ELError, "GCConfig", "Find")
            Return False
        End If
        GACSkiRecord.Fill(Me, Table.Rows(0))
        OpenBitmapsV3 = CBool(Table.Rows(0)("OpenBitmapsV3"))
        QRCodePF4 = CBool(Table.Rows(0)("QRCodePF4"))
        Return True
    End Function

    Friend Function Save() As Boolean
        Return GACSkiRecord.Commit(False, True, Function() GACSkiRecord.Execute(False, "DELETE FROM ACSkiConfig") AndAlso GACSkiRecord.InsertRow(Me, False, "ACSkiConfig") AndAlso
                                       GACSkiRecord.Execute(False, "UPDATE ACSkiConfig SET OpenBitmapsV3=@p0, QRCodePF4=@p1", OpenBitmapsV3, QRCodePF4))
    End Function
End Class

''' <summary>
''' The access control the site uses (AccessControlType of the common settings).
''' </summary>
Public Class GAccessControl
    Public Enum AccessControlTypeEnum
        None = 0
        SDSKI = 1
        SHS2 = 2
        SDTA = 3
    End Enum

    ''' <summary>
    ''' How DTA articles are encoded on a chip.
    ''' </summary>
    Public Enum EncodingModeEnum
        SingleArticle = 1
        MultipleArticleNoMDF = 2
        MultipleArticleMDF = 3
    End Enum

    Public Shared ReadOnly Property CurrentAccessControlType As AccessControlTypeEnum
        Get
            Return GSDGlobal.GGSDC.CommonConfig.AccessControlType
        End Get
    End Property

    ''' <summary>
    ''' Nothing when no access control is defined; for DTA the GACDTA library's access control
    ''' (loaded by name, as that library builds on this one).
    ''' </summary>
    Public Shared ReadOnly Property CurrentAccessControl As GAccessControl
        Get
            Select Case CurrentAccessControlType
                Case AccessControlTypeEnum.None
                    Return Nothing
                Case AccessControlTypeEnum.SDTA
                    Return CType(Activator.CreateInstance(Type.GetType("GACDTA.GAccessControlDTA, GACDTA", True)), GAccessControl)
                Case Else
                    Return New GAccessControl
            End Select
        End Get
    End Property
End Class
