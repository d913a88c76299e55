' Stands in for the card-system library (GGCardSystem) that only GGCLient names: its card systems.
Namespace GGCardSystem
    Public Module GDeclaration
        ''' <summary>
        ''' The card system of a badge (BadgeHisto.CardSystemCode).
        ''' </summary>
        Public Enum ECardSystem
            ECSNone = 0
        End Enum
    End Module
End Namespace
