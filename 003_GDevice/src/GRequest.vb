''' <summary>
''' A print request of a cash desk. It waits as a file in GLocalPath\PRINT\WAIT, named
''' CashDesk_Number_LocalPrinter_DistantPrinter.req, until the print engine moves it to
''' PRINT\INPROCESS. The file holds the request as a GSerializeRequest (XML).
''' </summary>
Public Class GRequest
    ''' <summary>
    ''' Load fills this through Value, while AddNew, FileName and the serialized copy read it
    ''' through ToString.
    ''' </summary>
    Public CashDeskCode As New GBasic.GBString
    Public NumRequest As New GBasic.GBString
    ''' <summary>
    ''' Together with CashDeskCode, NumRequest and DistantPrinterCode this forms the file name, so
    ''' two requests with the same four keys share one file.
    ''' </summary>
    Public LocalPrinterCode As Short
    Public DistantPrinterCode As Short
    Public RequestType As GDeclaration.ERequestType
    Public RequestDate As Date
    Public Data As String = ""
    ''' <summary>
    ''' Status is not written to the file: AddNew and Load set it from where the file lies and
    ''' whether the printer is paused.
    ''' </summary>
    Public Status As GDeclaration.ERequestStatus
    ''' <summary>
    ''' This is empty until AddNew or Load sets it, and it is passed as context to the error report.
    ''' </summary>
    Public Path As String = ""

    Public Shared Function GetStatus(ByVal Status As GDeclaration.ERequestStatus) As String
        ' Message group 14 holds the status texts; the status value is the message number.
        Return GGlobal.MMessage.FindMessage(14, Status)
    End Function

    ''' <summary>
    ''' For example, cash desk "C1", request "42", local printer 3 and distant printer 0 give
    ''' "C1_42_3_0.req". AddNew, FindRequestInWait and FindRequestInProcess all build names here, so
    ''' they agree.
    ''' </summary>
    Friend Shared Function FileName(ByVal CashDeskCode As String, ByVal NumRequest As String, ByVal LocalPrinterCode As Short, ByVal DistantPrinterCode As Short) As String
        Return CashDeskCode & "_" & NumRequest & "_" & LocalPrinterCode & "_" & DistantPrinterCode & ".req"
    End Function

    ''' <summary>
    ''' Puts the request in the wait queue.
    ''' </summary>
    Public Function AddNew() As Boolean
        Try
            Dim Folder As String = GB.ConcatDirectoryFile(GB.GLocalPath, GGDevice.PathWait)
            ' CreateDirectory does nothing when the folder already exists, so the queue folder is
            ' made on first use.
            IO.Directory.CreateDirectory(Folder)
            ' An unset date is stamped with the current time, and a date set by the caller is
            ' kept.
            If RequestDate = Date.MinValue Then RequestDate = Date.Now
            ' Path is set before writing, so an error while writing still reports which file
            ' failed.
            Path = IO.Path.Combine(Folder, FileName(CashDeskCode.ToString, NumRequest.ToString, LocalPrinterCode, DistantPrinterCode))
            ' StreamWriter replaces an existing file with the same name. Using closes it even when
            ' Serialize throws, so the file is never left locked.
            Using Writer As New IO.StreamWriter(Path)
                GSerializeRequest.Serializer.Serialize(Writer, New GSerializeRequest(Me))
            End Using
            ' Status changes only after the write succeeded; on failure it keeps its old value and
            ' GB.Error holds the exception message.
            Status = GDeclaration.ERequestStatus.ERSWait
            GGDevice.TraceWithRequest(GBasicCS.TraceLevel.TLInf, "Request added", Me)
            Return True
        Catch ex As Exception
            GB.Error.InitWithString(ex.Message, GBasic.GDeclaration.EErrorLevel.ELError, "GRequest", "AddNew", Path)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the request file at Path; the folder it lies in gives the status.
    ''' </summary>
    Friend Function Load(ByVal Path As String) As Boolean
        Try
            Dim S As GSerializeRequest
            Using Reader As New IO.StreamReader(Path)
                ' A missing file or malformed XML throws here, before any field of Me is touched.
                S = CType(GSerializeRequest.Serializer.Deserialize(Reader), GSerializeRequest)
            End Using
            CashDeskCode.Value = S.CashDeskCode
            NumRequest.Value = S.NumRequest
            LocalPrinterCode = S.LocalPrinterCode
            DistantPrinterCode = S.DistantPrinterCode
            RequestType = S.RequestType
            RequestDate = S.RequestDate
            Data = S.Data
            Me.Path = Path
            ' Status depends on the location first, then the pause. For example,
            ' "...\PRINT\INPROCESS\C1_42_3_0.req" is InProcess even when printer 3 has a PAUSE_3
            ' file. The same file in WAIT is Pause if PAUSE_3 exists and Wait otherwise.
            If IO.Path.GetDirectoryName(Path).EndsWith("INPROCESS", StringComparison.OrdinalIgnoreCase) Then
                Status = GDeclaration.ERequestStatus.ERSInProcess
            ElseIf GGlobal.MRequest.IsPaused(LocalPrinterCode) Then
                Status = GDeclaration.ERequestStatus.ERSPause
            Else
                Status = GDeclaration.ERequestStatus.ERSWait
            End If
            Return True
        Catch ex As Exception
            ' Every exception, including unreadable XML, is reported as ERequestNotFound.
            GB.Error.Init(GGlobal.MMessage, 0, GDeclaration.EGDevError.ERequestNotFound, GBasic.GDeclaration.EErrorLevel.ELError, "GRequest", "Load", Path)
            Return False
        End Try
    End Function
End Class

''' <summary>
''' The public, serializable form of a GRequest: the request file's content and its trace.
''' </summary>
Public Class GSerializeRequest
    ''' <summary>
    ''' The serializer is built once and shared by AddNew and Load, because building an
    ''' XmlSerializer is costly.
    ''' </summary>
    Friend Shared ReadOnly Serializer As New Xml.Serialization.XmlSerializer(GetType(GSerializeRequest))

    ''' <summary>
    ''' XmlSerializer writes only public read/write properties, so these seven values are the whole
    ''' file content.
    ''' </summary>
    Public Property CashDeskCode As String
    Public Property NumRequest As String
    Public Property LocalPrinterCode As Short
    Public Property DistantPrinterCode As Short
    Public Property RequestType As GDeclaration.ERequestType
    Public Property RequestDate As Date
    Public Property Data As String

    ''' <summary>
    ''' XmlSerializer needs a parameterless constructor to deserialize.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal Request As GRequest)
        CashDeskCode = Request.CashDeskCode.ToString
        NumRequest = Request.NumRequest.ToString
        LocalPrinterCode = Request.LocalPrinterCode
        DistantPrinterCode = Request.DistantPrinterCode
        RequestType = Request.RequestType
        RequestDate = Request.RequestDate
        Data = Request.Data
    End Sub
