''' <summary>
''' The library's global objects: its interface GGCI (initialised by GGCI.Init), its message file
''' and the transfers of orders and payments between work tables.
''' </summary>
Public Module GGlobal
    Public GGCI As New GGCLientInterface
    Public MMessage As New GBasic.GMMessage
    Public MOrder As New GMOrder
    Public MPaymentOrder As New GMPaymentOrder

    ''' <summary>
    ''' A list code is stored without surrounding spaces; NULL stays NULL.
    ''' </summary>
    Public Sub SetListCode(ByRef Code As GBasic.GBString)
        If Not Code.IsNull Then Code.Value = Trim(Code.ToString)
    End Sub
End Module
