''' <summary>
''' Holds the one GDtaData of the process.
''' </summary>
Public Module GDtaGlobal
    Public ReadOnly GGDta As New GDtaData
End Module

''' <summary>
''' The DTA settings database (DSN GDta: table DTAConfig). Errors are kept in GB.Error.
''' </summary>
Public Class GDtaData
    Public ReadOnly DSN As String = "GDta"
    Public MDB As GMDB

    ''' <summary>
    ''' Opens the DSN, once.
    ''' </summary>
    Public Function Init() As Boolean
        If MDB IsNot Nothing Then Return True
        Dim Base As New GMDB
        If Not Base.Init(DSN) Then Return False
        MDB = Base
        Return True
    End Function
End Class
