' The part of the deferred-query library (GGQuery) that only GGCLient names.
Namespace GGQuery
    ''' <summary>
    ''' A statement kept for a DSN instead of being run at once (GGCI.ByQuery): AddNew stores it in
    ''' the PendingQuery table of the library's database, in call order (InternalRef).
    ''' </summary>
    Public Class GQuery
        Public DSN As New GBasic.GBString
        Public Query As New GBasic.GBString

        Public Function AddNew(ByVal GCommit As Boolean) As Boolean
            If GCommit Then AddNew = GGCI.BeginTransaction() Else AddNew = True
            If AddNew Then AddNew = GGCI.ExecuteQuery("INSERT INTO PendingQuery (InternalRef, DSN, Query) VALUES (@p0, @p1, @p2)", GBasic.GBGlobal.GB.InternalRef(), DSN, Query)
            If GCommit Then GGCI.EndTransaction(AddNew)
        End Function
    End Class
End Namespace
