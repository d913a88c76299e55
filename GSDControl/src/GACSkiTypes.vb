''' <summary>
''' A domain (pool) of the access-control server, as the last actualisation read it.
''' </summary>
Public Class GACSkiDomain
    Inherits GACSkiRecord
    Public SDDomainCode As Short
    Public SDLabel As String = ""
    Public SDCompanyID As Integer
    Public RegionId As Integer?
    Public UsageDomain As Integer?

    Public Sub New()
        MyBase.New("ACSkiDomain", "Domain", "SDDomainCode")
    End Sub

    Public Overloads Function Find(ByVal SDDomainCode As Short) As Boolean
        Return Find(False, SDDomainCode)
    End Function

    Public Shared Function GetAllDomains() As GACSkiDomain()
        Return ReadAll(Of GACSkiDomain)(False, "SELECT * FROM ACSkiDomain ORDER BY SDDomainCode")
    End Function

    ''' <summary>
    ''' The domain, or Nothing when there is none with this code.
    ''' </summary>
    Public Shared Function GetDomainByCode(ByVal SDDomainCode As Short) As GACSkiDomain
        Return ReadAll(Of GACSkiDomain)(False, "SELECT * FROM ACSkiDomain WHERE SDDomainCode=@p0", SDDomainCode).FirstOrDefault
    End Function

    ''' <summary>
    ''' Replaces the local domains and their links with those of SD370.
    ''' </summary>
    Public Shared Function ActuDomain() As Boolean
        Dim Domains() As GACSkiDomain = ReadAll(Of GACSkiDomain)(True, "SELECT * FROM Domain")
        Dim Links() As GACSkiDomainLinks = ReadAll(Of GACSkiDomainLinks)(True, "SELECT * FROM DomainLinks")
        If Domains Is Nothing OrElse Links Is Nothing Then Return False
        Return Commit(False, True, Function() Execute(False, "DELETE FROM ACSkiDomainLinks") AndAlso Execute(False, "DELETE FROM ACSkiDomain") AndAlso
                          Domains.All(Function(D) D.Insert(False)) AndAlso Links.All(Function(L) L.Insert(False)))
    End Function

    ''' <summary>
    ''' True (with the error set) when the link would make a loop: the child is the parent itself
    ''' or one of its ancestors.
    ''' </summary>
    Public Shared Function CheckDomainsLink(ByVal SDDomainCodeChild As Short, ByVal SDDomainCodeParent As Short) As Boolean
        Dim Ancestors As New Queue(Of Short)({SDDomainCodeParent})
        Dim Seen As New HashSet(Of Short)
        Do While Ancestors.Count > 0
            Dim Code As Short = Ancestors.Dequeue
            If Code = SDDomainCodeChild Then
                GB.Error.InitWithString("Domain links make a loop", GBasic.GDeclaration.EErrorLevel.ELError, "GACSkiDomain", "CheckDomainsLink", SDDomainCodeChild & "/" & SDDomainCodeParent)
                Return True
            End If
            If Seen.Add(Code) Then
                For Each Link As GACSkiDomainLinks In GACSkiDomainLinks.GetAllDomainLinksByChild(Code)
                    Ancestors.Enqueue(Link.SDDomainCodeParent)
                Next
            End If
        Loop
        Return False
    End Function

    Public Overrides Function ToString() As String
        Return SDLabel
    End Function

    Public Overrides Function Equals(ByVal Obj As Object) As Boolean
        Return TypeOf Obj Is GACSkiDomain AndAlso CType(Obj, GACSkiDomain).SDDomainCode = SDDomainCode
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return SDDomainCode
    End Function
End Class

''' <summary>
''' A parent / child link between two domains.
''' </summary>
Public Class GACSkiDomainLinks
    Inherits GACSkiRecord
    Public SDDomainCodeParent As Short
    Public SDDomainCodeChild As Short

    Public Sub New()
        MyBase.New("ACSkiDomainLinks", "DomainLinks", "SDDomainCodeChild")
    End Sub

    Public Shared Function GetAllDomainLinksByChild(ByVal SDDomainCodeChild As Short) As GACSkiDomainLinks()
        Return ReadAll(Of GACSkiDomainLinks)(False, "SELECT * FROM ACSkiDomainLinks WHERE SDDomainCodeChild=@p0", SDDomainCodeChild)
    End Function

    Public Shared Function GetAllDomainLinksByParent(ByVal SDDomainCodeParent As Short) As GACSkiDomainLinks()
        Return ReadAll(Of GACSkiDomainLinks)(False, "SELECT * FROM ACSkiDomainLinks WHERE SDDomainCodeParent=@p0", SDDomainCodeParent)
    End Function
