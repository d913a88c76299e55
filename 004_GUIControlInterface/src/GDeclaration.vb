Option Strict Off
Option Explicit On

Imports GUI
Imports GBasic

''' <summary>
''' Members of a module are reachable without qualification across the project, so these enums are
''' used by name in the forms.
''' </summary>
Module GDeclaration

    ''' <summary>
    ''' These values go unchanged to FindMessage, so renumbering one changes which messages are
    ''' found. The values 25 and 27 are not used.
    ''' </summary>
    Public Enum EUIControlDomain
        ''' <summary>
        ''' The customer type list, for example, takes its labels from group 3 and its report texts
        ''' from group 28.
        ''' </summary>
        EUICDUIDataControl = 0
        EUICDDataControl = 1
        EUICDConnect = 2
        EUICDACSkiCustomerTypeList = 3
        EUICDNewACSkiCustomerType = 4
        EUICDACSkiCustomerType = 5
        EUICDACSkiValidityList = 6
        EUICDNewACSkiValidity = 7
        EUICDLawControl = 8
        EUICDACSkiValidity = 9
        EUICDACSkiTimeCredit = 10
        EUICDRefUnit = 11
        EUICDHourPeriod = 12
        EUICDACSkiNoConsTimeCredit = 13
        EUICDACSkiPointCredit = 14
        EUICDACSkiCustomerTypeLinkList = 15
        EUICDACSkiCustomerTypeLink = 16
        EUICDACSkiValidityLinkList = 17
        EUICDACSkiValidityLink = 18
        EUICDEndValidity = 19
        EUICDNewACSkiCompany = 20
        EUICDACSkiTicketList = 21
        EUICDNewACSkiTicket = 22
        EUICDACSkiTicket = 23
        EUICDConfig = 24
        EUICDWritingDirection = 26
        EUICDReportACSkiCustomerType = 28
        EUICDReportACSkiValidity = 29
        EUICDReportACSkiTicket = 30
        EUICDReportACSkiCustomerTypeLink = 31
        EUICDReportACSkiValidityLink = 32
        EUICDSaveRestore = 33
        EUICDACSkiHourCredit = 34
        EUICDEncodeProc = 35
        EUICDAutoGenerate = 36
        EUICDACSkiSectionCredit = 37
        EUICDDuringValidity = 38
        EUICDUntilValidity = 39
        EUICDACSkiMultiCredit = 40
        EUICDStyle = 41
        EUICDNoConsRefUnit = 42
        EUICDHS2Data = 43
        EUICDACSkiFreeTimeCredit = 44
        ''' <summary>
        ''' From here on, the members name forms or shared groups. CommonDomain (46) is also the
        ''' name of the enum below, which lists the message numbers inside that group.
        ''' </summary>
        EUIGGUI = 45
        CommonDomain = 46
        frmACDTA = 47
        frmDTADisplay = 48
        GGlobal = 49
        frmOccCashDeskList = 50
        ''' <summary>
        ''' The domain FindMsg uses for this dialog's titles and labels.
        ''' </summary>
        mdiOccCashDesk = 51
        frmSupportedChipType = 52
        ConfigSecureMode = 53
    End Enum

    ''' <summary>
    ''' Other names the windows give to message groups of EUIControlDomain (the GECombo lists too).
    ''' </summary>
    Public Enum Eform
        ''' <summary>
        ''' Each alias takes the value of an EUIControlDomain member, so it follows any renumbering.
        ''' ACSkiTimeCredit is 10.
        ''' </summary>
        ACSkiTimeCredit = EUIControlDomain.EUICDACSkiTimeCredit
    End Enum

    Public Enum EDialog
        ACSKISECTION = EUIControlDomain.EUICDACSkiSectionCredit
    End Enum

    Public Enum EMDIMessages
        ''' <summary>
        ''' The value is 8, the EUICDLawControl group, whatever the member name suggests.
        ''' </summary>
        MDIMSACSkiDomainMenu = EUIControlDomain.EUICDLawControl
    End Enum

    Public Enum EGGUIDMessages
        ''' <summary>
        ''' EMPart4 is 4; EGGUIDMessage4 below has no explicit values, so its members are 0, 1 and
        ''' 2, and inserting one shifts the rest.
        ''' </summary>
        EMPart4 = EUIControlDomain.EUICDNewACSkiCustomerType
    End Enum

    Public Enum EGGUIDMessage4
        EGM4NewCusttType
        EGM4NewCusttTypeID
        EGM4NewCusttTypeDOM
    End Enum

    Public NotInheritable Class frmMessage
        Public Enum EMType
            ''' <summary>
            ''' EMTLabel is 23, the EUICDACSkiTicket group.
            ''' </summary>
            EMTLabel = EUIControlDomain.EUICDACSkiTicket
        End Enum
    End Class

    Public Enum EDataDomain
        EACSkiRefUnit = EUIControlDomain.EUICDRefUnit
    End Enum

    Public Enum EDomainCode
        ''' <summary>
        ''' The value 19 (EUICDEndValidity) is shared by EDCGeneralValidity, ESDEndValidity and
        ''' ECDValidityPeriod1.
        ''' </summary>
        EDCUnit = EUIControlDomain.EUICDRefUnit
        EDCGeneralValidity = EUIControlDomain.EUICDEndValidity
    End Enum

    Public Enum EDomain
        ''' <summary>
        ''' ESDUnit is 42, not 11 as EDCUnit and EACSkiRefUnit are.
        ''' </summary>
        ESDUnit = EUIControlDomain.EUICDNoConsRefUnit
        ESDEndValidity = EUIControlDomain.EUICDEndValidity
    End Enum

    Public Enum EComboDomain
        ECDDuration = EUIControlDomain.EUICDDuringValidity
        ECDValidityPeriod1 = EUIControlDomain.EUICDEndValidity
        ECDValidityPeriod2 = EUIControlDomain.EUICDUntilValidity
    End Enum

    Public Enum EUIControlMode
        ''' <summary>
        ''' The customer type list enables Delete only in EUICMConnect.
        ''' </summary>
        EUICMConnect = 0
        EUICMNoConnect = 1
    End Enum

    Public Enum CommonDomain
        ''' <summary>
        ''' These are message numbers within group 46, CommonDomain, not group numbers.
        ''' </summary>
        AllCompanies = 0
        chkWithSuppliers = 1
        lblFilterCompany = 2
    End Enum

    ''' <summary>
    ''' Starts at 1, so a new DataToSave has Type 0, which matches no member.
    ''' </summary>
    Public Enum DataType
        Insert = 1
        Delete = 2
        Update = 3
    End Enum
    ''' <summary>
    ''' A structure, so assigning it copies all four fields.
    ''' </summary>
    Public Structure DataToSave
        Public Type As DataType
        Public Category As String
        Public Code As String
        Public Label As String
    End Structure

End Module
