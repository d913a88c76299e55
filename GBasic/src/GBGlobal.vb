Imports System.Globalization

''' <summary>
''' Holds the one GGBasic of the process.
''' </summary>
Public Class GBGlobal
    Public Shared ReadOnly GB As New GGBasic
End Class

''' <summary>
''' The base services: the site folders, the settings of GPath\ini\GBasic.ini, the last error and
''' small helpers. Every folder comes from one setting, the environment variable GPATH; without
''' it, the folder "site" nearest above the program's folder is taken.
''' </summary>
Public Class GGBasic
    Public [Error] As New GError
    Public GPath As String = ""
    Public G7Path As String = ""
    Public GLocalPath As String = ""
    Public GHelpPath As String = ""
    Public Language As String = ""
    Public UserName As String = ""
    Public Password As String = ""
    Public ActiveSeasonCode As String = ""
    Public ReadOnly FSystem As New GFileSystem
    Public ReadOnly Dongle As New GDongle
    Public ReadOnly SQLConverter As New GSQLConverter
    Private Shared mNewCashDesk As Boolean
    Private mLastInternalRef As Double

    Public Enum EInitMessages
        eimConfigFile = 1
        EIniParameters = eimConfigFile
        eimMessage = 2
        EIniConfig = eimMessage
    End Enum

    ''' <summary>
    ''' Finds the folders and reads GBasic.ini. Calling it again reads them again.
    ''' </summary>
    Public Function Init(Optional ByVal Reload As Boolean = False) As Boolean
        GPath = Environment.GetEnvironmentVariable("GPATH")
        If String.IsNullOrEmpty(GPath) Then
            Dim Folder As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Folder IsNot Nothing AndAlso Not IO.Directory.Exists(IO.Path.Combine(Folder.FullName, "site"))
                Folder = Folder.Parent
            End While
            If Folder Is Nothing Then
                ErrorInitMessage(MessageForInit(EInitMessages.eimConfigFile) & " GPATH", "GGBasic", "Init")
                Return False
            End If
            GPath = IO.Path.Combine(Folder.FullName, "site")
        End If
        G7Path = GPath
        GLocalPath = ConcatDirectoryFile(GPath, "Local")
        GHelpPath = ConcatDirectoryFile(GPath, "Help")
        Dim Config As New GConfig
        Config.Init(ConcatDirectoryFile(GPath, "ini\GBasic.ini"))
        Config.ReadString("Parameters", "Language", "FR", Language)
        Config.ReadString("Parameters", "UserName", "", UserName)
        Config.ReadString("Parameters", "Password", "", Password)
        Config.ReadString("Parameters", "ActiveSeasonCode", "", ActiveSeasonCode)
        Config.ReadBoolean("Parameters", "NewCashDesk", False, mNewCashDesk)
        Return True
    End Function

    Public Shared ReadOnly Property IsNewCashDesk As Boolean
        Get
            Return mNewCashDesk
        End Get
    End Property

    Public Shared Function MessageForInit(ByVal Message As EInitMessages) As String
        If Message = EInitMessages.eimMessage Then Return "Cannot open the message database"
        Return "Cannot read the configuration file"
    End Function

    ''' <summary>
    ''' Keeps an initialisation error and shows it.
    ''' </summary>
    Public Sub ErrorInitMessage(ByVal Message As String, ByVal ClassName As String, ByVal Method As String)
        [Error].InitWithString(Message, GDeclaration.EErrorLevel.EAbort, ClassName, Method)
        MsgBox(Message, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Joins a folder and a relative file name; backslashes become the system's separator and,
    ''' as on Windows, names match existing files and folders whatever their case.
    ''' </summary>
    Public Function ConcatDirectoryFile(ByVal Directory As String, ByVal File As String) As String
        Dim S As Char = IO.Path.DirectorySeparatorChar
        Return ResolveCase(IO.Path.Combine(Directory.Replace("\"c, S), File.Replace("\"c, S).TrimStart(S)))
    End Function

    Private Shared Function ResolveCase(ByVal Path As String) As String
        Dim Parent As String = IO.Path.GetDirectoryName(Path)
        If IO.File.Exists(Path) OrElse IO.Directory.Exists(Path) OrElse String.IsNullOrEmpty(Parent) Then Return Path
        Parent = ResolveCase(Parent)
        Dim Name As String = IO.Path.GetFileName(Path)
        If IO.Directory.Exists(Parent) Then
            For Each Entry As String In IO.Directory.GetFileSystemEntries(Parent)
                If String.Equals(IO.Path.GetFileName(Entry), Name, StringComparison.OrdinalIgnoreCase) Then Return Entry
            Next
        End If
        Return IO.Path.Combine(Parent, Name)
    End Function

    Public Function FileIsAccessible(ByVal Path As String, ByVal ForWriting As Boolean) As Boolean
        Path = Path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        If Not IO.File.Exists(Path) Then Return False
        Return Not ForWriting OrElse Not New IO.FileInfo(Path).IsReadOnly
    End Function

    ''' <summary>
    ''' Pads a text with spaces to Length characters, for aligned list labels.
    ''' </summary>
    Public Function Tabul(ByVal Text As String, ByVal Length As Integer) As String
        Return Text.PadRight(Length)
    End Function

    ''' <summary>
    ''' A text made fit for a quoted string of a report formula.
    ''' </summary>
    Public Function VBtoCR(ByVal Text As String) As String
        Return Text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reads a number written with a dot or a comma as decimal separator; anything else is 0.
    ''' </summary>
    Public Function StringToDouble(ByVal Text As String) As Double
        Dim Result As Double
        Double.TryParse(Text.Trim.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, Result)
        Return Result
    End Function

    ''' <summary>
    ''' True when all the bits of Arg are set in Value.
    ''' </summary>
    Public Function ArgInVal(ByVal Value As Integer, ByVal Arg As Integer) As Boolean
        Return (Value And Arg) = Arg
    End Function

    ''' <summary>
    ''' A new internal reference, unique and growing within the process (milliseconds).
    ''' </summary>
    Public Function InternalRef() As Double
        SyncLock Me
            mLastInternalRef = Math.Max(mLastInternalRef + 1, Math.Floor(Date.Now.Ticks / 10000))
            Return mLastInternalRef
        End SyncLock
    End Function

    ''' <summary>
    ''' The lock key that identifies this cash desk: the computer's name.
    ''' </summary>
    Public Function LockKey(ByVal Lock As GBString) As Boolean
        Lock.Value = FSystem.GetComputerName
        Return Lock.ToString <> ""
    End Function

    ''' <summary>
    ''' A condition on Field for the SQL literal Value: LIKE with * as wildcard when UseLike, else
    ''' equality; without CaseSensitive both sides are compared in upper case.
    ''' </summary>
    Public Function CreateSQLLimitation(ByVal UseLike As Boolean, ByVal Field As String, ByVal Value As String, ByVal CaseSensitive As Boolean) As String
        If Value = "NULL" Then Return Field & " IS NULL"
        Dim Op As String = If(UseLike, " LIKE ", "=")
        If UseLike Then Value = Value.Replace("*", "%")
        If CaseSensitive Then Return Field & Op & Value
        Return "UPPER(" & Field & ")" & Op & "UPPER(" & Value & ")"
    End Function

    ''' <summary>
    ''' The identifier of an object of a company: company and code joined by "|".
    ''' </summary>
    Public Shared Function FormatId(ByVal CompanyCode As GBString, ByVal Code As GBString) As String
        Return CompanyCode.ToString & "|" & Code.ToString
    End Function

    Public Shared Function GetChildCodeFromId(ByVal Id As String) As GBString
        Return New GBString(Id.Substring(Id.IndexOf("|"c) + 1))
    End Function

    ''' <summary>
    ''' The Luhn check digit of Prefix followed by Number.
    ''' </summary>
    Public Shared Function LuhnCheck(ByVal Prefix As String, ByVal Number As String) As Integer
        Dim Digits As String = Prefix & Number
        Dim Sum As Integer
        For i As Integer = 0 To Digits.Length - 1
            Dim D As Integer = AscW(Digits(Digits.Length - 1 - i)) - 48
            If D < 0 OrElse D > 9 Then Continue For
            If i Mod 2 = 0 Then D *= 2
            Sum += If(D > 9, D - 9, D)
        Next
        Return (10 - Sum Mod 10) Mod 10
    End Function
End Class

Public Class GFileSystem
    Public Function GetComputerName() As String
        Return Environment.MachineName
    End Function
End Class

''' <summary>
''' The SQL that one database driver needs for some expressions.
''' </summary>
Public Class GSQLConverter
    ''' <summary>
    ''' A date column read as NULL where it holds the empty date 1900-01-01.
    ''' </summary>
    Public Function GReplaceDateNullByNull(ByVal BaseType As GDeclaration.EDBDriverType, ByVal Column As String, ByVal ColumnAlias As String) As String
        Return "NULLIF(" & Column & ",'1900-01-01 00:00:00') AS " & ColumnAlias
    End Function
End Class

''' <summary>
''' The licence dongle, read through the dongle reader's driver.
''' </summary>
Public Class GDongle
    ''' <summary>
    ''' True when the dongle of the company is present; else a message tells so unless Silent.
    ''' </summary>
    Public Function CheckDongleMsgBox(ByVal CompanyCode As Short, ByVal Silent As Boolean, ByVal Delay As Integer) As Boolean
        If Dongle.DongleReader.IsPresent(CompanyCode) Then Return True
        GBGlobal.GB.Error.InitWithString("No dongle found", GDeclaration.EErrorLevel.EAbort, "GDongle", "CheckDongleMsgBox", CStr(CompanyCode))
        If Not Silent Then MsgBox(GBGlobal.GB.Error.Description & " (" & CompanyCode & ")", MsgBoxStyle.Critical)
        Return False
    End Function
End Class