End Class

''' <summary>
''' A period group of a domain (read from SD370 by GGSD370.UpdateAllPeriodGroup).
''' </summary>
Friend Class GACSkiPeriodGroup
    Inherits GACSkiRecord
    Public SDInternalRef As Integer
    Public SDDomainCode As Short
    Public SDLabel As String = ""

    Public Sub New()
        MyBase.New("ACSkiPeriodGroup", "PeriodGroup")
    End Sub
End Class

''' <summary>
''' A section (lift group) of the access-control server.
''' </summary>
Public Class GACSkiSection
    Inherits GACSkiRecord
    Public SDCode As Integer
    Public SDLabel As String = ""

    Public Sub New()
        MyBase.New("ACSkiSection", "Section", "SDCode")
    End Sub
End Class

''' <summary>
''' A customer type (category) of the access control: its right code is unique in its domain
''' (-1: reload only).
''' </summary>
Public Class GACSkiCustomerType
    Inherits GACSkiRecord
    Public SDInternalRef As Integer
    Public SDDomainCode As Short
    Public SDCode As New GBString
    Public SDRightCode As Integer
    Public SDLabel As New GBString
    Public UserType As Integer?

    Public Sub New()
        MyBase.New("ACSkiCustomerType", "CustomerType")
    End Sub

    Public Overloads Function Find(ByVal SDInternalRef As Integer) As Boolean
        Return Find(False, SDInternalRef)
    End Function

    Public Function FindByRightCode(ByVal SDDomainCode As Short, ByVal SDRightCode As Integer) As Boolean
        Return Load(False, "SDDomainCode=@p0 AND SDRightCode=@p1", SDDomainCode, SDRightCode)
    End Function

    Public Sub GetAllCustomerTypeLink(ByRef Links As GCollectionGACSkiCustomerTypeLink)
        For Each Link As GACSkiCustomerTypeLink In ReadAll(Of GACSkiCustomerTypeLink)(False, "SELECT * FROM ACSkiCustomerTypeLink WHERE ACSkiCustomerType_SDInternalRef=@p0", SDInternalRef)
            Links.Add(Link, Link.InternalRef)
        Next
    End Sub

    ''' <summary>
    ''' Deletes the customer type and the links to it.
    ''' </summary>
    Public Function DeleteWithLink(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() Execute(False, "DELETE FROM ACSkiCustomerTypeLink WHERE ACSkiCustomerType_SDInternalRef=@p0", SDInternalRef) AndAlso Remove(False))
    End Function
End Class

''' <summary>
''' A validity of the access control: its left code is unique in its domain (-1: reload only);
''' its law control says which credit it carries.
''' </summary>
Public Class GACSkiValidity
    Inherits GACSkiRecord
    Public SDInternalRef As Integer
    Public SDDomainCode As Short
    Public SDCode As New GBString
    Public SDCodeBis As New GBString
    Public SDLeftCode As Integer
    Public SDLabel As New GBString
    Public SDLawControl As ELawControl
    Public SDHourPeriod As ESDHourPeriod
    Public SDDeposit As Integer
    Public SDTempo As ESDTempo

    Friend Shared ReadOnly CreditTables() As String = {"TimeCredit", "NoConsTimeCredit", "PointCredit", "SectionCredit", "MultiCredit", "HourCredit", "FreeTimeCredit"}

    Public Sub New()
        MyBase.New("ACSkiValidity", "Validity")
    End Sub

    Public ReadOnly Property IsOcc As Boolean
        Get
            Return SDLawControl = ELawControl.ELCOccTime OrElse SDLawControl = ELawControl.ELCOccNoTime OrElse SDLawControl = ELawControl.ELCOccPoint
        End Get
    End Property

    Public ReadOnly Property IsDeposit As Boolean
        Get
            Return SDDeposit <> 0
        End Get
    End Property

    Public Overloads Function Find(ByVal SDInternalRef As Integer) As Boolean
        Return Find(False, SDInternalRef)
    End Function

    Public Function FindByLeftCode(ByVal SDDomainCode As Short, ByVal SDLeftCode As Integer) As Boolean
        Return Load(False, "SDDomainCode=@p0 AND SDLeftCode=@p1", SDDomainCode, SDLeftCode)
    End Function

    Public Sub GetAllValidityLink(ByRef Links As GCollectionGACSkiValidityLink)
        For Each Link As GACSkiValidityLink In ReadAll(Of GACSkiValidityLink)(False, "SELECT * FROM ACSkiValidityLink WHERE ACSkiValidity_SDInternalRef=@p0", SDInternalRef)
            Links.Add(Link, Link.InternalRef)
        Next
    End Sub

    ''' <summary>
    ''' Deletes the validity with its credit (locally, or on SD370).
    ''' </summary>
    Friend Shared Function RemoveWithCredits(ByVal OnSD370 As Boolean, ByVal SDInternalRef As Integer) As Boolean
        Dim Prefix As String = If(OnSD370, "", "ACSki")
        Return CreditTables.All(Function(T) Execute(OnSD370, "DELETE FROM " & Prefix & T & " WHERE ACSkiValidity_SDInternalRef=@p0", SDInternalRef)) AndAlso
            Execute(OnSD370, "DELETE FROM " & Prefix & "Validity WHERE SDInternalRef=@p0", SDInternalRef)
    End Function

    Public Overrides Function Delete(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() RemoveWithCredits(False, SDInternalRef))
    End Function

    ''' <summary>
    ''' Deletes the validity, its credit and the links to it.
    ''' </summary>
    Public Function DeleteWithLink(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() Execute(False, "DELETE FROM ACSkiValidityLink WHERE ACSkiValidity_SDInternalRef=@p0", SDInternalRef) AndAlso RemoveWithCredits(False, SDInternalRef))
    End Function
End Class

''' <summary>
''' The credit of a validity (one row per validity, in the table of its kind).
''' </summary>
Public MustInherit Class GACSkiCredit
    Inherits GACSkiRecord
    Public ACSkiValidity_SDInternalRef As Integer
    Public SDNumberOfUnit As Integer
    Public SDRefUnit As ESDRefUnit

    Protected Sub New(ByVal Kind As String)
        MyBase.New("ACSki" & Kind, Kind, "ACSkiValidity_SDInternalRef")
    End Sub
