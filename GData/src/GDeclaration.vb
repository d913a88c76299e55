''' <summary>
''' Enums of the G7 data; their values are the ones stored in the G7 tables.
''' </summary>
Public Module GDeclaration

    ''' <summary>
    ''' BadgeHisto.CardType: a miles (loyalty) card.
    ''' </summary>
    Public Enum ECardType
        CTMiles = 1
    End Enum

    ''' <summary>
    ''' InfoList.SystemType: the info list that holds the client types.
    ''' </summary>
    Public Enum EInfoListType
        ELTClientType = 1
    End Enum

    ''' <summary>
    ''' MoreInfo.MIType: a keyword attribute, a photo attribute.
    ''' </summary>
    Public Enum EMoreInfoType
        EMITtypeKeyword = 1
        MoreInfoPhoto = 2
    End Enum

    ''' <summary>
    ''' Message groups of the lists that the GECombo controls show (53: the secure modes).
    ''' </summary>
    Public Enum ELCDDomains
        LCDSecureModes = 53
    End Enum

    ''' <summary>
    ''' Company.B2BOrderBy: contract customers are shown by code (else by label).
    ''' </summary>
    Public Enum EOrderContractCustomer
        Code = 1
    End Enum

    ''' <summary>
    ''' Unit.RefUnit: the reference unit of a validity unit.
    ''' </summary>
    Public Enum ERefUnit
        ERUDay = 1
        ERUHour = 2
    End Enum

    ''' <summary>
    ''' What an order's delivery note is printed as; stored as a number in the GGCLient Config.
    ''' </summary>
    Public Enum EDeliveryNoteProperties
        EDNPNone = 0
    End Enum

End Module
