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
