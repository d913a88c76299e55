''' <summary>
''' Enums shared by every library of the suite.
''' </summary>
Public Module GDeclaration

    Public Enum EDBDriverType
        DBTNative = 0
        DBTODBC = 1
    End Enum

    Public Enum ESortDirection
        ESDAscending = 0
        ESDDescending = 1
    End Enum

    ''' <summary>
    ''' One value per meaning; the other spellings that the files use are aliases of it.
    ''' </summary>
    Public Enum EErrorLevel
        EPlanified = 1
        ELError = 2
        ERLError = ELError
        ERRORLEVELERROR = ELError
        ERR_ERROR = ELError
        EAbort = 3
    End Enum

End Module
