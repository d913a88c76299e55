Option Strict On
Option Explicit On

Module GDeclaration
    ''' <summary>
    ''' Values are not contiguous: 10, 11, 17 and 20 are unused. Code keyed on these numbers must
    ''' not assume a dense range.
    ''' </summary>
    Public Enum EUIDeviceDomain
        EUIDDDevice = 1
        EUIDDConnect = 2
        EUIDDPrinterList = 3
        EUIDDSupport = 4
        EUIDDPrinterNew = 5
        EUIDDPrinter = 6
        EUIDDPrinterDist = 7
        EUIDDConfig = 8
        EUIDDMode = 9
        EUIDDReaderList = 12
        EUIDDReaderNew = 13
        EUIDDReader = 14
        EUIPhotoDevice = 15
        EUIPTDevice = 16
        EUIPTMode = 18
        EUIDisplay = 19
        EUIDWinPrinters = 21 'afichage de la liste des imprimantes disponibles
        EUIDfrmConfigCamera = 22 'Formulaire de configuration de la caméra
        EUIDfrmCashDrawer = 23 'Formulaire de configuration des tiroir caisses
        EUIDfrmFiscalDevice = 24 'Formulaire de configuration des imprimantes fiscales
    End Enum
    ''' <summary>
    ''' The customer display's message groups: its window's labels, and the display types of
    ''' GDevice's message file.
    ''' </summary>
    Public Enum EGDevMessage
        EGDdisplay = EUIDeviceDomain.EUIDisplay
        EGDdisplayType = 11
    End Enum
    ''' <summary>
    ''' The application whose title and icon the sign-in window shows.
    ''' </summary>
    Public Const GetFromDevice As GPLApplication.ApplicationEnum = GPLApplication.ApplicationEnum.eDevices
    ''' <summary>
    ''' The sign-in window's message group.
    ''' </summary>
    Public Enum eMessageDeviceConnect
        EDMCUser = EUIDeviceDomain.EUIDDConnect
    End Enum
    ''' <summary>
    ''' The reader list's message group and its labels.
    ''' </summary>
    Public Enum EUIMessageDomain
        EUIMDReaderList = EUIDeviceDomain.EUIDDReaderList
    End Enum
    Public Enum EUIMD_ReaderList
        EUIMDReaderList_Title = 0
        EUIMDReaderList_TDBGNumber = 1
        EUIMDReaderList_TDBGType = 2
        EUIMDReaderList_TDBGLabel = 3
        EUIMDReaderList_TDBGLocal = 4
    End Enum
    ''' <summary>
    ''' The photo device's message group and its labels.
    ''' </summary>
    Public Enum EGDomain
        EConfigurationDevice = EUIDeviceDomain.EUIPhotoDevice
    End Enum
    Public Enum EConfigDeviceMessage
        ECPhotoDevice = 0
        ECPhotoDeviceUse = 3
    End Enum
    Public Enum EPaymentTerminalMode
        ''' <summary>
        ''' Undefined is zero, the value an unset field of this type holds.
        ''' </summary>
        EPTMUndefined
        EPTMCreditCard
        EPTMCheque
    End Enum
End Module
