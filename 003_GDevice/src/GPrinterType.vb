''' <summary>
''' A medium that a support is made of. A support without medium (Nothing) fits every source.
''' </summary>
Public Class MediaKind
    Public ReadOnly Value As GDeclaration.MediaKindEnum

    ''' <summary>
    ''' Paper and Card are the only MediaKind objects, because the constructor is private, so every
    ''' test of a medium compares references with Is.
    ''' </summary>
    Public Shared ReadOnly Paper As New MediaKind(GDeclaration.MediaKindEnum.Paper)
    Public Shared ReadOnly Card As New MediaKind(GDeclaration.MediaKindEnum.CardSupport)

    Private Sub New(ByVal Value As GDeclaration.MediaKindEnum)
        Me.Value = Value
    End Sub

    ''' <summary>
    ''' The medium of a support as GData stores it (a number, or Nothing).
    ''' </summary>
    Public Shared Widening Operator CType(ByVal Value As Integer?) As MediaKind
        ' A support with no stored medium becomes Nothing, which IsMediaKindCompatible accepts for
        ' any source.
        If Not Value.HasValue Then Return Nothing
        ' Any value other than Paper becomes Card, so both 2 and an unexpected 5 give Card.
        Return If(Value.Value = GDeclaration.MediaKindEnum.Paper, Paper, Card)
    End Operator
End Class

