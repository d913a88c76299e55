''' <summary>
''' Holds the one access-control object of each kind of the process.
''' </summary>
Public Class GSDGlobal
    Public Shared ReadOnly GGSDC As New GGSDControl
    Public Shared ReadOnly GGSD370 As New GGSD370
    Public Shared ReadOnly GGSDHS2 As New GGSDHS2
End Class

''' <summary>
''' The control database (DSN "Control", the ACSki* tables): its common settings, transactions and
''' the finders of its rows. Errors are kept in Error (the same object as GB.Error).
''' </summary>
Public Class GGSDControl
    Public ReadOnly DSN As String = "Control"
    Public CommonConfig As New GCConfig
    Friend MDB As GMDB
    Private ReadOnly mCustomerTypes, mValidities, mTickets, mCustomerTypeLinks, mValidityLinks, mBarCodes As New GCursor

    ''' <summary>
    ''' The tables that the actualisation fills and the reset empties, children first.
    ''' </summary>
    Private Shared ReadOnly DataTables() As String = {"ACSkiCustomerTypeLink", "ACSkiValidityLink", "ACSkiTicketCodeStandard", "ACSkiTicketCodeTemposki",
        "ACSkiTicketCodeFreetime", "ACSkiTicket", "ACSkiTimeCredit", "ACSkiNoConsTimeCredit", "ACSkiPointCredit", "ACSkiSectionCredit", "ACSkiMultiCredit",
        "ACSkiHourCredit", "ACSkiFreeTimeCredit", "ACSkiValidity", "ACSkiCustomerType", "ACSkiPeriodGroup", "ACSkiSection", "ACSkiDomainLinks", "ACSkiDomain"}

    Public ReadOnly Property [Error] As GError
        Get
            Return GB.Error
        End Get
    End Property

    ''' <summary>
    ''' OCC (operating centre) tickets are in use at this site.
    ''' </summary>
    Public ReadOnly Property UseOcc As Boolean
        Get
            Return CommonConfig.UseOcc
        End Get
    End Property

    ''' <summary>
    ''' Initialises GBasic, opens the control database and reads the common settings. Repeat calls
    ''' return True.
    ''' </summary>
    Public Function Init() As Boolean
        If MDB IsNot Nothing Then Return True
        If Not GB.Init() Then Return False
        Dim Connection As New GMDB
        If Not Connection.Init(DSN) Then Return False
        MDB = Connection
        Return CommonConfig.Find()
    End Function

    Public Function BeginTransaction() As Boolean
        Return MDB.BeginTransaction()
    End Function

    Public Function EndTransaction(ByVal Ok As Boolean) As Boolean
        Return MDB.EndTransaction(Ok)
    End Function

    Public Function ExecuteQueryWithResult(ByVal Query As String, ByRef Result As GMDBResultSet, Optional ByRef Nbr As Integer = 0) As Boolean
        Return MDB.ExecuteQueryWithResult(Query, Result, Nbr)
    End Function

    Public Function SaveConfig() As Boolean
        Return CommonConfig.Save()
    End Function

    Public Function DeleteAllBarCode() As Boolean
        Return MDB.ExecuteQuery("DELETE FROM ACSkiBarCode")
    End Function

    Public Function DeleteAllSection() As Boolean
        Return MDB.ExecuteQuery("DELETE FROM ACSkiSection")
    End Function

    ''' <summary>
    ''' Empties the access-control data (domains, customer types, validities, credits, tickets and
    ''' links); the settings stay.
    ''' </summary>
    Public Function DeleteAllDatabase() As Boolean
        Return GACSkiRecord.Commit(False, True, Function() DataTables.All(Function(T) MDB.ExecuteQuery("DELETE FROM " & T)))
    End Function

    Public Function FindCustomerType(ByVal SDInternalRef As Integer, ByRef CustomerType As GACSkiCustomerType) As Boolean
        Return CustomerType.Find(False, SDInternalRef)
    End Function

    ''' <summary>
    ''' The customer types of a domain (of all with 0), in reference order.
    ''' </summary>
    Public Function FindFirstCustomerType(ByVal SDDomainCode As Short, ByRef CustomerType As GACSkiCustomerType) As Boolean
        Return mCustomerTypes.First(False, CustomerType, "SELECT * FROM ACSkiCustomerType WHERE @p0=0 OR SDDomainCode=@p0 ORDER BY SDInternalRef", SDDomainCode)
    End Function

    Public Function FindNextCustomerType(ByRef CustomerType As GACSkiCustomerType) As Boolean
        Return mCustomerTypes.Next(CustomerType)
    End Function

    Public Function FindValidity(ByVal SDInternalRef As Integer, ByRef Validity As GACSkiValidity) As Boolean
        Return Validity.Find(False, SDInternalRef)
    End Function

    ''' <summary>
    ''' The validities of a domain (of all with 0) with a law control (any with ELCNone).
    ''' </summary>
    Public Function FindFirstValidity(ByRef Validity As GACSkiValidity, ByVal SDDomainCode As Short, ByVal LawControl As ELawControl) As Boolean
        Return mValidities.First(False, Validity, "SELECT * FROM ACSkiValidity WHERE (@p0=0 OR SDDomainCode=@p0) AND (@p1=0 OR SDLawControl=@p1) ORDER BY SDInternalRef", SDDomainCode, CInt(LawControl))
    End Function

    Public Function FindNextValidity(ByRef Validity As GACSkiValidity) As Boolean
        Return mValidities.Next(Validity)
    End Function

    Public Function FindTicket(ByVal SDInternalRef As Integer, ByRef Ticket As GACSkiTicket) As Boolean
        Return Ticket.Find(False, SDInternalRef)
    End Function

    Public Function FindFirstTicket(ByRef Ticket As GACSkiTicket) As Boolean
        Return mTickets.First(False, Ticket, "SELECT * FROM ACSkiTicket ORDER BY SDInternalRef")
    End Function

    Public Function FindNextTicket(ByRef Ticket As GACSkiTicket) As Boolean
        Return mTickets.Next(Ticket)
    End Function

    ''' <summary>
    ''' The codes of the ticket's customer type and validity, for its window's title.
    ''' </summary>
    Public Function FindLabelTicket(ByVal CustomerType_SDInternalRef As Integer, ByVal Validity_SDInternalRef As Integer) As String
        Dim CustomerType As New GACSkiCustomerType, Validity As New GACSkiValidity
        CustomerType.Find(CustomerType_SDInternalRef)
        Validity.Find(Validity_SDInternalRef)
        Return CustomerType.SDCode.ToString & " " & Validity.SDCode.ToString
    End Function

    Public Function FindCustomerTypeLink(ByVal InternalRef As Integer, ByRef Link As GACSkiCustomerTypeLink) As Boolean
        Return Link.Find(False, InternalRef)
    End Function

    ''' <summary>
    ''' The links to the customer types of a domain.
    ''' </summary>
    Public Function FindFirstCustomerTypeLink(ByVal SDDomainCode As Short, ByRef Link As GACSkiCustomerTypeLink) As Boolean
        Return mCustomerTypeLinks.First(False, Link, "SELECT L.* FROM ACSkiCustomerTypeLink L, ACSkiCustomerType C WHERE L.ACSkiCustomerType_SDInternalRef=C.SDInternalRef AND C.SDDomainCode=@p0 ORDER BY L.InternalRef", SDDomainCode)
    End Function

    Public Function FindNextCustomerTypeLink(ByRef Link As GACSkiCustomerTypeLink) As Boolean
        Return mCustomerTypeLinks.Next(Link)
    End Function

    Public Function FindValidityLink(ByVal InternalRef As Integer, ByRef Link As GACSkiValidityLink) As Boolean
        Return Link.Find(False, InternalRef)
    End Function

    ''' <summary>
    ''' The links to the validities of a domain.
    ''' </summary>
    Public Function FindFirstValidityLink(ByVal SDDomainCode As Short, ByRef Link As GACSkiValidityLink) As Boolean
        Return mValidityLinks.First(False, Link, "SELECT L.* FROM ACSkiValidityLink L, ACSkiValidity V WHERE L.ACSkiValidity_SDInternalRef=V.SDInternalRef AND V.SDDomainCode=@p0 ORDER BY L.InternalRef", SDDomainCode)
    End Function

    Public Function FindNextValidityLink(ByRef Link As GACSkiValidityLink) As Boolean
        Return mValidityLinks.Next(Link)
    End Function

    ''' <summary>
    ''' A link of the domain already joins the same unit, usage and product type.
    ''' </summary>
    Public Function IsExistValidityLink(ByVal SDDomainCode As Short, ByVal Link As GACSkiValidityLink) As Boolean
        Dim Table As DataTable = Nothing
        Return MDB.ExecuteQueryWithResultNoNbr("SELECT L.InternalRef FROM ACSkiValidityLink L, ACSkiValidity V WHERE L.ACSkiValidity_SDInternalRef=V.SDInternalRef AND V.SDDomainCode=@p0" &
            " AND L.GUnit_Code=@p1 AND L.GUnit_CompanyCode=@p2 AND L.GUsage=@p3 AND COALESCE(L.GProductType_Code,'')=COALESCE(@p4,'') AND COALESCE(L.GProductType_CompanyCode,'')=COALESCE(@p5,'')",
            Table, SDDomainCode, Link.GUnit_Code, Link.GUnit_CompanyCode, Link.GUsage, Link.GProductType_Code, Link.GProductType_CompanyCode) AndAlso Table.Rows.Count > 0
    End Function

    Public Function FindFirstBarCode(ByRef BarCode As GACSkiBarCode) As Boolean
        Return mBarCodes.First(False, BarCode, "SELECT * FROM ACSkiBarCode")
    End Function

    Public Function FindNextBarCode(ByRef BarCode As GACSkiBarCode) As Boolean
        Return mBarCodes.Next(BarCode)
    End Function

    Public Function FindTimeCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiTimeCredit) As Boolean
        Return Credit.Find(False, SDInternalRef)
    End Function

    Public Function FindNoConsTimeCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiNoConsTimeCredit) As Boolean
        Return Credit.Find(False, SDInternalRef)
    End Function

    Public Function FindPointCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiPointCredit) As Boolean
        Return Credit.Find(False, SDInternalRef)
    End Function

    Public Function FindSectionCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiSectionCredit) As Boolean
        Return Credit.Find(False, SDInternalRef)
    End Function

    Public Function FindMultiCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiMultiCredit) As Boolean
        Return Credit.Find(False, SDInternalRef)
    End Function

    Public Function FindHourCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiHourCredit) As Boolean
        Return Credit.Find(False, SDInternalRef)
    End Function

    Public Function FindFreeTimeCredit(ByVal SDInternalRef As Integer, ByRef Credit As GACSkiFreetimeCredit) As Boolean
        Return Credit.Find(False, SDInternalRef)
    End Function

    ''' <summary>
    ''' The G7 ticket of the company that an access-control ticket stands for: the product type
    ''' (of the validity link, else of the customer type link), customer type and unit of its
    ''' links; TicketType is the usage (number of units), within the ticket's MinUnit..MaxUnit.
    ''' </summary>
    Public Function GetG7TicketFromACSkiTicket(ByVal CompanyCode As GBString, ByVal SDInternalRef As Integer, ByRef Ticket As GData.GTicket, ByRef TicketType As Short) As Boolean
        Dim ACSkiTicket As New GACSkiTicket
        If Not ACSkiTicket.Find(False, SDInternalRef) Then Return False
        Dim CTLinks() As GACSkiCustomerTypeLink = GACSkiRecord.ReadAll(Of GACSkiCustomerTypeLink)(False, "SELECT * FROM ACSkiCustomerTypeLink WHERE ACSkiCustomerType_SDInternalRef=@p0", ACSkiTicket.ACSkiCustomerType_SDInternalRef)
        Dim VLinks() As GACSkiValidityLink = GACSkiRecord.ReadAll(Of GACSkiValidityLink)(False, "SELECT * FROM ACSkiValidityLink WHERE ACSkiValidity_SDInternalRef=@p0", ACSkiTicket.ACSkiValidity_SDInternalRef)
        Dim G7 As New GData.GTicket
        Dim Found As Boolean = GData.GDGlobal.GD.FindFirstTicket(GData.GDataProxy.GetCompany(CompanyCode), False, G7)
        Do While Found
            For Each CT As GACSkiCustomerTypeLink In CTLinks
                For Each V As GACSkiValidityLink In VLinks
                    Dim ProductType As GBString = If(V.GProductType_Code.ToString <> "", V.GProductType_Code, CT.GProductType_Code)
                    If G7.CustomerType_Code.ToString = CT.GCustomerType_Code.ToString AndAlso G7.ProductType_Code.ToString = ProductType.ToString AndAlso
                       G7.Unit_Code.ToString = V.GUnit_Code.ToString AndAlso V.GUsage >= G7.MinUnit AndAlso V.GUsage <= G7.MaxUnit Then
                        Ticket = G7
                        TicketType = V.GUsage
                        Return True
                    End If
                Next
            Next
            G7 = New GData.GTicket
            Found = GData.GDGlobal.GD.FindNextTicket(G7)
        Loop
        GB.Error.InitWithString("No G7 ticket for this access-control ticket", GBasic.GDeclaration.EErrorLevel.ELError, "GGSDControl", "GetG7TicketFromACSkiTicket", CStr(SDInternalRef))
        Return False
    End Function
End Class