End Class

''' <summary>
''' The print request queue: PRINT\WAIT, PRINT\INPROCESS and a PRINT\PAUSE_n file for each
''' printer whose printing is paused.
''' </summary>
Public Class GMRequest

    Private Shared Function Folder(ByVal Name As String) As String
        Return GB.ConcatDirectoryFile(GB.GLocalPath, Name)
    End Function

    Public Function FindRequest(ByVal Path As String, ByRef Request As GRequest) As Boolean
        ' Request is ByRef, so a caller passing Nothing receives the new object even when Load
        ' fails.
        If Request Is Nothing Then Request = New GRequest
        Return Request.Load(Path)
    End Function

    Public Function FindRequestInWait(ByVal CashDeskCode As GBasic.GBString, ByVal NumRequest As GBasic.GBString, ByVal LocalPrinterCode As Short, ByVal DistantPrinterCode As Short, ByRef Request As GRequest) As Boolean
        Return FindRequest(IO.Path.Combine(Folder(GGDevice.PathWait), GRequest.FileName(CashDeskCode.ToString, NumRequest.ToString, LocalPrinterCode, DistantPrinterCode)), Request)
    End Function

    Public Function FindRequestInProcess(ByVal CashDeskCode As GBasic.GBString, ByVal NumRequest As GBasic.GBString, ByVal LocalPrinterCode As Short, ByVal DistantPrinterCode As Short, ByRef Request As GRequest) As Boolean
        Return FindRequest(IO.Path.Combine(Folder(GGDevice.PathInProcess), GRequest.FileName(CashDeskCode.ToString, NumRequest.ToString, LocalPrinterCode, DistantPrinterCode)), Request)
    End Function

    ''' <summary>
    ''' Fills Request with the oldest waiting request whose printer is not paused.
    ''' </summary>
    Public Function FindRequestWait(ByVal Request As GRequest) As Boolean
        If Not IO.Directory.Exists(Folder(GGDevice.PathWait)) Then Return False
        Dim Files As New List(Of IO.FileInfo)(New IO.DirectoryInfo(Folder(GGDevice.PathWait)).GetFiles("*.req"))
        ' The files are sorted by last write time, ascending, so the oldest waiting request is
        ' served first.
        Files.Sort(Function(A, B) A.LastWriteTime.CompareTo(B.LastWriteTime))
        For Each File As IO.FileInfo In Files
            ' A file whose printer is paused loads as ERSPause and is skipped. On False, Request
            ' may still hold the fields of a skipped file.
            If Request.Load(File.FullName) AndAlso Request.Status = GDeclaration.ERequestStatus.ERSWait Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Deletes the waiting requests whose file name matches Critere (e.g. "C1_*").
    ''' </summary>
    Public Sub CancelRequest(ByVal Critere As String)
        If Not IO.Directory.Exists(Folder(GGDevice.PathWait)) Then Exit Sub
        ' Critere is a GetFiles search pattern, so "C1_*" matches "C1_42_3_0.req" and any other
        ' request of cash desk C1.
        For Each File As String In IO.Directory.GetFiles(Folder(GGDevice.PathWait), Critere)
            Dim Request As New GRequest
            ' An unreadable file is only left out of the trace; it is still deleted.
            If Request.Load(File) Then GGDevice.TraceWithRequest(GBasicCS.TraceLevel.TLInf, "Request cancelled", Request)
            IO.File.Delete(File)
        Next
    End Sub

    Public Function StartPausePrint(ByVal LocalPrinterCode As Short) As Boolean
        Try
            IO.Directory.CreateDirectory(Folder(GGDevice.PathPrint))
            ' Only the existence of the file counts as a pause; the start time written inside it
            ' is not read by this class.
            IO.File.WriteAllText(PauseFile(LocalPrinterCode), Date.Now.ToString("s"))
            Return True
        Catch ex As Exception
            GB.Error.InitWithString(ex.Message, GBasic.GDeclaration.EErrorLevel.ELError, "GMRequest", "StartPausePrint", CStr(LocalPrinterCode))
            Return False
        End Try
    End Function

    Public Function StopPausePrint(ByVal LocalPrinterCode As Short) As Boolean
        ' File.Delete raises no error when the file is already absent, so stopping a printer that
        ' is not paused still returns True.
        IO.File.Delete(PauseFile(LocalPrinterCode))
        Return True
    End Function

    ''' <summary>
    ''' True while the printing of some printer is paused.
    ''' </summary>
    Public Function GetPausePrint() As Boolean
        ' A PAUSE_ file of any printer counts. IsPaused, by contrast, checks a single printer.
        Return IO.Directory.Exists(Folder(GGDevice.PathPrint)) AndAlso IO.Directory.GetFiles(Folder(GGDevice.PathPrint), "PAUSE_*").Length > 0
    End Function

    Friend Function IsPaused(ByVal LocalPrinterCode As Short) As Boolean
        Return IO.File.Exists(PauseFile(LocalPrinterCode))
    End Function

    Private Function PauseFile(ByVal LocalPrinterCode As Short) As String
        ' Printer 3 gives PRINT\PAUSE_3, with no extension.
        Return IO.Path.Combine(Folder(GGDevice.PathPrint), "PAUSE_" & LocalPrinterCode)
    End Function
End Class

''' <summary>
''' The last ticket number of a cash desk of a company (table LastTicketNumber).
''' </summary>
Public Class GLastTicketNumber
    Public CompanyCode As New GBasic.GBString
    Public CashDeskCode As New GBasic.GBString
    Public TicketNumber As New GBasic.GBLong
End Class