''' <summary>
''' A paper source of a printer (message group 12 labels it). There is one object per source, so
''' sources compare by reference.
''' </summary>
Public Class PrinterSource
    Public ReadOnly Value As GDeclaration.EPaperSource
    Private ReadOnly mMediaKind As MediaKind
    ''' <summary>
    ''' mAll is declared before the shared sources, and shared initializers run in declaration
    ''' order, so the list exists when each constructor adds itself; moving it below them would make
    ''' those constructors fail.
    ''' </summary>
    Private Shared ReadOnly mAll As New List(Of PrinterSource)

    ''' <summary>
    ''' None and SourceAllSources have no medium, so IsPaper is False for both and only a Nothing
    ''' kind is compatible with them.
    ''' </summary>
    Public Shared ReadOnly None As New PrinterSource(GDeclaration.EPaperSource.Undefined, Nothing)
    Public Shared ReadOnly Front As New PrinterSource(GDeclaration.EPaperSource.Front, MediaKind.Card)
    Public Shared ReadOnly Back As New PrinterSource(GDeclaration.EPaperSource.Back, MediaKind.Card)
    Public Shared ReadOnly Roll As New PrinterSource(GDeclaration.EPaperSource.Roll, MediaKind.Paper)
    Public Shared ReadOnly Tray As New PrinterSource(GDeclaration.EPaperSource.Tray, MediaKind.Paper)
    Public Shared ReadOnly SourceAllSources As New PrinterSource(GDeclaration.EPaperSource.PaperAll, Nothing)

    Private Sub New(ByVal Value As GDeclaration.EPaperSource, ByVal Kind As MediaKind)
        Me.Value = Value
        mMediaKind = Kind
        ' Each source registers itself here, so mAll holds all six in declaration order for GetAll
        ' and GetKnownPrinterSource.
        mAll.Add(Me)
    End Sub

    Public ReadOnly Property IsPaper As Boolean
        Get
            Return mMediaKind Is MediaKind.Paper
        End Get
    End Property

    Public Function IsMediaKindCompatible(ByVal Kind As MediaKind) As Boolean
        ' Front holds Card, so Kind Paper gives False and Kind Card or Nothing gives True.
        Return Kind Is Nothing OrElse Kind Is mMediaKind
    End Function

    ''' <summary>
    ''' The code as GDevice.ini writes it.
    ''' </summary>
    Public Function ToSQL() As String
        ' Roll gives "3", which GPrinter reads as the key PaperSource_3.
        Return CInt(Value).ToString
    End Function

    Public Overrides Function ToString() As String
        ' The label comes from message group 12, so GGlobal.MMessage must be loaded before any
        ' source is shown or sorted.
        Return GGlobal.MMessage.FindMessage(12, Value)
    End Function

    ''' <summary>
    ''' The real sources (not None nor SourceAllSources), in code order or sorted by label.
    ''' </summary>
    Public Shared Function GetAll(ByVal Sorted As Boolean) As PrinterSource()
        ' Only Front, Back, Roll and Tray remain.
        Dim Sources As List(Of PrinterSource) = mAll.FindAll(Function(S) S IsNot None AndAlso S IsNot SourceAllSources)
        If Sorted Then Sources.Sort(Function(A, B) String.Compare(A.ToString, B.ToString))
        Return Sources.ToArray
    End Function

    Public Shared Function GetKnownPrinterSource(ByVal Value As GDeclaration.EPaperSource) As PrinterSource
        ' Undefined (0) finds None; an unlisted code gives Nothing.
        Return mAll.Find(Function(S) S.Value = Value)
    End Function
End Class

''' <summary>
''' A kind of printer: its connections, serial defaults, USB ids and paper sources. The list is
''' built by Init, after the message database is open (message group 10 labels the types).
''' </summary>
Public Class GPrinterType
    Public Code As GDeclaration.EPrinterType
    Public Label As String = ""
    Public ConnectType As GDeclaration.EConnectType
    Public AvailConnectTypes As GDeclaration.EConnectType
    Public PrinterSources As PrinterSource()
    Public CanReadPermission As Boolean
    Public Speed As String = "9600"
    Public Parity As Char = "N"c
    Public LongWord As Short = 8
    Public StopBit As Short = 1
    Public DriverGuid As String = ""
    Public VendorId As Integer
    Public ProductId As Integer

    Public Const PrinterAll As String = "255"
    Private Shared ReadOnly mTypes As New List(Of GPrinterType)

    Public Shared ReadOnly Property PrinterAllPrintersLabel As String
        Get
            Return GGlobal.MMessage.FindMessage(10, GDeclaration.EPrinterType.PrinterAll)
        End Get
    End Property

    Public Shared Sub Init()
        ' Clearing first lets Init run again without duplicating the types.
        mTypes.Clear()
        ' EKD35 defaults to serial, accepts serial, USB, disk or keyboard, and feeds cards from
        ' the Front and Back sources.
        Add(GDeclaration.EPrinterType.EKD35, GDeclaration.EConnectType.CT_COMSERIAL,
            GDeclaration.EConnectType.CT_COMSERIAL Or GDeclaration.EConnectType.CT_USBDEVICE Or GDeclaration.EConnectType.CT_DISC Or GDeclaration.EConnectType.CT_KEYBOARD, True, PrinterSource.Front, PrinterSource.Back)
        ' The two PDF types share the same accepted connections. They differ only in default
        ' connection (parallel or Windows) and source (Roll or Tray).
        Add(GDeclaration.EPrinterType._TCPDF, GDeclaration.EConnectType.CT_PARALLEL,
            GDeclaration.EConnectType.CT_PARALLEL Or GDeclaration.EConnectType.CT_WINDOWS Or GDeclaration.EConnectType.CT_DISC Or GDeclaration.EConnectType.CT_URL, False, PrinterSource.Roll)
        Add(GDeclaration.EPrinterType._TCPDFA4, GDeclaration.EConnectType.CT_WINDOWS,
            GDeclaration.EConnectType.CT_PARALLEL Or GDeclaration.EConnectType.CT_WINDOWS Or GDeclaration.EConnectType.CT_DISC Or GDeclaration.EConnectType.CT_URL, False, PrinterSource.Tray)
    End Sub

    Private Shared Sub Add(ByVal Code As GDeclaration.EPrinterType, ByVal Connect As GDeclaration.EConnectType, ByVal Avail As GDeclaration.EConnectType, ByVal CanRead As Boolean, ByVal ParamArray Sources() As PrinterSource)
        ' The label is read once, when the type is added, so the message database must be open
        ' before Init and later message changes don't reach it.
        mTypes.Add(New GPrinterType With {.Code = Code, .Label = GGlobal.MMessage.FindMessage(10, Code), .ConnectType = Connect,
                                        .AvailConnectTypes = Avail, .CanReadPermission = CanRead, .PrinterSources = Sources})
    End Sub

    Public Shared Function GetAllPrinterTypes(ByVal Sorted As Boolean) As GPrinterType()
        ' Sorting a copy leaves mTypes in Init order for later unsorted calls.
        Dim Types As New List(Of GPrinterType)(mTypes)
        If Sorted Then Types.Sort(Function(A, B) String.Compare(A.Label, B.Label))
        Return Types.ToArray
    End Function

    Public Shared Function GetKnownPrinterType(ByVal Code As GDeclaration.EPrinterType) As GPrinterType
        ' Returns Nothing for a code Init did not add; GetAllPrintersFromConfig skips such
        ' printers.
        Return mTypes.Find(Function(T) T.Code = Code)
    End Function

    Public Function IsMediaKindSupported(ByVal Kind As MediaKind) As Boolean
        ' For EKD35, Paper matches neither Front nor Back and gives False, while Nothing matches
        ' both and gives True.
        Return GetAllPrinterSourcesForMediaKind(Kind).Length > 0
    End Function

    Public Function GetAllPrinterSourcesForMediaKind(ByVal Kind As MediaKind) As PrinterSource()
        ' PrinterSources is the ParamArray passed to Add, so its order follows the Init call.
        Return Array.FindAll(PrinterSources, Function(S) S.IsMediaKindCompatible(Kind))
    End Function
End Class
