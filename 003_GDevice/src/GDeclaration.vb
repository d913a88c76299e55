''' <summary>
''' GDevice's enums. Where the files spell one meaning several ways, the other spellings are
''' aliases of one value. The comments give the message group of GMGDevice that labels them.
''' </summary>
Public Module GDeclaration

    ''' <summary>
    ''' Message group 0: GDevice's errors (1 is GGDevice's own EFindReader).
    ''' </summary>
    Public Enum EGDevError
        ECashDrawerPrinter = 2
        ERequestNotFound = 17
    End Enum

    ''' <summary>
    ''' Message group 10; PrinterAll is the "all printers" entry of the lists.
    ''' </summary>
    Public Enum EPrinterType
        EKD35 = 1
        _TCPDF = 2
        _TCPDFA4 = 3
        PrinterAll = 255
    End Enum

    ''' <summary>
    ''' Message group 12. Front and Back are card hoppers, Roll and Tray hold paper.
    ''' </summary>
    Public Enum EPaperSource
        Undefined = 0
        Front = 1
        Back = 2
        Roll = 3
        Tray = 4
        PaperAll = 255
    End Enum

    Public Enum MediaKindEnum
        Paper = 1
        CardSupport = 2
    End Enum

    ''' <summary>
    ''' Connection kinds, as bits: a type lists the ones it accepts in AvailConnectTypes.
    ''' </summary>
    <Flags>
    Public Enum EConnectType
        CT_COMSERIAL = 1
        EConnect_RS = CT_COMSERIAL
        CT_PARALLEL = 2
        EConnect_LPT = CT_PARALLEL
        CT_USBDEVICE = 4
        CT_WINDOWS = 8
        CT_DISC = 16
        EConnect_Disk = CT_DISC
        CT_KEYBOARD = 32
        EConnect_Keyboard = CT_KEYBOARD
        CT_URL = 64
        EConnect_Printer = 128
    End Enum

    ''' <summary>
    ''' Message group 15.
    ''' </summary>
    Public Enum EReaderType
        Barcode = 1
        EReaderBarcode = Barcode
        MagneticTrack = 2
        EReaderMagneticCard = MagneticTrack
        ERTWedge = MagneticTrack
        Printer = 3
        EReaderPrinter = Printer
        ERTPrinter = Printer
    End Enum

    Public Enum ECardSupportType
        ECardSupportTypeMagnetic = 1
        ECardSupportTypeSmartcard = 2
    End Enum

    Public Enum SupportTypeEnum
        Print = 1
        Cancel = 2
    End Enum

    ''' <summary>
    ''' Message group 11.
    ''' </summary>
    Public Enum EDisplayType
        EDTEscPos = 1
        EDTCD5220 = 2
    End Enum

    ''' <summary>
    ''' Message group 23.
    ''' </summary>
    Public Enum WaitForTicketModeEnum
        NoWait = 0
        WaitEachTicket = 1
        WaitLastTicket = 2
    End Enum

    ''' <summary>
    ''' Message group 13; a request of a print support or of a cancel support.
    ''' </summary>
    Public Enum ERequestType
        ERTNone = 0
        ERTPrint = 1
        ERTCancel = 2
    End Enum

    ''' <summary>
    ''' Message group 14.
    ''' </summary>
    Public Enum ERequestStatus
        ERSWait = 1
        ERSInProcess = 2
        ERSPause = 3
    End Enum

    ''' <summary>
    ''' Message group 16 lists these and the chips that only give a serial number.
    ''' </summary>
    Public Enum EChipType
        Flexspace = 1
        AxessCompatibleTI = 2
        AxessCompatibleInfineon = 3
        KCV4050 = 4
        SwatchV4050 = 5
        KCISOCombiLegic = 6
        KCEco = 7
        KeyTicket = 8
        KCISO = 9
        KCISODual = 10
    End Enum

    <Flags>
    Public Enum EFieldStyle
        EFSBold = 1
        EFSItalic = 2
        EFSUnderLine = 4
    End Enum

    ''' <summary>
    ''' Writing direction and style of a bar code printed on a support.
    ''' </summary>
    Public Enum EFieldWritingDirection
        EFWDLeftToRight = 0
        EFWDTopToBottom = 1
        EFWDRightToLeft = 2
        EFWDBottomToTop = 3
    End Enum

    Public Enum EBarCodeStyle
        EBCSCode128 = 0
        EBCSInterleaved2of5 = 1
        EBCSQRCode = 2
    End Enum

End Module