End Class

Public Class GACSkiTimeCredit
    Inherits GACSkiCredit
    Public GDailyInvoicingRate As New GBDouble

    Public Sub New()
        MyBase.New("TimeCredit")
    End Sub
End Class

Public Class GACSkiNoConsTimeCredit
    Inherits GACSkiCredit
    Public SDTotalNumberOfUnit As Integer
    Public SDHourByDay As Integer
    Public SDEndValidity As Short
    Public GDailyInvoicingRate As New GBDouble

    Public Sub New()
        MyBase.New("NoConsTimeCredit")
    End Sub
End Class

Public Class GACSkiPointCredit
    Inherits GACSkiCredit
    Public SDNumberOfPoint As Integer
    Public SDEndValidity As Short
    Public SDOverhaul As ESDOverhaul

    Public Sub New()
        MyBase.New("PointCredit")
    End Sub
End Class

''' <summary>
''' A credit of crossings of up to seven sections.
''' </summary>
Public Class GACSkiSectionCredit
    Inherits GACSkiCredit
    Public SDEndValidity As Short
    Public SDUntilValidity As Short
    Public SDSection1, SDSection2, SDSection3, SDSection4, SDSection5, SDSection6, SDSection7 As Short
    Public SDNumSection1, SDNumSection2, SDNumSection3, SDNumSection4, SDNumSection5, SDNumSection6, SDNumSection7 As Integer

    ''' <summary>
    ''' The "none" entries of the reference unit, end and until validity lists.
    ''' </summary>
    Public Enum EGDRefUnit
        ERUNoValidityConstraint = 0
    End Enum

    Public Enum EGDEndValidity
        EERONoEndValidity = 0
    End Enum

    Public Enum EGDUntilValidity
        EGDUNoDate = ESDUntilValidity.ESDUVWithout
    End Enum

    Public Sub New()
        MyBase.New("SectionCredit")
    End Sub
