Partial Public Class GGDevice
    ''' <summary>
    ''' The GDevice database (LastTicketNumber), opened by ConnectDB.
    ''' </summary>
    Private MDB As GBasic.GMDB

    ''' <summary>
    ''' Set at the end of a successful Init.
    ''' </summary>
    Private InitOk As Boolean
End Class
