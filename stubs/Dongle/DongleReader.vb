' Stand-in for the licence dongle's reader (a USB device). No dongle is ever present here.
Public Class DongleReader
    Public Shared Function IsPresent(ByVal CompanyCode As Short) As Boolean
        Return False
    End Function
End Class
