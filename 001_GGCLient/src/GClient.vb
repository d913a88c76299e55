Imports GBasic

''' <summary>
''' A client of the company (table Client), read and written by GMClient.
''' </summary>
Public Class GClient
    ''' <summary>
    ''' CompanyCode and Code are built from an empty string, unlike most other text fields. The
    ''' example identifies a client by this pair.
    ''' </summary>
    Public CompanyCode As New GBString("")
    Public Code As New GBString("")
    Public Name As New GBString
    Public SurName As New GBString
    Public Sex As New GBString
    Public BirthDate As New GBDate
    ''' <summary>
    ''' All three mailing consents start off, and NPAI also starts False.
    ''' </summary>
    Public Mailing As New GBBoolean(False)
    Public CommercialMailing As New GBBoolean(False)
    Public ThirdPartMailing As New GBBoolean(False)
    Public Address1 As New GBString
    Public Address2 As New GBString
    Public Address3 As New GBString
    Public Address4 As New GBString
    Public PostCode As New GBString
    Public Town As New GBString
    ''' <summary>
    ''' The _ListCode fields each hold a code from a list. GGlobal.SetListCode stores such a code
    ''' with its surrounding spaces trimmed and leaves NULL as NULL.
    ''' </summary>
    Public Country_ListCode As New GBString
    Public Nationality_ListCode As New GBString
    Public TelephonNumber As New GBString
    Public MobilNumber As New GBString
    Public FaxNumber As New GBString
    Public Mail As New GBString
    Public Identity_ListCode As New GBString
    Public IdentityNum As New GBString
    Public Comment As New GBString
    Public Heading_ListCode As New GBString
    ''' <summary>
    ''' These two fields follow the same company-plus-code pattern that identifies a client.
    ''' </summary>
    Public ContractCustomer_CompanyCode As New GBString
    Public ContractCustomer_Code As New GBString
    ''' <summary>
    ''' A new client starts valid.
    ''' </summary>
    Public Valid As New GBBoolean(True)
    Public NPAI As New GBBoolean(False)
    ''' <summary>
    ''' Both dates take the moment the object is built, not the moment it is written.
    ''' </summary>
    Public InsertDate As New GBDate(Now)
    Public UpdateDate As New GBDate(Now)
    Public ClientType As New GBString
    Public CExternalRef As New GBString
    ''' <summary>
    ''' ECQOneCard, which is 1, is the only value that ECardQuantity declares.
    ''' </summary>
    Public CardQuantity As ECardQuantity = ECardQuantity.ECQOneCard
End Class

''' <summary>
''' A badge (card) that a client holds or held (table BadgeHisto). One badge of a client is its
''' favourite; a miles card (CardType CTMiles) without owner is the owner of a miles account.
''' </summary>
Public Class GBadgeHisto
    ''' <summary>
    ''' CompanyCode and Client_Code link the badge to its client. The example fills only these two
    ''' fields and NumBadge.
    ''' </summary>
    Public CompanyCode As New GBString("")
    Public InternalRef As New GBString
    Public Client_Code As New GBString("")
    Public NumBadge As New GBString
    Public CreationDate As New GBDate
    Public DeliveryDate As New GBDate
    Public EndValidityDate As New GBDate
    ''' <summary>
    ''' A new badge starts valid and not favourite.
    ''' </summary>
    Public Valid As New GBBoolean(True)
    Public CauseDate As New GBDate
    Public Cause_ListCode As New GBString
    Public CashState_InternalRef As New GBString
    Public Manual As New GBBoolean(False)
    Public Main_NumBadge As New GBString
    ''' <summary>
    ''' These two enum fields have no initializer, so they start at 0. For CardSystemCode, 0 is
    ''' ECSNone.
    ''' </summary>
    Public CardSystemCode As GGCardSystem.GDeclaration.ECardSystem
    Public CardType As GData.GDeclaration.ECardType
    Public ContractCode As New GBString
    Public UnpaidCard As New GBBoolean(False)
    Public Favourite As New GBBoolean(False)
    Public MilesOwner_CompanyCode As New GBString
    Public MilesOwner_Code As New GBString
End Class

''' <summary>
''' A movement of a client's miles (table MileHisto).
''' </summary>
Public Class GMileHisto
    ''' <summary>
    ''' The client link here is named ClientCode, without the underscore that GBadgeHisto uses.
    ''' </summary>
    Public CompanyCode As New GBString
    Public ClientCode As New GBString
    ''' <summary>
    ''' InternalRef and SaleRef are plain Doubles, so they start at 0 rather than as a GBString.
    ''' </summary>
    Public InternalRef As Double
    Public CashDeskRef As New GBString
    Public UserCompanyCode As New GBString
    Public UserCode As New GBString
    Public CashDeskCompanyCode As New GBString
    Public CashDeskCode As New GBString
    Public CashDeskModelCompanyCode As New GBString
    Public CashDeskModelCode As New GBString
    Public TransactionCode As Integer
    Public SaleRef As Double
    Public OperationDate As New GBDate
    ''' <summary>
    ''' OperationType starts at 0, which is EMOTCredit, and Quantity starts at 0.
    ''' </summary>
    Public OperationType As EMileOperationType
    Public Label As New GBString
    Public Quantity As Integer
    ''' <summary>
    ''' Unlike GClient's dates, this InsertDate is not given Now.
    ''' </summary>
    Public InsertDate As New GBDate
End Class