End Class

''' <summary>
''' The multi credit (mask 54): days on up to five pools; InitDays -1 when none, Len the bits of
''' the days.
''' </summary>
Public Class GACSkiMultiCredit
    Inherits GACSkiCredit
    Public SDEndValidity As Short
    Public SDUntilValidity As Short
    Public SDNumZoneExtension As Integer
    Public SDPool1, SDPool2, SDPool3, SDPool4, SDPool5 As Integer
    Public SDDays1, SDDays2, SDDays3, SDDays4, SDDays5 As Integer
    Public SDInitDays1, SDInitDays2, SDInitDays3, SDInitDays4, SDInitDays5 As Integer
    Public SDLen1, SDLen2, SDLen3, SDLen4, SDLen5 As Integer
    Public GDailyInvoicingRate As New GBDouble

    Public Sub New()
        MyBase.New("MultiCredit")
    End Sub
End Class

Public Class GACSkiHourCredit
    Inherits GACSkiCredit
    Public SDNumberOfHour As Integer

    Public Sub New()
        MyBase.New("HourCredit")
    End Sub
End Class

Public Class GACSkiFreetimeCredit
    Inherits GACSkiCredit
    Public SDEndValidity As Short
    Public SDOverhaul As ESDOverhaul
    Public SDWithInsurance As ESDInsurance
    Public SDInsuranceCredit As Integer

    Public Sub New()
        MyBase.New("FreeTimeCredit")
    End Sub
End Class

''' <summary>
''' A ticket of the access control: a customer type with a validity, emitted by a domain, with how
''' it is coded and, for OCC, its ids.
''' </summary>
Public Class GACSkiTicket
    Inherits GACSkiRecord
    Public SDInternalRef As Integer
    Public SDEmiterDomain As Short
    Public ACSkiCustomerType_SDInternalRef As Integer
    Public ACSkiValidity_SDInternalRef As Integer
    Public ACSkiPeriodGroup_SDInternalRef As New GBLong
    Public GCodeType As EGCodeType
    Public TicketId As Integer?
    Public RestrictionId As Integer?
    Public DepotTicketId As Integer?

    Friend Shared ReadOnly CodeTables() As String = {"ACSkiTicketCodeStandard", "ACSkiTicketCodeTemposki", "ACSkiTicketCodeFreetime"}

    Public Sub New()
        MyBase.New("ACSkiTicket", "Ticket")
    End Sub

    ''' <summary>
    ''' Deletes the code parameters of the ticket (standard, tempo and free time).
    ''' </summary>
    Public Function DeleteAllCodeParameters(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() CodeTables.All(Function(T) Execute(False, "DELETE FROM " & T & " WHERE SDInternalRef=@p0", SDInternalRef)))
    End Function

    Public Overrides Function Delete(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() DeleteAllCodeParameters(False) AndAlso Remove(False))
    End Function

    ''' <summary>
    ''' Writes the ticket, its code type included, in the control database and on SD370.
    ''' </summary>
    Public Overrides Function Update(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() Save(False) AndAlso Save(True))
    End Function
