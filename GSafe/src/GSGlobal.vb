''' <summary>
''' Holds the one GGSafe of the process.
''' </summary>
Public Class GSGlobal
    Public Shared ReadOnly GSA As New GGSafe
End Class

''' <summary>
''' The security module. The rights of the signed-in cashier are kept by GData; what this module
''' rests on is the base library's settings (the databases' user name and password of
''' GBasic.ini), which Init reads.
''' </summary>
Public Class GGSafe
    Public Function Init() As Boolean
        Return GB.Init()
    End Function
End Class
