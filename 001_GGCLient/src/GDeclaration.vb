''' <summary>
''' The enums of the customer library.
''' </summary>
Public Module GDeclaration

    ''' <summary>
    ''' How many cards a client may hold (Client.CardQuantity, Config.CardQuantity).
    ''' </summary>
    Public Enum ECardQuantity
        ECQOneCard = 1
    End Enum

    ''' <summary>
    ''' Where client codes are given (Config.IdClient).
    ''' </summary>
    Public Enum EIDClient
        EIDCCashDesk = 1
    End Enum

    ''' <summary>
    ''' The kind of a mile movement (MileHisto.OperationType).
    ''' </summary>
    Public Enum EMileOperationType
        EMOTCredit = 0
        EMOTDebit = 1
    End Enum

    ''' <summary>
    ''' The order work tables: xxxOrder with its lines SMIxxxOrder and SOxxxOrder.
    ''' </summary>
    Public Enum EOrderWorkTable
        EOWTCurrent = 0
        EOWTCancel = 1
        EOWTEdit = 2
        EOWTArchive = 3
    End Enum

    ''' <summary>
    ''' The payment work tables: xxxPaymentOrder with its lines PMIxxx.
    ''' </summary>
    Public Enum EPaymentOrderWorkTable
        EPOWTCurrent = 0
        EPOWTCancel = 1
        EPOWTEncash = 2
        EPOWTArchive = 3
    End Enum

    ''' <summary>
    ''' The client fields that GMandatoryFields can make mandatory, one bit each.
    ''' </summary>
    <Flags>
    Public Enum EMandatoryField
        EMFName = 1
        EMFSurName = 2
        EMFBirthDate = 4
        EMFAddress = 8
        EMFMail = 16
    End Enum
End Module
