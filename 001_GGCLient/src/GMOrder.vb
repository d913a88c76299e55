Imports GBasic

''' <summary>
''' Moves a client's orders between the order work tables (xxxOrder with its lines SMIxxxOrder and
''' SOxxxOrder).
''' </summary>
Public Class GMOrder
    Private ReadOnly mTables() As String = {"CurrentOrder", "CancelOrder", "EditOrder", "ArchiveOrder"}

    Public Function TransferAllFromClient(ByVal Client As GClient, ByVal ArchiveDate As GBDate, ByVal Source As EOrderWorkTable, ByVal Destination As EOrderWorkTable, ByVal GCommit As Boolean) As Boolean
        Dim S As String = mTables(Source), D As String = mTables(Destination)
        Return TransferRows(Client, ArchiveDate, S, D, "Order_Code", {"SMI" & S, "SO" & S}, {"SMI" & D, "SO" & D}, "Order_Code", GCommit)
    End Function
End Class

''' <summary>
''' Moves a client's payments between the payment work tables (xxxPaymentOrder with its lines
''' PMIxxx).
''' </summary>
Public Class GMPaymentOrder
    Private ReadOnly mTables() As String = {"Current", "Cancel", "Encash", "Archive"}

    Public Function TransferAllFromClient(ByVal Client As GClient, ByVal ArchiveDate As GBDate, ByVal Source As EPaymentOrderWorkTable, ByVal Destination As EPaymentOrderWorkTable, ByVal GCommit As Boolean) As Boolean
        Dim S As String = mTables(Source), D As String = mTables(Destination)
        Return TransferRows(Client, ArchiveDate, S & "PaymentOrder", D & "PaymentOrder", "Code", {"PMI" & S}, {"PMI" & D}, "Payment_Code", GCommit)
    End Function
End Class

Friend Module MWorkTable
    ''' <summary>
    ''' Copies the client's rows of the Source header table, with their lines, to Destination (the
    ''' headers taking ArchiveDate), then deletes them from Source; each statement runs only while
    ''' the previous ones succeeded. Nothing moves when both tables are the same.
    ''' </summary>
    Friend Function TransferRows(ByVal Client As GClient, ByVal ArchiveDate As GBDate, ByVal Source As String, ByVal Destination As String, ByVal Key As String,
                                 ByVal SourceLines() As String, ByVal DestinationLines() As String, ByVal LineKey As String, ByVal GCommit As Boolean) As Boolean
        If Source = Destination Then Return True
        Dim OfClient As String = " WHERE CompanyCode=@p0 AND Client_Code=@p1"
        Dim Result As Boolean = True
        If GCommit Then Result = GGCI.BeginTransaction()
        For i As Integer = 0 To SourceLines.Length - 1
            Dim Lines As String = " FROM " & SourceLines(i) & " WHERE CompanyCode=@p0 AND " & LineKey & " IN (SELECT " & Key & " FROM " & Source & OfClient & ")"
            If Result Then Result = GGCI.ExecuteQuery("INSERT INTO " & DestinationLines(i) & " SELECT *" & Lines, Client.CompanyCode, Client.Code)
            If Result Then Result = GGCI.ExecuteQuery("DELETE" & Lines, Client.CompanyCode, Client.Code)
        Next
        If Result Then Result = GGCI.ExecuteQuery("INSERT INTO " & Destination & " (CompanyCode, " & Key & ", Client_Code, ArchiveDate) SELECT CompanyCode, " & Key & ", Client_Code, @p2 FROM " & Source & OfClient, Client.CompanyCode, Client.Code, ArchiveDate)
        If Result Then Result = GGCI.ExecuteQuery("DELETE FROM " & Source & OfClient, Client.CompanyCode, Client.Code)
        If GCommit Then GGCI.EndTransaction(Result)
        Return Result
    End Function
End Module