End Class

''' <summary>
''' The code parameters of a free time ticket: its point credit in tenths (on SD370, a column of
''' the ticket).
''' </summary>
Public Class GACSkiTicketCodeFreetime
    Inherits GACSkiRecord
    Public SDInternalRef As Integer
    Public SDPointCredit As New GBInteger

    Public Sub New()
        MyBase.New("ACSkiTicketCodeFreetime", "Ticket")
    End Sub

    ''' <summary>
    ''' Adds the point credit in the control database and writes it in the ticket's row on SD370.
    ''' </summary>
    Public Overrides Function AddNew(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() Insert(False) AndAlso Save(True))
    End Function

    Public Overrides Function Update(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() Save(False) AndAlso Save(True))
    End Function

    Public Overloads Function Find(ByVal SDInternalRef As Integer) As Boolean
        Return Find(False, SDInternalRef)
    End Function
End Class

Public Class GACSkiTicketCodeTemposki
    Inherits GACSkiRecord
    Public SDInternalRef As Integer
    Public GHourValue As New GBDouble
    Public GMinAmount As New GBDouble

    Public Sub New()
        MyBase.New("ACSkiTicketCodeTemposki", Nothing)
    End Sub

    Public Overloads Function Find(ByVal SDInternalRef As Integer) As Boolean
        Return Find(False, SDInternalRef)
    End Function
End Class

''' <summary>
''' The code parameters of a standard ticket.
''' </summary>
Public Class GACSkiTicketCodeStandard
    Inherits GACSkiRecord
    Public SDInternalRef As Integer
    Public CodeType As EStandardCodeType
    Public NoExpandable As New GBBoolean
    Public CheckCustomerCategory As New GBBoolean
    Public CheckValidity As New GBBoolean
    Public CheckNotValidTicket As New GBBoolean
    Public KeepOriginalTicketCode As New GBBoolean
    Public EndValidity As EStandardEndValidity
    Public CreditType As EStandardCreditType
    Public CreditRatio As New GBDouble
    Public DeleteIfEmpty As New GBBoolean

    ''' <summary>
    ''' Bits: 1 the code is initialised, 2 it is expanded.
    ''' </summary>
    Public Enum EStandardCodeType
        EStandardCodeTypeNoneExpanded = 1
        EStandardCodeTypeExpanded = 2
    End Enum

    Public Enum EStandardEndValidity
        EStandardEndValidityKeep = 0
        EStandardEndValidityUpdate = 1
        EStandardEndValidityKeepAndIncrease = 2
    End Enum

    Public Enum EStandardCreditType
        EStandardCreditTypeNone = 0
        EStandardCreditTypeRatio = 1
    End Enum

    Public Sub New()
        MyBase.New("ACSkiTicketCodeStandard", Nothing)
    End Sub

    Public Overloads Function Find(ByVal SDInternalRef As Integer) As Boolean
        Return Find(False, SDInternalRef)
    End Function
End Class

''' <summary>
''' Links a G7 contract customer / price group / product type / customer type / more info (and
''' its value) to an access-control customer type.
''' </summary>
Public Class GACSkiCustomerTypeLink
    Inherits GACSkiRecord
    Public InternalRef As Integer
    Public ACSkiCustomerType_SDInternalRef As Integer
    Public GContractCustomer_Code As New GBString
    Public GContractCustomer_CompanyCode As New GBString
    Public GPriceGroup_Code As New GBString
    Public GPriceGroup_CompanyCode As New GBString
    Public GProductType_Code As New GBString
    Public GProductType_CompanyCode As New GBString
    Public GCustomerType_Code As New GBString
    Public GCustomerType_CompanyCode As New GBString
    Public GMoreInfo_Code As New GBString
    Public GMoreInfo_CompanyCode As New GBString
    Public GMoreInfo_Value As New GBString

    Public Sub New()
        MyBase.New("ACSkiCustomerTypeLink", Nothing, "InternalRef", True)
    End Sub
End Class

''' <summary>
''' Links a G7 unit with a usage (number of units) and product type to an access-control
''' validity.
''' </summary>
Public Class GACSkiValidityLink
    Inherits GACSkiRecord
    Public InternalRef As Integer
    Public ACSkiValidity_SDInternalRef As Integer
    Public GUnit_Code As New GBString
    Public GUnit_CompanyCode As New GBString
    Public GUsage As Short
    Public GProductType_Code As New GBString
    Public GProductType_CompanyCode As New GBString

    Public Sub New()
        MyBase.New("ACSkiValidityLink", Nothing, "InternalRef", True)
    End Sub
End Class

''' <summary>
''' The access-control settings of a G7 company: its own domain, the photo-control more info,
''' the web server and the access-control server (DAZ) with its database.
''' </summary>
Public Class GACSkiCompany
    Inherits GACSkiRecord
    Public GCompanyCode As New GBString
    Public SDCompanyCode As Short
    Public MoreInfoPhotoControl_Code As New GBString
    Public MoreInfoPhotoControl_CompanyCode As New GBString
    Public WebServerName As New GBString
    Public DAZServer As New GBString
    Public DAZDatabase As New GBString

    Public Sub New()
        MyBase.New("ACSkiCompany", Nothing, "GCompanyCode")
    End Sub

    Public Overloads Function Find(ByVal GCompanyCode As GBString) As Boolean
        Return Find(False, GCompanyCode)
    End Function
End Class

''' <summary>
''' A pool of a company: a domain it emits in, with one of that domain's ancestors.
''' </summary>
Public Class GACSkiPool
    Inherits GACSkiRecord
    Public CompanyCode As New GBString
    Public SDDomainEmit As Short
    Public SDDomainOrg As Short

    Public Sub New()
        MyBase.New("ACSkiPool", Nothing, "CompanyCode")
    End Sub

    Public Shared Function GetAllEmitDomain(ByVal CompanyCode As Short) As Short()
        Return ReadAll(Of GACSkiPool)(False, "SELECT DISTINCT SDDomainEmit FROM ACSkiPool WHERE CAST(CompanyCode AS INT)=@p0", CompanyCode).Select(Function(P) P.SDDomainEmit).ToArray
    End Function

    ''' <summary>
    ''' Replaces the pools of the company of the first pool with these.
    ''' </summary>
    Public Shared Function SaveAll(ByVal Pools() As GACSkiPool, Optional ByVal GCommit As Boolean = True) As Boolean
        If Pools.Length = 0 Then Return True
        Return Commit(False, GCommit, Function() Pools(0).Remove(False) AndAlso Pools.All(Function(P) P.Insert(False)))
    End Function
End Class

''' <summary>
''' Where the bar code is printed for a printer type and paper source.
''' </summary>
Public Class GACSkiBarCode
    Inherits GACSkiRecord
    Public GPrinterType As GDevice.GDeclaration.EPrinterType
    Public GPaperSource As Integer
    Public GXPos, GYPos, GXDim, GYDim As Short
    Public GWritingDirection As GDevice.GDeclaration.EFieldWritingDirection
    Public GStyle As GDevice.GDeclaration.EBarCodeStyle

    Public Sub New()
        MyBase.New("ACSkiBarCode", Nothing, "GPrinterType")
    End Sub
End Class
