''' <summary>
''' Enums of the access control. One value per meaning; the other spellings that the files use
''' are aliases of it. The values of the SD370 codes (law controls, reference units, end and until
''' validities) are the numbers of their texts in the program's message groups.
''' </summary>
Public Module GDeclaration

    ''' <summary>
    ''' Outcome of a save: 0 when all went well, else which store failed.
    ''' </summary>
    Public Enum EControlError
        ENoError = 0
        NO_ERROR = ENoError
        ECENone = ENoError
        ECCOk = ENoError
        EGONoError = ENoError
        ''' <summary>The control database (local) write failed.</summary>
        ECCNotAdd = 1
        ADD_PROBLEM = ECCNotAdd
        EAddNew = ECCNotAdd
        ECEECdnCreate = ECCNotAdd
        EGOErrorOnCurrent = ECCNotAdd
        EDTError = ECCNotAdd
        ECEConnection = ECCNotAdd
        ''' <summary>The access-control server (SD370) write failed.</summary>
        ECCDBAdd = 2
        WRITE_PROBLEM = ECCDBAdd
        EUpdate = ECCDBAdd
        ECEECdnFind = ECCDBAdd
        EGOErrorOnDatabase = ECCDBAdd
        ECERecordUpdate = ECCDBAdd
        EProgramError = ECCDBAdd
        ''' <summary>A database error, whichever store.</summary>
        EDBError = 3
    End Enum

    ''' <summary>
    ''' The law control (mask) of a validity: which credit it carries. The OCC masks put points on
    ''' a time, not consumed time or point credit; mask 54 is the multi credit.
    ''' </summary>
    Public Enum ELawControl
        ELCNone = 0
        ELCTime = 50
        ELCTimeCredit = ELCTime
        EDure = ELCTime
        GLCTimeTicket = ELCTime
        Switzerland = ELCTime
        Gms = ELCTime
        GSDCControlLaw_Sweden = ELCTime
        ELCNoTime = 51
        ELCNoConsTimeCredit = ELCNoTime
        ETemps = ELCNoTime
        GLCNoTimeTicket = ELCNoTime
        NontronicSwitzerland = ELCNoTime
        Gsw = ELCNoTime
        GSDCControlLaw_Sweden2000 = ELCNoTime
        ELCPoint = 52
        ELCPointCredit = ELCPoint
        EPoints = ELCPoint
        GLCPointTicket = ELCPoint
        Fribourg = ELCPoint
        Gsl = ELCPoint
        GSDCControlLaw_Slovenia = ELCPoint
        ELCSection = 53
        ELCSectionCredit = ELCSection
        EtimeCreditSection = ELCSection
        GLCSectionTicket = ELCSection
        NontronicFribourg = ELCSection
        GSDCControlLaw_Croatia = ELCSection
        ELCMulti = 54
        ELCMultiCredit = ELCMulti
        EMulti = ELCMulti
        GLCMultiTicket = ELCMulti
        GSDCControlLaw_France = ELCMulti
        ELCHour = 55
        ELCHourCredit = ELCHour
        ENbreHours = ELCHour
        GLCHourTicket = ELCHour
        NontronicGermany = ELCHour
        ELCFreeTime = 56
        ELCFreeTimeCredit = ELCFreeTime
        EFreeTime = ELCFreeTime
        Poland = ELCFreeTime
        ELCOccTime = 57
        ELCForceTimeCredit = ELCOccTime
        EpointOnTimeCredit = ELCOccTime
        GLCTimeOccurrence = ELCOccTime
        Tunisia = ELCOccTime
        ELCOccNoTime = 58
        ELCForceNoConsTimeCredit = ELCOccNoTime
        EpointOnNoConsTimeCredit = ELCOccNoTime
        GLCNoTimeOccurrence = ELCOccNoTime
        None = ELCOccNoTime
        ELCOccPoint = 59
        ELCForcePointCredit = ELCOccPoint
        EPointOnPointCredit = ELCOccPoint
        GLCPointOccurrence = ELCOccPoint
        Canada = ELCOccPoint
        ELC_Paysafecard8900 = 60
        ELC_DuplicateTicket = 61
        ELC_SCD_Generic = 62
        ELC_Checkcodeokcashlessaxcess = 63
        ELC_Checkcodeokpaysafecartemontana = 64
        ELC_Osw_UpgradeTicket = 65
        ELS_DuplicationSeason = 66
        ELS_None = 67
        ELS_Load = 68
        ELS_Renew = 69
        ELS_Upgrade = 70
    End Enum

    ''' <summary>
    ''' How a ticket is coded on the chip (texts in message group 35).
    ''' </summary>
    Public Enum EGCodeType
        EGCTAutomatic = 0
        EGCodeTypeStandard = 1
        GCTStandardTicket = EGCodeTypeStandard
        GCTExtension = 2
        GCTEntry10 = 3
        EGCodeTypeTempoSki = 4
        GCTTempoSki = EGCodeTypeTempoSki
        EGCodeTypeFreeTime = 5
        GCTFreeTime = EGCodeTypeFreeTime
        EGCodeTypeCheckRight = 6
        EGCodeTypeCardControl = 7
        EGCodeTypeFml5 = 8
        EGCodeTypeCheckRightS5 = 9
        PhoneLive = 10
        TicketNumber = 11
    End Enum

    ''' <summary>
    ''' Which internal references FindLastSDInternalRef looks at.
    ''' </summary>
    Public Enum ESDCode
        ESDCOk = 0
        GcstSDCodeACSki = 1
        ValidityCode = GcstSDCodeACSki
        ESDCTicket = 2
        ESDCodeALL = 3
    End Enum

    ''' <summary>
    ''' The periods of the day a validity is valid in (bits).
    ''' </summary>
    <Flags>
    Public Enum ESDHourPeriod
        ESDHPMorning = 1
        ESDHPAfternoon = 2
        ESDHPEvening = 4
        H24 = 7
    End Enum

    ''' <summary>
    ''' Delay before a validity starts: -1 none.
    ''' </summary>
    Public Enum ESDTempo
        ESDTempoNULL = -1
        Immediate = 0
        ESDTempoYes = 1
        GcstSDTempoPerm = ESDTempoYes
    End Enum

    ''' <summary>
    ''' Reference units of the credits (message group 11).
    ''' </summary>
    Public Enum ESDRefUnit
        DAY = 1
        ESDRUDay = DAY
        HOUR = 2
        SEASON = 3
    End Enum

    ''' <summary>
    ''' End of validity of a credit (message group 19).
    ''' </summary>
    Public Enum ESDEndValidity
        ESDEVMonth = 1
    End Enum

    ''' <summary>
    ''' Until-validity of a credit (message group 39).
    ''' </summary>
    Public Enum ESDUntilValidity
        ESDUVWithout = 0
    End Enum

    Public Enum ESDOverhaul
        ENoOverhaul = 0
        EOverhaul = 1
    End Enum

    Public Enum ESDInsurance
        ENoInsurance = 0
        EInsurance = 1
    End Enum

    ''' <summary>
    ''' The program's message groups of the reference units and end validities, which the credit
    ''' windows' lists show.
    ''' </summary>
    Public Enum EDomain
        EDReferenceUnit = 11
        EDEndValidity = 19
    End Enum

    Public Enum EDBDomainOfDomain
        EDDOfDomain_SDRefUnit = EDomain.EDReferenceUnit
        EDDOfDomain_SDEndValidity = EDomain.EDEndValidity
    End Enum

    ''' <summary>
    ''' How chips are read in the handshake (bits).
    ''' </summary>
    <Flags>
    Public Enum HandshakeFlagEnum
        None = 0
        ReverseUid = 1
        CompatibilityWithOldChipId = 2
    End Enum

End Module

''' <summary>
''' The handshake flags under the names of the configuration window.
''' </summary>
Public Module GGlobal
    Public Enum EHandshakeFlags
        REVERSE_UID_ISO14443A = HandshakeFlagEnum.ReverseUid
        COMPATIBILITY_CHIP_ID_ISO14443 = HandshakeFlagEnum.CompatibilityWithOldChipId
    End Enum
End Module
