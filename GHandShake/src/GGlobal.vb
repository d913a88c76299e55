''' <summary>
''' The HS2 (HandShake 2) exchange with the access-control server: its codes, and the check that
''' a server answers.
''' </summary>
Public Module GGlobal

    Public Enum EACHS2Action
        eAHS2Add = 1
        eAHS2Modify = 2
        eAHS2Delete = 3
    End Enum

    ''' <summary>
    ''' File: each request is written as a file in the HS2 directory (the FTP / SOAP transfer);
    ''' TCPIP: sent in real time to the server's name and port.
    ''' </summary>
    Public Enum EACHS2TransmitType
        HS2Transmit_Disable = 0
        HS2Transmit_File = 1
        eAHS2TTFTP = HS2Transmit_File
        EACHS2TransmitSOAP = HS2Transmit_File
        HS2Transmit_TCPIP = 2
        eAHS2TTRealTime = HS2Transmit_TCPIP
    End Enum

    ''' <summary>
    ''' None: the item was taken; Com: the message or an item could not be processed; Clt: the
    ''' item's data was refused.
    ''' </summary>
    Public Enum EACHS2ErrorType
        ECHS2ErrorTypeNone = 0
        ECHS2ErrorTypeCom = 1
        ECHS2ErrorTypeClt = 2
    End Enum

    Public Enum EACHS2ErrorNumber
        ECHS2ErrorHS2BadState = 1
        ECHS2ErrorHS2Count = 2
        ECHS2ErrorHS2Emtp = 3
        ECHS2ErrorHS2Tecv = 4
        ECHS2ErrorMiniNoHS2 = 5
        ECHS2ErrorCltNotCohe = 11
        ECHS2ErrorCltType = 12
        ECHS2ErrorCltCategory = 13
        ECHS2ErrorCltBadDNV = 14
        ECHS2ErrorCltClaNotCohe = 15
        ECHS2ErrorCltNbDay = 16
    End Enum

    ''' <summary>
    ''' Sends a test message to the server and returns Ok when it answers.
    ''' </summary>
    Public Function IsAlive(ByVal ServerName As String, ByVal ServerPort As Integer) As GResponseView
        Dim Config As New GHS2Config With {.HS2ServerPort = ServerPort, .HS2TransmitType = EACHS2TransmitType.HS2Transmit_TCPIP}
        Config.HS2ServerName.Value = ServerName
        Return GRequest.Test(Config)
    End Function
End Module
