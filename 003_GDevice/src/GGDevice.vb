''' <summary>
''' Acts as the entry point of the device layer. Init reads a GDevice.ini (per season when one is
''' active), opens the message store and the database, creates the print spool folders, then loads
''' printers, supports, readers, camera, payment terminal, display, invoicing printer, cash drawer
''' and fiscal device from the same Config. Save writes that in-memory state back to the same file,
''' section by section. Most other members forward to MRequest, MMessage, MDB, MPhoto or MDisplay,
''' so Init must succeed before them. The rest builds pick lists from message codes, keeps last
''' ticket numbers in the database, and formats or parses chip serial numbers with a Luhn check
''' digit.
''' </summary>
Public Class GGDevice
       ''' <summary>
       ''' Assigned from GB.Error in Init and Save; Save records a failure to open the output file
       ''' through it, and FindIWinPrinterInConfig logs printer enumeration failures through it.
       ''' </summary>
       Public [Error] As GBasic.GError
       ''' <summary>
       ''' Read from [Database] Message in Init, with the default Message\GMGDevice.mdb, and
       ''' resolved against GB.G7Path rather than GB.GLocalPath; Save writes it back unchanged.
       ''' </summary>
       Public PathMessage As String = Nothing
       ''' <summary>
       ''' Connection name given to MDB.Init by ConnectDB; Init reads it from [Database] GDevice
       ''' with the default GDevice, and Save writes it back.
       ''' </summary>
       Public DSN As String = Nothing

       ''' <summary>
       ''' Created in the constructor and pointed at the INI file in Init; every loader receives
       ''' this same instance, and AddNewTouchScreen writes through it directly, outside of Save.
       ''' </summary>
       Public Config As GBasic.GConfig

       'Printers
       Public Const PathPrint = "PRINT"
	''' <summary>
	''' PathWait and PathInProcess are the folders counted by CountRequestWait and
	''' CountRequestInProcess, relative to GB.GLocalPath; Init creates both before any request is
	''' spooled.
	''' </summary>
	Public Const PathWait = "PRINT\WAIT"
	Public Const PathInProcess = "PRINT\INPROCESS"
       ''' <summary>
       ''' Folder whose files DeletePhoto removes; Init creates it as Print\Photo.
       ''' </summary>
       Public Const PathPhoto = "PRINT\PHOTO"

       ''' <summary>
       ''' Value of [Geski] Version; Init aborts when it cannot be read, and Save writes it back as
       ''' read.
       ''' </summary>
       Private GVersion As String

	''' <summary>
	''' Mirrors MDB.BaseType; when MDB is Nothing, as after DisconnectDB, the getter assigns nothing
	''' and returns the enum's default value.
	''' </summary>
	Public ReadOnly Property BaseType As GBasic.GDeclaration.EDBDriverType
		Get
               If Not (MDB Is Nothing) Then
                   BaseType = MDB.BaseType
               End If
		End Get
	End Property

       ''' <summary>
       ''' Passes 23 and the mode value to MMessage.FindMessage, so labels come from the message
       ''' store opened in Init and are unavailable before it.
       ''' </summary>
       Public Function GetWaitForTicketModeLabel(mode As GDeclaration.WaitForTicketModeEnum) As String
           Return MMessage.FindMessage(23, mode)

       End Function

       ''' <summary>
       ''' Same lookup pattern as the wait mode label, with 11 and the display type value.
       ''' </summary>
       Public Function GetDisplayTypeLabel(displayType As GDeclaration.EDisplayType) As String
           Return MMessage.FindMessage(11, displayType)

       End Function

       ''' <summary>
       ''' Performs the same call as FindRequest; Request is ByRef so the request MRequest finds for
       ''' File reaches the caller.
       ''' </summary>
       Public Function GetRequest(ByRef File As String, ByRef Request As GRequest) As Boolean
		GetRequest = MRequest.FindRequest(File, Request)

	End Function

       ''' <summary>
       ''' Delegates to the shared GRequest.GetStatus, so it does not depend on Init.
       ''' </summary>
       Public Function GetStatus(StatCode As GDeclaration.ERequestStatus) As String
		Return GRequest.GetStatus(StatCode)

	End Function

       Public Function GetRequestType(RequestType As GDeclaration.ERequestType) As String

		' Any negative value is replaced by ERTNone before the lookup; for example, -1 yields the
		' ERTNone label.
		If RequestType < 0 Then RequestType = GDeclaration.ERequestType.ERTNone
		Return MMessage.FindMessage(13, RequestType)

	End Function

	''' <summary>
	''' Builds a fresh MDB and initialises it with DSN, so DSN must already hold the configured
	''' name; Init calls this right after reading [Database] GDevice.
	''' </summary>
	Public Function ConnectDB() As Boolean
		MDB = New GBasic.GMDB
		Return MDB.Init(DSN)

	End Function

	''' <summary>
	''' A second call does nothing because MDB is then Nothing; the transaction, query and ticket
	''' number methods need ConnectDB again afterwards.
	''' </summary>
	Public Sub DisconnectDB()
		If Not (MDB Is Nothing) Then
			MDB.Dispose()
			MDB = Nothing
		End If
	End Sub

	''' <summary>
	''' Creates the Config, MDB and MMessage objects, which Init later points at their files and
	''' connection.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		Config = New GBasic.GConfig
		MDB = New GBasic.GMDB
		MMessage = New GBasic.GMMessage

	End Sub

	Public Sub New()
		Class_Initialize_Renamed()

	End Sub

       Private Enum mError
           EFindReader = 1
       End Enum

       ''' <summary>
       ''' Forwards to MRequest; all parameters are ByRef, so anything MRequest sets on them is
       ''' visible to the caller.
       ''' </summary>
       Public Function FindRequestInProcess(ByRef CashDeskCode As GBasic.GBString, ByRef NumRequest As GBasic.GBString, ByRef LocalPrinterCode As Short, ByRef DistantPrinterCode As Short, ByRef Request As GRequest) As Boolean
		FindRequestInProcess = MRequest.FindRequestInProcess(CashDeskCode, NumRequest, LocalPrinterCode, DistantPrinterCode, Request)

	End Function

	''' <summary>
	''' Same forwarding as FindRequestInProcess, for requests in the waiting state.
	''' </summary>
	Public Function FindRequestInWait(ByRef CashDeskCode As GBasic.GBString, ByRef NumRequest As GBasic.GBString, ByRef LocalPrinterCode As Short, ByRef DistantPrinterCode As Short, ByRef Request As GRequest) As Boolean
		FindRequestInWait = MRequest.FindRequestInWait(CashDeskCode, NumRequest, LocalPrinterCode, DistantPrinterCode, Request)

	End Function

	Public Function FindRequest(ByRef Path As String, ByRef Request As GRequest) As Boolean
		FindRequest = MRequest.FindRequest(Path, Request)

	End Function

	''' <summary>
	''' Request is passed ByVal, so MRequest can fill the object it refers to but cannot replace it.
	''' </summary>
	Public Function FindRequestWait(Request As GRequest) As Boolean
		FindRequestWait = MRequest.FindRequestWait(Request)

	End Function

	''' <summary>
	''' Counts the files under GB.GLocalPath\PRINT\WAIT that match Pattern; the default *.* counts
	''' every file in that folder.
	''' </summary>
	Public Function CountRequestWait(Optional ByRef Pattern As String = "*.*") As Integer

		Dim GDir As New GBasic.GDirectory

		GDir.Root = GB.ConcatDirectoryFile(GB.GLocalPath, PathWait)
		CountRequestWait = GDir.NumberOfFiles(Pattern)

	End Function

	''' <summary>
	''' Same count as CountRequestWait, taken in PRINT\INPROCESS.
	''' </summary>
	Public Function CountRequestInProcess(Optional ByRef Pattern As String = "*.*") As Integer

		Dim GDir As New GBasic.GDirectory

		GDir.Root = GB.ConcatDirectoryFile(GB.GLocalPath, PathInProcess)
		CountRequestInProcess = GDir.NumberOfFiles(Pattern)

	End Function

       ''' <summary>
       ''' Created only at the end of a successful Init, so it stays Nothing until then; Save
       ''' appends FiscalDevice.SaveConfig to the file.
       ''' </summary>
       Public FiscalDevice As GFiscalDevice

       Public Function Init() As Boolean

           ' Once a run has completed, later calls return True without rereading the file or
           ' reconnecting; a failed run leaves InitOk False, so Init can be retried from the
           ' start.
           If InitOk Then Return True

           ' GB has to initialise first because every path below is built from GB.GLocalPath,
           ' GB.G7Path and GB.ActiveSeasonCode.
           If Not GB.Init(True) Then
               Return False
           End If

           Me.Error = GB.Error

           Dim FileConfig As String

           ' With an active season the config is LocalIni\<season>\GDevice.ini. The season folder
           ' is created when missing, and the season file is seeded from the shared
           ' LocalIni\GDevice.Ini only if it does not exist yet, so existing season settings are
           ' never overwritten here.
           If GB.ActiveSeasonCode <> "" Then
               Dim GDir As GBasic.GDirectory
               Dim GSource As GBasic.GBasicFile
               Dim GDestination As GBasic.GBasicFile

               GDir = New GBasic.GDirectory
               GSource = New GBasic.GBasicFile
               GDestination = New GBasic.GBasicFile

               GDir.Root = GB.ConcatDirectoryFile(GB.GLocalPath, "LocalIni")
               GDir.Root = GB.ConcatDirectoryFile(GDir.Root, GB.ActiveSeasonCode)
               If Not GDir.IsAccessible Then
                   GDir.Create()
               End If

               'Copy the file if does not exist
               GSource.Path = GB.ConcatDirectoryFile(GDir.Root, "GDevice.ini")
               If Not GSource.IsAccessible Then
                   GDestination.Path = GB.ConcatDirectoryFile(GB.GLocalPath, "LocalIni\GDevice.Ini")
                   ' Copy is called on the shared file with the season path as its first argument
                   ' and True as its second.
                   GDestination.Copy(GSource.Path, True)
               End If
               FileConfig = GSource.Path
           Else
               ' Without a season the shared file is read directly; Save builds its path from the
               ' same empty season code.
               FileConfig = GB.ConcatDirectoryFile(GB.GLocalPath, "LocalIni\GDevice.ini")
           End If

           Config.Init(FileConfig)
           ' Version is the only key whose failed read stops Init; the other ReadString calls
           ' below ignore their result and fall back to their defaults.
           If Not Config.ReadString("Geski", "Version", "", GVersion) Then
               GB.ErrorInitMessage(GGBasic.MessageForInit(GGBasic.EInitMessages.eimConfigFile) & " GDevice.ini", Me.GetType.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name)
               Return False
           End If

           Config.ReadString("Database", "Message", "Message\GMGDevice.mdb", PathMessage)
           ' A message store that fails to open aborts Init before the database is touched, since
           ' labels and pick lists all read MMessage.
           If Not MMessage.Init(GB.ConcatDirectoryFile(GB.G7Path, PathMessage)) Then
               GB.ErrorInitMessage(GGBasic.MessageForInit(GGBasic.EInitMessages.eimMessage) & " GDevice", Me.GetType.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name)
               Return False
           End If

           Config.ReadString("Database", "GDevice", "GDevice", DSN)
           ' A connection failure is reported with the config-file init message plus GDevice.mdb,
           ' the same message kind as the Version failure.
           If Not ConnectDB() Then
               GB.ErrorInitMessage(GGBasic.MessageForInit(GGBasic.EInitMessages.eimConfigFile) & " GDevice.mdb", Me.GetType.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name)
               Return False
           End If

           ' Printer and reader types are initialised before LoadPrinters and LoadAllReaders run;
           ' Save later reads PrinterType and ReaderType from the loaded objects.
           GPrinterType.Init()
           GReaderType.Init()

           ' CreateDirectory does nothing for folders that already exist, so only real I/O or
           ' permission errors land in the Catch, which reports the full exception text and stops
           ' Init.
           Try
               'create directories
               System.IO.Directory.CreateDirectory(GB.ConcatDirectoryFile(GB.GLocalPath, "Print\InProcess"))
               System.IO.Directory.CreateDirectory(GB.ConcatDirectoryFile(GB.GLocalPath, "Print\Out"))
               System.IO.Directory.CreateDirectory(GB.ConcatDirectoryFile(GB.GLocalPath, "Print\Wait"))
               System.IO.Directory.CreateDirectory(GB.ConcatDirectoryFile(GB.GLocalPath, "Print\Photo"))
           Catch ex As Exception
               GB.ErrorInitMessage($"CreateDirectory Error: {ex.ToString()}", Me.GetType.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name)
               Return False
           End Try

           ' Every loader reads the same Config. GDSupport is loaded twice, once for print and
           ' once for cancel supports, and Save writes these as [Company n] and [CancelCompany n]
           ' sections.
           GPrinter.LoadPrinters(Config)
           GDSupport.LoadSupports(Config, GDeclaration.SupportTypeEnum.Print)
           GDSupport.LoadSupports(Config, GDeclaration.SupportTypeEnum.Cancel)
           GReader.LoadAllReaders(Config)
           GDSupportView.LoadViewSupports(Config)
           MPhoto.LoadCameraConfig()
           GPT.LoadPT()
           MDisplay.FindDisplayInConfig()
           FindIWinPrinterInConfig()
           GCashDrawer.LoadCashDrawer()

           FiscalDevice = New GFiscalDevice()
           FiscalDevice.LoadConfig(Config)
           ' Set only after every step above succeeded, which is what makes the early return at
           ' the top valid.
           InitOk = True
           Return True

       End Function

       ''' <summary>
       ''' Clears the loaded supports, view supports, readers and printers without touching InitOk,
       ''' so a later Init call returns early and does not reload them.
       ''' </summary>
       Public Sub ResetPrintersAndReaders()
           GDSupport.Reset()
           GDSupportView.Reset()
           GReader.Reset()
           GPrinter.Reset()

       End Sub

       Public Function Save() As Boolean

           Dim File As System.IO.StreamWriter
           Dim Path As String
           Dim SaveLine As String
           Dim ILink As Integer
           Dim IPaper As Integer
           Dim GCam As GCamera
           Dim GPrinter As GPrinter
           Dim GReader As GReader
           Dim GViewSupport As GDSupportView
           Dim GPT As GPT
           Dim GDisplay As GDisplay
           Dim Companies As New Collection
           Dim comp As System.Collections.Specialized.StringCollection 'Collection of strings distinct
           ' Refreshed from GB.Error so that a failure to open the output file is recorded there
           ' with GGDevice and Save as its source.
           [Error] = GB.Error

           ' Path follows the season folder used by Init, so Save writes back to the file Init
           ' read.
           Path = GB.ConcatDirectoryFile(GB.GLocalPath, "Localini\" & GB.ActiveSeasonCode)
           Path = GB.ConcatDirectoryFile(Path, "GDevice.ini")
           Try
               ' False means overwrite, so the file holds only what this method writes; any
               ' section it omits, such as [Camera] when no camera exists, disappears from the
               ' file. Encoding.Unicode writes UTF-16.
               File = New System.IO.StreamWriter(Path, False, System.Text.Encoding.Unicode)
           Catch ex As Exception
               [Error].InitWithString(ex.Message, GBasic.GDeclaration.EErrorLevel.ERLError, "GGDevice", "Save", "GDevice.ini")
               Return False
           End Try

           ' Finally closes the writer even when a section throws; the exception still propagates,
           ' so True is returned only after every section was written.
           Try
           ' comp starts with the print-support companies, and any view-support company not
           ' already in it is appended. For example, print companies A and B plus view companies A
           ' and C give A, B, C, so NumberOfCompany=3, and that same list numbers the Company,
           ' CancelCompany and ViewCompany sections.
           comp = GDSupport.GetCompanies

           ' Les fournisseurs pour affichage (pas d’impression)
           For Each GViewSupport In GDSupportView.GetAll
               If Not comp.Contains(GViewSupport.CompanyCode) Then
                   comp.Add(GViewSupport.CompanyCode)
               End If
           Next

           'Database 
           SaveLine = "[Geski]" & vbCrLf
           SaveLine = SaveLine & "Version=" & GVersion & vbCrLf
           ' Each block already ends with vbCrLf, so WriteLine leaves a blank line between
           ' sections.
           File.WriteLine(SaveLine)
           SaveLine = "[Database]" & vbCrLf
           SaveLine = SaveLine & "GDevice=" & DSN & vbCrLf
           ' DriverType is always written with an empty value.
           SaveLine = SaveLine & "DriverType=" & vbCrLf
           SaveLine = SaveLine & "Message=" & PathMessage & vbCrLf
           File.WriteLine(SaveLine)

           'Parameters
           SaveLine = "[Device]" & vbCrLf
           SaveLine = SaveLine & "NumberOfCompany=" & comp.Count & vbCrLf
           SaveLine = SaveLine & "NumberOfPrinter=" & GPrinter.GetAllPrinters.Length.ToString & vbCrLf
           SaveLine = SaveLine & "NumberOfReader=" & GReader.GetAllReaders.Length.ToString & vbCrLf
           File.WriteLine(SaveLine)

           'Save printers
           For Each GPrinter In GPrinter.GetAllPrinters
               SaveLine = "[Printer" & GPrinter.LocalPrinterCode & "]" & vbCrLf
               SaveLine = SaveLine & "Type=" & GPrinter.PrinterTypeCode & vbCrLf
               If GPrinter.Connection <> GB.GLocalPath Then
                   SaveLine = SaveLine & "Connection=" & GPrinter.Connection & vbCrLf
                   SaveLine = SaveLine & "Printer=" & GPrinter.DistantPrinterCode & vbCrLf
                   SaveLine = SaveLine & "Name=" & GPrinter.PrinterName & vbCrLf
               Else
                   SaveLine = SaveLine & "Name=" & GPrinter.PrinterName & vbCrLf
                   SaveLine = SaveLine & "Param=" & GPrinter.Param & vbCrLf
                   SaveLine = SaveLine & "dx=" & GPrinter.dx & vbCrLf
                   SaveLine = SaveLine & "dy=" & GPrinter.dy & vbCrLf
                   SaveLine = SaveLine & "cut=" & GPrinter.cut
               End If
               File.WriteLine(SaveLine)

               ' For each paper source of the printer's type, collects this printer's papers on
               ' that source into one line; for example, two papers give
               ' PaperSource_X=C1-P1,C1-P2. A source with no paper writes no line.
               For Each GPaperSource As PrinterSource In GPrinter.PrinterType.PrinterSources

                   SaveLine = ""
                   ' Papers is walked with indices 1 to Count.
                   For IPaper = 1 To GPrinter.Papers.Count
                       With GPrinter.Papers.Item(IPaper)
                           If .PaperSourceCode = GPaperSource.Value Then
                               ' The first matching paper starts the key; each later paper is
                               ' appended after a comma.
                               If SaveLine = "" Then
                                   SaveLine = "PaperSource_" & GPaperSource.ToSQL & "="
                               Else
                                   SaveLine = SaveLine & ","
                               End If
                               SaveLine = SaveLine & .CompanyCode.Value & "-" & .PaperCode.Value
                           End If
                       End With
                   Next
                   If SaveLine <> "" Then
                       File.WriteLine(SaveLine)
                       SaveLine = ""
                   End If
               Next
               SaveLine = vbCrLf
               File.WriteLine(SaveLine)
           Next

           'Save Companies and papers
           SaveSupports(comp, File, GDeclaration.SupportTypeEnum.Print)
           SaveSupports(comp, File, GDeclaration.SupportTypeEnum.Cancel)

           'Save readers
           For Each GReader In GReader.GetAllReaders
               SaveLine = "[Reader" & GReader.ReaderCode & "]" & vbCrLf
               SaveLine = SaveLine & "Type=" & GReader.ReaderType.Code & vbCrLf
               SaveLine = SaveLine & "Name=" & GReader.ReaderName & vbCrLf
               SaveLine = SaveLine & "Param=" & GReader.Param & vbCrLf
               SaveLine = SaveLine & "TimeOut=" & GReader.TimeOut & vbCrLf
               ' Swalling is stored as 1 or 0.
               If GReader.Swalling Then
                   SaveLine = SaveLine & "Swalling=1" & vbCrLf
               Else
                   SaveLine = SaveLine & "Swalling=0"
               End If
               File.WriteLine(SaveLine)
               SaveLine = vbCrLf
               File.WriteLine(SaveLine)
           Next

           'Save ViewCompanies
           SaveSupportsView(comp, File)

           'Save Camera
           GCam = New GCamera
           If GGlobal.MPhoto.FindCamera(GCam) Then
               SaveLine = "[Camera]" & vbCrLf &
                           "ExistCamera=1" & vbCrLf &
                           "NumDriver=" & GCam.NumDriver & vbCrLf &
                           "DirectShow=" & IIf(GCam.DirectShow, 1, 0) & vbCrLf
               File.WriteLine(SaveLine)
           End If

           'Save Payment terminal
           GPT = GPT.FindPT()
           ' Booleans are written as 0 or 1 by negating CShort, because True converts to -1 in
           ' Visual Basic.
           SaveLine = "[PaymentTerminal]" & vbCrLf &
                       "Automatic=" & -CShort(GPT.Automatic) & vbCrLf
           SaveLine = SaveLine & "PTType_Code=" & GPT.PTCode & vbCrLf
           SaveLine = SaveLine & "Param=" & GPT.Param & vbCrLf
           SaveLine = SaveLine & "Wait=" & -CShort(GPT.wait) & vbCrLf
           SaveLine = SaveLine & "Question=" & GPT.Question & vbCrLf
           ' Payment links are numbered from 1; for example, two links give NbPayments=2, then
           ' Payment1 and Payment2, each as G7Type,PTMode.
           SaveLine = SaveLine & "NbPayments=" & GPT.PaymentLinks.Length & vbCrLf
           For ILink = 0 To GPT.PaymentLinks.Length - 1
               SaveLine = SaveLine & "Payment" & CStr(ILink + 1) & "=" & GPT.PaymentLinks(ILink).G7Type & "," & GPT.PaymentLinks(ILink).PTMode & vbCrLf
           Next
           File.WriteLine(SaveLine)

           'Display
           GDisplay = New GDisplay
           ' The result of FindDisplay is not checked, so the section is written from whatever
           ' GDisplay holds, with ExistDisplay as 0 or 1.
           GGlobal.MDisplay.FindDisplay(GDisplay)
           SaveLine = "[Display]" & vbCrLf &
                       "ExistDisplay=" & -CShort(GDisplay.ExistDisplay) & vbCrLf
           SaveLine = SaveLine & "DisplayType_Code=" & GDisplay.DisplayType.Code & vbCrLf
           SaveLine = SaveLine & "DisplayType_Label=" & GDisplay.DisplayType.Label.Value & vbCrLf
           SaveLine = SaveLine & "Param=" & GDisplay.Param & vbCrLf
           SaveLine = SaveLine & "Message=" & GDisplay.Message & vbCrLf
           File.WriteLine(SaveLine)

           'Winprinter
           SaveLine = "[WinPrinters]" & vbCrLf
           ' Two empty comma fields follow the name; FindIWinPrinterInConfig reads back only the
           ' first field.
           SaveLine = SaveLine & "Invoicing=" & mvarIWinPrinterName & ",," & vbCrLf
           File.WriteLine(SaveLine)

           'Touch screen
           SaveLine = "[TouchScreen]" & vbCrLf
           ' mvarTouchscreen holds the last value read by TouchScreenIsUsed or set by
           ' AddNewTouchScreen, and is False if neither has run.
           SaveLine = SaveLine & "Used=" & mvarTouchscreen & vbCrLf

           ' The cash drawer and fiscal sections come back as text from their own save methods and
           ' go out in the final WriteLine.
           SaveLine = SaveLine & GCashDrawer.SaveCashDrawer

           SaveLine = SaveLine & FiscalDevice.SaveConfig

           File.WriteLine(SaveLine)

           File.Flush()
           Finally
               File.Close()
               File.Dispose()
           End Try

           Return True

       End Function

       ''' <summary>
       ''' Writes one section per company in Companies order, numbered from 1 as [Company1] or
       ''' [CancelCompany1]. It is followed by Company= and one SupportCode=PrinterCode,PaperSource
       ''' line per matching support of the given type. A company with no such support still gets a
       ''' section holding only Company=.
       ''' </summary>
       Private Sub SaveSupports(Companies As System.Collections.Specialized.StringCollection, File As System.IO.StreamWriter, type As GDeclaration.SupportTypeEnum)
           Dim Enumerator As System.Collections.Specialized.StringEnumerator
           Dim Company As String, SaveLine As String
           Dim ICompany As Integer
           Dim GSupport As GDSupport

           ICompany = 1
           Enumerator = Companies.GetEnumerator
           While Enumerator.MoveNext
               Company = Enumerator.Current
               ' IIf returns Object, hence the CStr around it.
               SaveLine = "[" & CStr(IIf(type = GDeclaration.SupportTypeEnum.Cancel, "CancelCompany", "Company")) & CStr(ICompany) & "]" & vbCrLf
               SaveLine = SaveLine & "Company=" & Company & vbCrLf
               For Each GSupport In GDSupport.GetAll(type)
                   If GSupport.CompanyCode = Company Then
                       SaveLine = SaveLine & GSupport.SupportCode & "=" & GSupport.PrinterCode
                       SaveLine = SaveLine & "," & GSupport.PaperSource & vbCrLf
                   End If
               Next
               File.WriteLine(SaveLine)
               ICompany = ICompany + 1
           End While

       End Sub

       ''' <summary>
       ''' Same layout as SaveSupports, with [ViewCompany n] headers and ReaderCode in place of
       ''' PrinterCode.
       ''' </summary>
       Private Sub SaveSupportsView(Companies As System.Collections.Specialized.StringCollection, File As System.IO.StreamWriter)
           Dim Enumerator As System.Collections.Specialized.StringEnumerator
           Dim Company As String, SaveLine As String
           Dim ICompany As Integer
           Dim GSupport As GDSupportView

           ICompany = 1
           Enumerator = Companies.GetEnumerator
           While Enumerator.MoveNext
               Company = Enumerator.Current
               SaveLine = "[ViewCompany" & CStr(ICompany) & "]" & vbCrLf
               SaveLine = SaveLine & "Company=" & Company & vbCrLf
               For Each GSupport In GDSupportView.GetAll
                   If GSupport.CompanyCode = Company Then
                       SaveLine = SaveLine & GSupport.SupportCode & "=" & GSupport.ReaderCode
                       SaveLine = SaveLine & "," & GSupport.PaperSource & vbCrLf
                   End If
               Next
               File.WriteLine(SaveLine)
               ICompany = ICompany + 1
           End While

       End Sub

       ''' <summary>
       ''' Shared, and it reads printers from the given file through its own GConfig, leaving this
       ''' instance's Config and loaded printers untouched.
       ''' </summary>
       Public Shared Function FindAllDistantPrinters(filename As String) As GPrinter()
           Dim GConfig As New GBasic.GConfig
           GConfig.Init(filename)

           Return GPrinter.GetAllPrintersFromConfig(GConfig).ToArray
       End Function

       ''' <summary>
       ''' Both transaction methods forward to MDB, so they need a connected MDB from Init or
       ''' ConnectDB.
       ''' </summary>
       Public Function BeginTransaction() As Boolean
           BeginTransaction = MDB.BeginTransaction()
       End Function

       ''' <summary>
       ''' result is passed ByRef to MDB.EndTransaction unchanged.
       ''' </summary>
       Public Function EndTransaction(ByRef result As Boolean) As Boolean
           EndTransaction = MDB.EndTransaction(result)

       End Function

       Public Function ExecuteQueryWithResult(ByRef Query As String, ByRef result As GBasic.GMDBResultSet, ByRef nbr As Integer) As Boolean
           ExecuteQueryWithResult = MDB.ExecuteQueryWithResult(Query, result, nbr)

       End Function

       ''' <summary>
       ''' The pause methods forward to MRequest, keyed by local printer code.
       ''' </summary>
       Public Function StartPausePrint(ByRef LocalPrinterCode As Short) As Boolean
           StartPausePrint = MRequest.StartPausePrint(LocalPrinterCode)

       End Function

       Public Function StopPausePrint(ByRef LocalPrinterCode As Short) As Boolean
           StopPausePrint = MRequest.StopPausePrint(LocalPrinterCode)

       End Function

       Public Function GetPausePrint() As Boolean
           GetPausePrint = MRequest.GetPausePrint()

       End Function

       Public Sub CancelRequest(ByRef Critere As String)
           MRequest.CancelRequest(Critere)

       End Sub

       ''' <summary>
       ''' critere is a search pattern for Directory.GetFiles in the photo folder, such as *.jpg.
       ''' Any exception, including a missing folder, is caught and discarded, so deletion stops at
       ''' the first failure and the caller is not told.
       ''' </summary>
       Public Sub DeletePhoto(critere As String)
           Try
               For Each file As String In System.IO.Directory.GetFiles(GB.ConcatDirectoryFile(GB.GLocalPath, PathPhoto), critere)
                   System.IO.File.Delete(file)
               Next
           Catch ex As Exception
           End Try

       End Sub
       Public Function FindPapers(ByRef key As String, ByRef Papers As GCollectionGDevPaper, ByRef Paper As GDevPaper) As Boolean
           ' If Papers(key) raises, control jumps to ErrEnd, which returns False and sets Paper to
           ' Nothing.
           On Error GoTo ErrEnd

           Paper = Papers(key)
           Return True

ErrEnd:
           FindPapers = False
           Paper = Nothing

       End Function

       ''' <summary>
       ''' Walks every message under code 12 with FindFirstMessage and FindNextMessage, adding one
       ''' item per message with its code as Code and its text as Label. FindPaperSourceLabel looks
       ''' up labels under the same code 12.
       ''' </summary>
       Public Function MakeItemListPaperSource() As GBasic.GItemList

           Dim ItemList As New GBasic.GItemList(False, False)
           Dim Message As New GBasic.GMessage
           Dim Code As Short = 12
           Dim FirstOk As Boolean
           Dim Item As GBasic.GItem

           FirstOk = GGlobal.MMessage.FindFirstMessage(Code, Message)
           While FirstOk
               Item = New GBasic.GItem
               Item.Code = Message.Code.ToString
               Item.Label = Message.Message
               ItemList.Add(Item)
               FirstOk = GGlobal.MMessage.FindNextMessage(Message)
           End While

           Return ItemList

       End Function

       Public Function FindPaperSourceLabel(PaperSource As GDeclaration.EPaperSource) As String
           Return GGlobal.MMessage.FindMessage(12, PaperSource)
       End Function

       'Camera
       Public Function FindCamera(ByRef Camera As GCamera) As Boolean
           FindCamera = MPhoto.FindCamera(Camera)

       End Function

       Public Sub DeleteCamera()
           MPhoto.DeleteCamera()

       End Sub

       Public Sub AddNewCamera(numDriver As Integer, directShow As Boolean)
           MPhoto.AddNewCamera(numDriver, directShow)

       End Sub

       'Display
       Public Function FindDisplay(ByVal Display As GDisplay) As Boolean
           FindDisplay = MDisplay.FindDisplay(Display)

       End Function

       Public Sub AddNewDisplay(Display As GDisplay)
           MDisplay.AddNewDisplay(Display)

       End Sub

       'IWinPrinter and TouchScreen
       Private mvarIWinPrinterName As String
       ''' <summary>
       ''' Cache filled by TouchScreenIsUsed and AddNewTouchScreen and written by Save; the
       ''' invoicing printer name above is filled by FindIWinPrinterInConfig and AddNewIWinPrinter.
       ''' </summary>
       Private mvarTouchscreen As Boolean
       Private PrinterCode As Short
       Private DistantePrinterCode As Short
       Private NumberofDistantPrinter As Short
       Private ReaderCode As Short

       ''' <summary>
       ''' Stores the name in memory only, without checking installed printers; it reaches the file
       ''' when Save writes [WinPrinters].
       ''' </summary>
       Public Sub AddNewIWinPrinter(IWinPrinterName As String)
           mvarIWinPrinterName = IWinPrinterName

       End Sub

       Public Function FindIWinPrinter() As String
           FindIWinPrinter = mvarIWinPrinterName

       End Function

       ''' <summary>
       ''' Keeps the configured invoicing printer only when its first comma field matches an
       ''' installed Windows printer, compared case-insensitively; otherwise the name stays empty.
       ''' </summary>
       Private Sub FindIWinPrinterInConfig()
           Dim Value As String = ""
           Dim Tab() As String
           Dim Label As String
           'Invoicing printer
           mvarIWinPrinterName = ""
           If Config.ReadString("WinPrinters", "Invoicing", "", Value, False) Then
               Tab = Split(Value, ",")
               ' Splitting an empty value yields a single empty element, so this test skips the
               ' lookup only for an empty value. For example, MyPrinter,, yields Tab(0)=MyPrinter.
               If Tab.GetUpperBound(0) <> 0 OrElse Tab(0) <> "" Then
                   Label = Tab(0)
                   Try
                       For Each installedPrinter In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                           Dim printerName As String = CStr(installedPrinter)
                           If String.Compare(Label, printerName, True) = 0 Then
                               'We compare found driver with labels kept on config file
                               'When found, we stop on this label
                               mvarIWinPrinterName = Label
                               Exit Sub
                           End If
                       Next
                   Catch ex As Exception
                       ' The enumeration failure is logged and the name stays empty; Init carries
                       ' on regardless.
                       Me.Error.InitWithStringAndLog(GBasicCs.TraceLevel.Error,
                                                "Error enumerating Printing.PrinterSettings.InstalledPrinters", "GGDevice", "FindIWinPrinterInConfig", ex.ToString())
                   End Try
               End If
           End If
       End Sub

       Public Function TouchScreenIsUsed() As Boolean

           ' Rereads the config on every call and stores the flag for Save; a failed read returns
           ' False.
           If Not Config.ReadBoolean("TouchScreen", "Used", False, mvarTouchscreen) Then
               Return False
           End If
           Return mvarTouchscreen

       End Function

       Public Sub AddNewTouchScreen(used As Boolean)
           ' When Config is Nothing, neither the cache nor the file changes; otherwise both are
           ' updated at once, independently of Save.
           If Not (Config Is Nothing) Then
               mvarTouchscreen = used
               Config.WriteBoolean("TouchScreen", "Used", used)
           End If

       End Sub

       ''' <summary>
       ''' Succeeds only when the query ran and exactly one row matched, so zero or duplicate rows
       ''' give False. LastTicketNumber is created when Nothing; otherwise its three fields are
       ''' overwritten in place.
       ''' </summary>
       Public Function FindLastTicketNumber(CompanyCode As GBasic.GBString, CashDeskCode As GBasic.GBString, ByRef LastTicketNumber As GLastTicketNumber) As Boolean
           Dim Result As GBasic.GMDBResultSet = Nothing
           Dim Query As String
           Dim Nbr As Integer

           Query = "SELECT * FROM LastTicketNumber"
           Query = Query & " WHERE CompanyCode=" & CompanyCode.VBtoSQL
           Query = Query & " AND CashDeskCode=" & CashDeskCode.VBtoSQL

           FindLastTicketNumber = MDB.ExecuteQueryWithResult(Query, Result, Nbr) And Nbr = 1
           If FindLastTicketNumber Then
               If LastTicketNumber Is Nothing Then LastTicketNumber = New GLastTicketNumber
               LastTicketNumber.CompanyCode.SQLToVB(Result.rdoColumns("CompanyCode").Value)
               LastTicketNumber.CashDeskCode.SQLToVB(Result.rdoColumns("CashDeskCode").Value)
               LastTicketNumber.TicketNumber.SQLToVB(Result.rdoColumns("TicketNumber").Value)
           End If

           ' The result set is closed whether or not a row was found.
           If Not Result Is Nothing Then Result.Close()

       End Function

       ''' <summary>
       ''' Updates TicketNumber and LastDate when the row exists. When no single row was found, or
       ''' the UPDATE fails, it inserts a new row with FirstDate and LastDate both taken from the
       ''' same D. The first save for a company and cash desk pair inserts, and later saves update.
       ''' </summary>
       Public Function SaveLastTicketNumber(CompanyCode As GBasic.GBString, CashDeskCode As GBasic.GBString, LastTicketNumber As Integer) As Boolean
           Dim Query As String
           Dim D As New GBasic.GBDate
           Dim GLastTicketNumber As New GLastTicketNumber

           SaveLastTicketNumber = FindLastTicketNumber(CompanyCode, CashDeskCode, GLastTicketNumber)
           If SaveLastTicketNumber Then
               Query = "UPDATE LastTicketNumber SET TicketNumber=" & LastTicketNumber
               Query = Query & ", LastDate=" & D.DateTimeVBtoSQL(MDB.BaseType)
               Query = Query & " WHERE CompanyCode=" & CompanyCode.VBtoSQL
               Query = Query & " AND CashDeskCode=" & CashDeskCode.VBtoSQL
               SaveLastTicketNumber = MDB.ExecuteQuery(Query)
           End If

           If Not SaveLastTicketNumber Then
               Query = "INSERT INTO LastTicketNumber (CompanyCode, CashDeskCode, TicketNumber,"
               Query = Query & " FirstDate, LastDate) VALUES ("
               Query = Query & CompanyCode.VBtoSQL & ", "
               Query = Query & CashDeskCode.VBtoSQL & ", "
               Query = Query & LastTicketNumber & ", "
               Query = Query & D.DateTimeVBtoSQL(MDB.BaseType) & ", "
               Query = Query & D.DateTimeVBtoSQL(MDB.BaseType) & ")"
               SaveLastTicketNumber = MDB.ExecuteQuery(Query)

           End If

       End Function

       ''' <summary>
       ''' Fixed list of ten chip types; MakeItemListChips uses it in this order when serial-only
       ''' types are excluded.
       ''' </summary>
       Public Function GetDefaultChips() As GDeclaration.EChipType()
           Return {
                   GDeclaration.EChipType.Flexspace,
                   GDeclaration.EChipType.AxessCompatibleTI,
                   GDeclaration.EChipType.AxessCompatibleInfineon,
                   GDeclaration.EChipType.KCV4050,
                   GDeclaration.EChipType.SwatchV4050,
                   GDeclaration.EChipType.KCISOCombiLegic,
                   GDeclaration.EChipType.KCEco,
                   GDeclaration.EChipType.KeyTicket,
                   GDeclaration.EChipType.KCISO,
                   GDeclaration.EChipType.KCISODual}

       End Function

       ''' <summary>
       ''' Without includeSerialOnly, the list holds only GetDefaultChips, labelled by
       ''' FindMessage(16, value). With it, every message under code 16 is listed, so types outside
       ''' the default set appear too. Labels put the code first, padded to two characters; for
       ''' example, 5 gives " 5 " followed by the text.
       ''' </summary>
       Public Function MakeItemListChips(includeSerialOnly As Boolean) As GBasic.GItemList
           Dim ItemList As New GBasic.GItemList(False, False)
           If Not includeSerialOnly Then
               For Each value As GDeclaration.EChipType In GetDefaultChips()
                   Dim Item As New GBasic.GItem
                   Item.Code = CInt(value).ToString
                   Item.Label = $"{Item.Code.PadLeft(2)} {MMessage.FindMessage(16, value)}"
                   ItemList.Add(Item)
               Next
               Return ItemList
           End If

           Dim Message As New GBasic.GMessage
           Dim Code As Short = 16
           Dim FirstOk As Boolean = MMessage.FindFirstMessage(Code, Message)
           While FirstOk
               Dim Item As New GBasic.GItem
               Item.Code = Message.Code.ToString
               Item.Label = $"{Item.Code.PadLeft(2)} {Message.Message}"
               ItemList.Add(Item)
               FirstOk = MMessage.FindNextMessage(Message)
           End While
           Return ItemList

       End Function

       ''' <summary>
       ''' withCode adds the padded code in front of each label, as MakeItemListChips does; Code
       ''' always holds the message code.
       ''' </summary>
       Public Function MakeItemListManufacturers(withCode As Boolean) As GBasic.GItemList

           Dim ItemList As New GBasic.GItemList(False, False)
           Dim Message As New GBasic.GMessage
           Dim Code As Short = 22
           Dim FirstOk As Boolean
           Dim Item As GBasic.GItem

           FirstOk = GGlobal.MMessage.FindFirstMessage(Code, Message)
           While FirstOk
               Item = New GBasic.GItem
               Item.Code = Message.Code.ToString
               If withCode Then
                   Item.Label = $"{Item.Code.PadLeft(2)} {Message.Message}"
               Else
                   Item.Label = Message.Message
               End If

               ItemList.Add(Item)
               FirstOk = GGlobal.MMessage.FindNextMessage(Message)
           End While

           Return ItemList

       End Function
       ''' <summary>
       ''' Runs GGBasic.LuhnCheck over the chip type's integer value as text together with the
       ''' serial number.
       ''' </summary>
       Public Shared Function CalculateCheckDigit(ChipID As GDeclaration.EChipType, SerialNumber As String) As Integer
           Return GBasic.GGBasic.LuhnCheck(CInt(ChipID).ToString, SerialNumber)
       End Function

       ''' <summary>
       ''' For example, chip value 7 and serial 12345 give 7-12345.
       ''' </summary>
       Public Shared Function MakeSerialNumberWithoutCheckDigit(ChipID As GDeclaration.EChipType, SerialNumber As String) As String
           Return CInt(ChipID).ToString & "-" & SerialNumber
       End Function
       ''' <summary>
       ''' Appends the check digit as a third dash field, for example 7-12345-d, where d comes from
       ''' CalculateCheckDigit.
       ''' </summary>
       Public Shared Function MakeSerialNumberWithCheckDigit(ChipID As GDeclaration.EChipType, SerialNumber As String) As String
           Return $"{CInt(ChipID)}-{SerialNumber}-{CalculateCheckDigit(ChipID, SerialNumber)}"
       End Function
       ''' <summary>
       ''' Anything up to the last underscore is dropped first. For example, AB_7-12345-3 gives
       ''' ChipId 7 and serial 12345, with the check digit ignored, and 7-12345 gives the same. A
       ''' value with no dash or a non-numeric chip part returns False. The check digit is not
       ''' verified, and ChipId is not checked against the enum.
       ''' </summary>
       Public Shared Function ExtractChipIdAndSerialNumber(Value As String, ByRef ChipId As GDeclaration.EChipType, ByRef SerialNumber As String) As Boolean
           If Value Is Nothing Then
               Return False
           End If
           Dim startIndex As Integer = Value.LastIndexOf("_"c)
           If startIndex >= 0 Then
               Value = Value.Substring(startIndex + 1)
           End If
           Dim EndIndex = Value.IndexOf("-")
           If EndIndex < 0 Then
               Return False
           End If
           Try
               ChipId = CInt(Value.Substring(0, EndIndex))
           Catch ex As Exception
               Return False
           End Try
           Dim serialAndCheck = Value.Substring(EndIndex + 1)
           startIndex = serialAndCheck.IndexOf("-")
           If startIndex >= 0 Then
               SerialNumber = serialAndCheck.Substring(0, startIndex)
           Else
               SerialNumber = serialAndCheck
           End If
           Return True
       End Function

       ''' <summary>
       ''' Each flag is tested on its own and OR-ed in, so Bold plus Underline gives Bold plus
       ''' Underline; any other bits are ignored, and no flag leaves Regular.
       ''' </summary>
       Public Shared Function ConvertGDevStyleToFontStyle(gdevStyle As GDeclaration.EFieldStyle) As System.Drawing.FontStyle
           Dim retval = System.Drawing.FontStyle.Regular

           If (gdevStyle And GDeclaration.EFieldStyle.EFSBold) <> 0 Then
               retval = retval Or System.Drawing.FontStyle.Bold
           End If

           If (gdevStyle And GDeclaration.EFieldStyle.EFSItalic) <> 0 Then
               retval = retval Or System.Drawing.FontStyle.Italic
           End If

           If (gdevStyle And GDeclaration.EFieldStyle.EFSUnderLine) <> 0 Then
               retval = retval Or System.Drawing.FontStyle.Underline
           End If

           Return retval
       End Function

       ''' <summary>
       ''' Wraps the request in GSerializeRequest so the shared TracePrintEngine can write it as an
       ''' object at the given level.
       ''' </summary>
       Public Shared Sub TraceWithRequest(level As GBasicCs.TraceLevel, msg As String, req As GRequest)
           TracePrintEngine.PrintObject(level, msg, New GSerializeRequest(req))
       End Sub

       ''' <summary>
       ''' Lists every message under code 0 except message codes 17, 18 and 19, passing an empty
       ''' string as the middle constructor argument.
       ''' </summary>
       Public Function MakeErrorItemList() As GBasic.GItemList

           Dim ItemList As New GBasic.GItemList(False, False)
           Dim Message As New GBasic.GMessage
           Dim Code As Short = 0
           Dim FirstOk As Boolean
           Dim Item As GBasic.GItem

           FirstOk = GGlobal.MMessage.FindFirstMessage(Code, Message)
           While FirstOk
               If Message.Code <> 17 _
                   AndAlso Message.Code <> 18 _
                   AndAlso Message.Code <> 19 Then
                   Item = New GBasic.GItem(Message.Code.ToString, "", Message.Message)
                   ItemList.Add(Item)
               End If
               FirstOk = GGlobal.MMessage.FindNextMessage(Message)
           End While

           Return ItemList
       End Function

       ''' <summary>
       ''' Shared, so every instance and the shared TraceWithRequest write through this single trace
       ''' source.
       ''' </summary>
       Public Shared TracePrintEngine As New GBasicCS.GTrace(GBasicCS.TraceSourceEnum.EngineGDevice)

   End Class
