''' <summary>
''' The access-control server's database (SD370, DSN "SD370"): what the actualisation reads from
''' it, and the customer types, validities with their credits and tickets written to it (each
''' write with GCommit in a transaction of its own, else inside the caller's). Without a
''' connection (offline mode) every call fails with the error set.
''' </summary>
Public Class GGSD370
    ''' <summary>
    ''' Passed as the data source name to GMDB.Init in InitSD370, which connects through it to the
    ''' server and database given there.
    ''' </summary>
    Public ReadOnly DSN As String = "SD370"
    Friend MDB As GMDB
    ''' <summary>
    ''' Each enumeration has its own cursor. A FindNext call continues from the row where the
    ''' matching FindFirst left off, so customer types, validities, tickets and sections can be
    ''' walked at the same time.
    ''' </summary>
    Private ReadOnly mCustomerTypes, mValidities, mTickets, mSections As New GCursor

    ''' <summary>
    ''' Connects to the access-control server named in the company's settings.
    ''' </summary>
    Public Function InitSD370(ByVal CompanyCode As String) As Boolean
        ' Looks up the company by its code and fails if no company is found. The server and
        ' database come from the company, but the password comes from the common settings
        ' (GCConfig.SqlPassword).
        Dim Company As New GACSkiCompany
        If Not Company.Find(New GBString(CompanyCode)) Then Return False
        Return InitSD370(Company.DAZServer.ToString, Company.DAZDatabase.ToString, GSDGlobal.GGSDC.CommonConfig.SqlPassword)
    End Function

    ''' <summary>
    ''' Connects to the database Database of the access-control server Server through the DSN's
    ''' provider.
    ''' </summary>
    Public Function InitSD370(ByVal Server As String, ByVal Database As String, ByVal Password As String) As Boolean
        ' MDB is cleared before anything is checked, so a failed or unconfigured call leaves the
        ' object with no connection rather than the previous one.
        MDB = Nothing
        ' A blank or all-space server or database name counts as not configured. The error records
        ' both as "server/database".
        If Trim(Server) = "" OrElse Trim(Database) = "" Then
            GB.Error.InitWithString("No access-control server configured", GBasic.GDeclaration.EErrorLevel.ELError, "GGSD370", "InitSD370", Server & "/" & Database)
            Return False
        End If
        Dim Connection As New GMDB
        If Not Connection.Init(DSN, Trim(Server), Trim(Database)) Then Return False
        ' MDB is set only after Init succeeds, so a failed Init keeps it Nothing.
        MDB = Connection
        Return True
    End Function

    ''' <summary>
    ''' Returns False when GACSkiRecord.MDBOf(True) yields no connection. Otherwise it opens the
    ''' transaction on MDB, the connection InitSD370 set.
    ''' </summary>
    Public Function BeginTransaction() As Boolean
        Return GACSkiRecord.MDBOf(True) IsNot Nothing AndAlso MDB.BeginTransaction()
    End Function

    ''' <summary>
    ''' Ok is passed to MDB.EndTransaction and so decides how the transaction opened by
    ''' BeginTransaction is closed. The same connection check applies here.
    ''' </summary>
    Public Function EndTransaction(ByVal Ok As Boolean) As Boolean
        Return GACSkiRecord.MDBOf(True) IsNot Nothing AndAlso MDB.EndTransaction(Ok)
    End Function

    ''' <summary>
    ''' All server writes of this class go through here. The first argument True selects the server
    ''' store, and the calls on the local ACSkiConfig and ACSkiPeriodGroup tables pass False
    ''' instead. GCommit decides whether GACSkiRecord.Commit gives Action a transaction of its own.
    ''' </summary>
    Private Shared Function Write(ByVal GCommit As Boolean, ByVal Action As Func(Of Boolean)) As Boolean
        Return GACSkiRecord.Commit(True, GCommit, Action)
    End Function

    ''' <summary>
    ''' The customer types of a domain (of all with 0).
    ''' </summary>
    Public Function FindFirstCustomerType(ByRef CustomerType As GACSkiCustomerType, Optional ByVal SDDomainCode As Short = 0) As Boolean
        ' When SDDomainCode is 0, "@p0=0" is true for every row, so the domain test drops out.
        ' Rows come in SDInternalRef order.
        Return mCustomerTypes.First(True, CustomerType, "SELECT * FROM CustomerType WHERE @p0=0 OR SDDomainCode=@p0 ORDER BY SDInternalRef", SDDomainCode)
    End Function

    Public Function FindNextCustomerType(ByRef CustomerType As GACSkiCustomerType) As Boolean
        Return mCustomerTypes.Next(CustomerType)
    End Function

    Public Function AddNewCustomerType(ByVal CustomerType As GACSkiCustomerType, Optional ByVal GCommit As Boolean = True) As Boolean
        ' Insert adds a new row, while UpdateCustomerType uses Save on an existing record.
        Return Write(GCommit, Function() CustomerType.Insert(True))
    End Function

    Public Function UpdateCustomerType(ByVal CustomerType As GACSkiCustomerType, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() CustomerType.Save(True))
    End Function

    ''' <summary>
    ''' Deletes by internal reference only. The domain of the row plays no part.
    ''' </summary>
    Public Function DeleteCustomerType(ByVal SDInternalRef As Integer, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() GACSkiRecord.Execute(True, "DELETE FROM CustomerType WHERE SDInternalRef=@p0", SDInternalRef))
    End Function

    ''' <summary>
    ''' The validities of a domain (of all with 0).
    ''' </summary>
    Public Function FindFirstValidity(ByRef Validity As GACSkiValidity, Optional ByVal SDDomainCode As Short = 0) As Boolean
        Return mValidities.First(True, Validity, "SELECT * FROM Validity WHERE @p0=0 OR SDDomainCode=@p0 ORDER BY SDInternalRef", SDDomainCode)
    End Function

    Public Function FindNextValidity(ByRef Validity As GACSkiValidity) As Boolean
        Return mValidities.Next(Validity)
    End Function

    Public Function AddNewValidity(ByVal Validity As GACSkiValidity, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Validity.Insert(True))
    End Function

    Public Function UpdateValidity(ByVal Validity As GACSkiValidity, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Validity.Save(True))
    End Function

    ''' <summary>
    ''' Deletes the validity with its credit.
    ''' </summary>
    Public Function DeleteValidity(ByVal SDInternalRef As Integer, Optional ByVal GCommit As Boolean = True) As Boolean
        ' GACSkiValidity.RemoveWithCredits removes the credit rows together with the validity,
        ' inside the same Write.
        Return Write(GCommit, Function() GACSkiValidity.RemoveWithCredits(True, SDInternalRef))
    End Function

    ''' <summary>
    ''' Reads the whole validity and hands back only its SDTempo. Tempo is left unchanged when the
    ''' validity is not found.
    ''' </summary>
    Public Function FindTempo(ByVal SDInternalRef As Integer, ByRef Tempo As ESDTempo) As Boolean
        Dim Validity As New GACSkiValidity
        If Not Validity.Find(True, SDInternalRef) Then Return False
        Tempo = Validity.SDTempo
        Return True
    End Function

    ''' <summary>
    ''' The overhaul of the validity's point or free time credit.
    ''' </summary>
    Public Function FindOverhaul(ByVal SDInternalRef As Integer, ByRef Overhaul As ESDOverhaul) As Boolean
        Dim Table As DataTable = Nothing
        ' Only the point and free time credit tables hold SDOverhaul. The UNION merges equal
        ' values from both, and only the first row returned is used.
        If Not GACSkiRecord.Query(True, "SELECT SDOverhaul FROM PointCredit WHERE ACSkiValidity_SDInternalRef=@p0 UNION SELECT SDOverhaul FROM FreeTimeCredit WHERE ACSkiValidity_SDInternalRef=@p0", Table, SDInternalRef) Then Return False
        If Table.Rows.Count = 0 Then
            GB.Error.InitWithString("Credit not found", GBasic.GDeclaration.EErrorLevel.ELError, "GGSD370", "FindOverhaul", CStr(SDInternalRef))
            Return False
        End If
        ' The stored number is converted to ESDOverhaul. For example 1 gives EOverhaul and 0 gives
        ' ENoOverhaul.
        Overhaul = CType(CInt(Table.Rows(0)(0)), ESDOverhaul)
        Return True
    End Function

    ''' <summary>
    ''' Credit must already be an instance, since Find is called on it. A Nothing credit raises a
    ''' NullReferenceException. The same holds for the other Find…Credit methods.
    ''' </summary>
    Public Function FindTimeCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiTimeCredit) As Boolean
        Return Credit.Find(True, SDInternalRef)
    End Function

    Public Function FindNoConsTimeCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiNoConsTimeCredit) As Boolean
        Return Credit.Find(True, SDInternalRef)
    End Function

    Public Function FindPointCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiPointCredit) As Boolean
        Return Credit.Find(True, SDInternalRef)
    End Function

    Public Function FindSectionCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiSectionCredit) As Boolean
        Return Credit.Find(True, SDInternalRef)
    End Function

    Public Function FindMultiCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiMultiCredit) As Boolean
        Return Credit.Find(True, SDInternalRef)
    End Function

    Public Function FindHourCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiHourCredit) As Boolean
        Return Credit.Find(True, SDInternalRef)
    End Function

    Public Function FindFreeTimeCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiFreetimeCredit) As Boolean
        Return Credit.Find(True, SDInternalRef)
    End Function

    ''' <summary>
    ''' Writes the credit of its validity, whether or not the server has one yet.
    ''' </summary>
    Public Function UpdateTimeCredit(ByVal Credit As GACSkiTimeCredit, Optional ByVal GCommit As Boolean = True) As Boolean
        ' Replace writes the credit whether or not the server already has a row for its validity.
        Return Write(GCommit, Function() Credit.Replace(True))
    End Function

    Public Function UpdateNoConsTimeCredit(ByVal Credit As GACSkiNoConsTimeCredit, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Credit.Replace(True))
    End Function

    Public Function UpdatePointCredit(ByVal Credit As GACSkiPointCredit, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Credit.Replace(True))
    End Function

    Public Function UpdateSectionCredit(ByVal Credit As GACSkiSectionCredit, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Credit.Replace(True))
    End Function

    Public Function UpdateMultiCredit(ByVal Credit As GACSkiMultiCredit, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Credit.Replace(True))
    End Function

    Public Function UpdateHourCredit(ByVal Credit As GACSkiHourCredit, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Credit.Replace(True))
    End Function

    Public Function UpdateFreeTimeCredit(ByVal Credit As GACSkiFreetimeCredit, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Credit.Replace(True))
    End Function

    ''' <summary>
    ''' The tickets emitted by a domain (by all with 0), each with its free time point credit.
    ''' </summary>
    Public Function FindFirstTicket(ByRef Ticket As GACSkiTicket, ByRef Code As GACSkiTicketCodeFreetime, Optional ByVal SDDomainCode As Short = 0) As Boolean
        ' The ticket query's row also carries the columns of the free time code, so the code is
        ' filled from mTickets.LastRow with no second query.
        If Not mTickets.First(True, Ticket, "SELECT * FROM Ticket WHERE @p0=0 OR SDEmiterDomain=@p0 ORDER BY SDInternalRef", SDDomainCode) Then Return False
        GACSkiRecord.Fill(Code, mTickets.LastRow)
        Return True
    End Function

    Public Function FindNextTicket(ByRef Ticket As GACSkiTicket, ByRef Code As GACSkiTicketCodeFreetime) As Boolean
        If Not mTickets.Next(Ticket) Then Return False
        GACSkiRecord.Fill(Code, mTickets.LastRow)
        Return True
    End Function

    Public Function FindTicket(ByVal SDInternalRef As Integer, ByRef Ticket As GACSkiTicket, ByRef Code As GACSkiTicketCodeFreetime) As Boolean
        ' AndAlso skips the code lookup when the ticket is not found. The result is True only if
        ' both are found by the same SDInternalRef.
        Return Ticket.Find(True, SDInternalRef) AndAlso Code.Find(True, SDInternalRef)
    End Function

    Public Function AddNewTicket(ByVal Ticket As GACSkiTicket, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() Ticket.Insert(True))
    End Function

    Public Function DeleteTicket(ByVal SDInternalRef As Integer, Optional ByVal GCommit As Boolean = True) As Boolean
        Return Write(GCommit, Function() GACSkiRecord.Execute(True, "DELETE FROM Ticket WHERE SDInternalRef=@p0", SDInternalRef))
    End Function

    Public Function UpdatePeriodGroup(ByVal SDInternalRef As Integer, ByVal PeriodGroup_SDInternalRef As GBLong, Optional ByVal GCommit As Boolean = True) As Boolean
        ' The parameters are in SQL order: the group reference is @p0 and the ticket reference is
        ' @p1.
        Return Write(GCommit, Function() GACSkiRecord.Execute(True, "UPDATE Ticket SET ACSkiPeriodGroup_SDInternalRef=@p0 WHERE SDInternalRef=@p1", PeriodGroup_SDInternalRef, SDInternalRef))
    End Function

    Public Function UpdateOccIds(ByVal SDInternalRef As Integer, ByVal TicketId As Integer?, ByVal RestrictionId As Integer?, ByVal DepotTicketId As Integer?, Optional ByVal GCommit As Boolean = True) As Boolean
        ' Each OCC id is a Nullable Integer, and all three are written together. Passing Nothing
        ' for one still overwrites that column.
        Return Write(GCommit, Function() GACSkiRecord.Execute(True, "UPDATE Ticket SET TicketId=@p0, RestrictionId=@p1, DepotTicketId=@p2 WHERE SDInternalRef=@p3", TicketId, RestrictionId, DepotTicketId, SDInternalRef))
    End Function

    ''' <summary>
    ''' Another ticket already has this OCC id, as ticket or deposit id.
    ''' </summary>
    Public Function IsOccIdAlreadyInUse(ByVal Id As Integer, ByVal SDInternalRef As Integer) As Boolean
        Dim Table As DataTable = Nothing
        ' The ticket itself is excluded (SDInternalRef<>@p1), so saving a ticket with its own id
        ' is not a clash. An id is matched against both ticket and deposit ids. A failed query
        ' also returns False.
        Return GACSkiRecord.Query(True, "SELECT SDInternalRef FROM Ticket WHERE (TicketId=@p0 OR DepotTicketId=@p0) AND SDInternalRef<>@p1", Table, Id, SDInternalRef) AndAlso Table.Rows.Count > 0
    End Function

    ''' <summary>
    ''' The highest OCC id of the tickets (ticket or deposit id), 0 without any.
    ''' </summary>
    Public Function FindLastOccTicketId() As Integer
        ' Two maxima are united and Last takes the larger. For example, if the largest TicketId is
        ' 120 and the largest DepotTicketId is 250, the result is 250. Equal maxima collapse to
        ' one row with the same result.
        Return Last("SELECT MAX(TicketId) AS Last FROM Ticket UNION SELECT MAX(DepotTicketId) FROM Ticket")
    End Function

    ''' <summary>
    ''' Returns -1 only when the query fails, which callers test for. A NULL value, such as MAX over
    ''' no rows, counts as 0. With no rows at all, DefaultIfEmpty makes the result 0.
    ''' </summary>
    Private Shared Function Last(ByVal Sql As String, ByVal ParamArray P() As Object) As Integer
        Dim Table As DataTable = Nothing
        If Not GACSkiRecord.Query(True, Sql, Table, P) Then Return -1
        ' The maximum of the first column over all returned rows is what lets UNION queries
        ' combine several MAX values.
        Return Table.Rows.Cast(Of DataRow).Select(Function(R) If(IsDBNull(R(0)), 0, CInt(R(0)))).DefaultIfEmpty(0).Max
    End Function

    ''' <summary>
    ''' The last internal reference of the domain among its customer types (ESDCOk), validities
    ''' (GcstSDCodeACSki), tickets (ESDCTicket) or all three (ESDCodeALL). A domain without any
    ''' starts its references at its code times 10000.
    ''' </summary>
    Public Function FindLastSDInternalRef(ByVal SDDomainCode As Short, ByVal Code As ESDCode, ByRef SDInternalRef As Integer) As Boolean
        ' Collects one MAX query per table that Code selects. ESDCodeALL adds all three, and they
        ' are joined with UNION so Last returns the largest.
        Dim Parts As New List(Of String)
        If Code = ESDCode.ESDCOk OrElse Code = ESDCode.ESDCodeALL Then Parts.Add("SELECT MAX(SDInternalRef) FROM CustomerType WHERE SDDomainCode=@p0")
        If Code = ESDCode.GcstSDCodeACSki OrElse Code = ESDCode.ESDCodeALL Then Parts.Add("SELECT MAX(SDInternalRef) FROM Validity WHERE SDDomainCode=@p0")
        ' Tickets are matched on their emitting domain (SDEmiterDomain), not on an SDDomainCode
        ' column.
        If Code = ESDCode.ESDCTicket OrElse Code = ESDCode.ESDCodeALL Then Parts.Add("SELECT MAX(SDInternalRef) FROM Ticket WHERE SDEmiterDomain=@p0")
        Dim Ref As Integer = Last(String.Join(" UNION ", Parts), SDDomainCode)
        ' A failed query leaves SDInternalRef unchanged.
        If Ref < 0 Then Return False
        ' This gives the domain's floor. For domain 3 with no rows, MAX is 0 and the result is
        ' Max(0, 30000) = 30000. If its largest reference is 30012, the result is 30012.
        SDInternalRef = Math.Max(Ref, SDDomainCode * 10000)
        Return True
    End Function

    Public Function FindLastSDRightCode(ByVal SDDomainCode As Short, ByRef SDRightCode As Short) As Boolean
        ' With no customer types in the domain, the result is 0. CShort raises an
        ' OverflowException for values above 32767.
        Dim Code As Integer = Last("SELECT MAX(SDRightCode) FROM CustomerType WHERE SDDomainCode=@p0", SDDomainCode)
        If Code < 0 Then Return False
        SDRightCode = CShort(Code)
        Return True
    End Function

    Public Function FindLastSDLeftCode(ByVal SDDomainCode As Short, ByRef SDLeftCode As Short) As Boolean
        ' Works the same way as FindLastSDRightCode, but uses the validities' SDLeftCode.
        Dim Code As Integer = Last("SELECT MAX(SDLeftCode) FROM Validity WHERE SDDomainCode=@p0", SDDomainCode)
        If Code < 0 Then Return False
        SDLeftCode = CShort(Code)
        Return True
    End Function

    Public Function FindFirstSection(ByRef Section As GACSkiSection) As Boolean
        ' Sections are not filtered by domain and come in SDCode order.
        Return mSections.First(True, Section, "SELECT * FROM Section ORDER BY SDCode")
    End Function

    Public Function FindNextSection(ByRef Section As GACSkiSection) As Boolean
        Return mSections.Next(Section)
    End Function

    ''' <summary>
    ''' Replaces the local period groups with those of the server.
    ''' </summary>
    Public Function UpdateAllPeriodGroup() As Boolean
        ' All server period groups are read first. If the read fails (Nothing), the local table is
        ' left untouched.
        Dim Groups() As GACSkiPeriodGroup = GACSkiRecord.ReadAll(Of GACSkiPeriodGroup)(True, "SELECT * FROM PeriodGroup")
        ' The delete and the inserts run in one local commit (False). All stops at the first
        ' failed insert, and the commit then reports failure. An empty server list leaves the
        ' local table empty.
        Return Groups IsNot Nothing AndAlso GACSkiRecord.Commit(False, True, Function() GACSkiRecord.Execute(False, "DELETE FROM ACSkiPeriodGroup") AndAlso Groups.All(Function(G) G.Insert(False)))
    End Function

    ''' <summary>
    ''' Deletes the customer types, validities with their credits and tickets of the server.
    ''' </summary>
    Public Function DeleteAllDatabase(Optional ByVal GCommit As Boolean = True) As Boolean
        ' The credit tables come first, ahead of the validities they belong to, then the customer
        ' types and tickets.
        Dim Tables As New List(Of String)(GACSkiValidity.CreditTables)
        Tables.AddRange({"Validity", "CustomerType", "Ticket"})
        ' Each table is emptied with no filter. All stops at the first DELETE that fails, so later
        ' tables are not touched.
        Return Write(GCommit, Function() Tables.All(Function(T) GACSkiRecord.Execute(True, "DELETE FROM " & T)))
    End Function

    ''' <summary>
    ''' The cash desks (DAZ) of the server: code grnr, their label.
    ''' </summary>
    Public Function GetAllDAZAndCashDeskNames() As GItemList
        Dim List As New GItemList
        Dim CashDesks() As GSD70CashDesk = GACSkiRecord.ReadAll(Of GSD70CashDesk)(True, "SELECT * FROM CashDesk ORDER BY grnr")
        ' Nothing means the read failed. A server with no cash desks gives an empty list instead.
        If CashDesks Is Nothing Then Return Nothing
        For Each CashDesk As GSD70CashDesk In CashDesks
            ' The grnr, as text, is the item's code and the label is its text. The middle field is
            ' left empty.
            List.Add(New GItem(CStr(CashDesk.grnr), "", CashDesk.Label))
        Next
        Return List
    End Function

    Public Function UpdateCashDeskLabel(ByVal grnr As Integer, ByVal Label As String) As Boolean
        ' Runs directly on the server, not through Write, so no GACSkiRecord.Commit wraps it. An
        ' unknown grnr changes no row.
        Return GACSkiRecord.Execute(True, "UPDATE CashDesk SET Label=@p0 WHERE grnr=@p1", Label, grnr)
    End Function

    Public Function UpdateCashDeskNumber(ByVal grnr As Integer, ByVal CashDeskNumber As Integer) As Boolean
        ' Works the same way as UpdateCashDeskLabel, setting CashDeskNumber of the cash desk grnr.
        Return GACSkiRecord.Execute(True, "UPDATE CashDesk SET CashDeskNumber=@p0 WHERE grnr=@p1", CashDeskNumber, grnr)
    End Function
End Class
