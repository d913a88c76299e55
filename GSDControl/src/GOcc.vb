Public Enum OccKeyType
    OperatingCentrePublicKey = 1
    OperatingCentrePrivateKey = 2
End Enum

Public Enum SD370CashDeskTypeEnum
    OCC = 1
End Enum

''' <summary>
''' A key of an OCC (operating centre) workstation of a region, imported from SD370 into the
''' control database; workstation 0 is a key given to no workstation.
''' </summary>
Public Class GOccKey
    Inherits GACSkiRecord
    Public RegionId As Short
    Public WorkstationId As Integer
    Public KeyType As OccKeyType
    Public KeyValue As String = ""

    Public Sub New()
        MyBase.New("ACSkiOccKey", "OccKey", "RegionId")
    End Sub

    ''' <summary>
    ''' The imported key, or "" when there is none.
    ''' </summary>
    Public Shared Function GetKeyValue(ByVal RegionId As Short, ByVal WorkstationId As Integer, ByVal KeyType As OccKeyType) As String
        Dim Keys() As GOccKey = ReadAll(Of GOccKey)(False, "SELECT * FROM ACSkiOccKey WHERE RegionId=@p0 AND WorkstationId=@p1 AND KeyType=@p2", RegionId, WorkstationId, CInt(KeyType))
        Return If(Keys Is Nothing OrElse Keys.Length = 0, "", Keys(0).KeyValue)
    End Function

    ''' <summary>
    ''' Replaces the local keys of the region with those of SD370; RegionKeys gets them all,
    ''' BCAUnaffectedKeys those of no workstation.
    ''' </summary>
    Public Shared Function ImportFrom370(ByVal RegionId As Short, ByRef RegionKeys() As GOccKey, ByRef BCAUnaffectedKeys() As GOccKey) As Boolean
        Dim Keys() As GOccKey = ReadAll(Of GOccKey)(True, "SELECT * FROM OccKey WHERE RegionId=@p0", RegionId)
        If Keys Is Nothing Then Return False
        RegionKeys = Keys
        BCAUnaffectedKeys = Keys.Where(Function(K) K.WorkstationId = 0).ToArray
        Return Commit(False, True, Function() Execute(False, "DELETE FROM ACSkiOccKey WHERE RegionId=@p0", RegionId) AndAlso Keys.All(Function(K) K.Insert(False)))
    End Function
End Class

''' <summary>
''' Which G7 cash desk an OCC workstation is.
''' </summary>
Public Class GOccCashDesk
    Inherits GACSkiRecord
    Public WorkstationId As Integer
    Public G7CompanyCode As String = ""
    Public G7CashDeskCode As String = ""

    Public Sub New()
        MyBase.New("ACSkiOccCashDesk", Nothing, "WorkstationId")
    End Sub

    Public Shared Function GetAll(ByVal CompanyCode As String) As GOccCashDesk()
        Return ReadAll(Of GOccCashDesk)(False, "SELECT * FROM ACSkiOccCashDesk WHERE G7CompanyCode=@p0 ORDER BY WorkstationId", CompanyCode)
    End Function
End Class

''' <summary>
''' A cash desk (DAZ) of SD370, with the label of its domain.
''' </summary>
Public Class GSD70CashDesk
    Public grnr As Integer
    Public WorkstationId As Integer
    Public CashDeskNumber As Integer
    Public CashDeskType As SD370CashDeskTypeEnum
    Public Label As String = ""
    Public SDDomain As Short
    Public SDDomainLabel As String = ""

    ''' <summary>
    ''' The cash desks of the region (with WithPublicKey only those whose workstation has an
    ''' imported public key); none when SD370 is not connected (offline mode), Nothing when the
    ''' query fails.
    ''' </summary>
    Public Shared Function GetAllGSD70CashDesks(ByVal RegionId As Short, ByVal WithPublicKey As Boolean) As GSD70CashDesk()
        If GSDGlobal.GGSD370.MDB Is Nothing Then Return New GSD70CashDesk() {}
        Dim CashDesks() As GSD70CashDesk = GACSkiRecord.ReadAll(Of GSD70CashDesk)(True, "SELECT C.*, D.SDLabel AS SDDomainLabel FROM CashDesk C LEFT JOIN Domain D ON D.SDDomainCode=C.SDDomain WHERE C.RegionId=@p0 ORDER BY C.WorkstationId", RegionId)
        If CashDesks Is Nothing OrElse Not WithPublicKey Then Return CashDesks
        Return CashDesks.Where(Function(C) GOccKey.GetKeyValue(RegionId, C.WorkstationId, OccKeyType.OperatingCentrePublicKey) <> "").ToArray
    End Function
End Class

''' <summary>
''' The chip types a company supports.
''' </summary>
Public Class GSupportedChipType
    Inherits GACSkiRecord
    Public CompanyCode As String = ""
    Public ChipType As GDevice.GDeclaration.EChipType

    Public Sub New()
        MyBase.New("ACSkiSupportedChipType", Nothing, "CompanyCode")
    End Sub

    Public Shared Function GetAll(ByVal CompanyCode As String) As GDevice.GDeclaration.EChipType()
        Return ReadAll(Of GSupportedChipType)(False, "SELECT * FROM ACSkiSupportedChipType WHERE CompanyCode=@p0", CompanyCode).Select(Function(S) S.ChipType).ToArray
    End Function

    Public Shared Function SaveAll(ByVal CompanyCode As String, ByVal ChipTypes() As GDevice.GDeclaration.EChipType, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() New GSupportedChipType With {.CompanyCode = CompanyCode}.Remove(False) AndAlso
                          ChipTypes.All(Function(T) New GSupportedChipType With {.CompanyCode = CompanyCode, .ChipType = T}.Insert(False)))
    End Function
End Class
