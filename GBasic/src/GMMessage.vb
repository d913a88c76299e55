''' <summary>
''' A message database: a text file (the named file with the extension .txt) whose lines are
''' "group;number;text". Lines starting with # are comments.
''' </summary>
Public Class GMMessage
    Private ReadOnly mMessages As New List(Of GMessage)
    Private mGroup As Integer
    Private mIndex As Integer

    ''' <summary>
    ''' Message groups of the programs' windows.
    ''' </summary>
    Public Enum EMessage
        FRM07_SETUP_CSH = 24 ' the fiscal device window of GUIDevice
    End Enum

    Public Function Init(ByVal FileName As String) As Boolean
        mMessages.Clear()
        FileName = IO.Path.ChangeExtension(FileName.Replace("\"c, IO.Path.DirectorySeparatorChar), ".txt")
        If Not IO.File.Exists(FileName) Then
            GBGlobal.GB.Error.InitWithString(GGBasic.MessageForInit(GGBasic.EInitMessages.eimMessage), GDeclaration.EErrorLevel.ELError, "GMMessage", "Init", FileName)
            Return False
        End If
        For Each Line As String In IO.File.ReadAllLines(FileName)
            Dim Parts() As String = Line.Split(New Char() {";"c}, 3)
            If Parts.Length = 3 AndAlso Not Line.StartsWith("#") Then mMessages.Add(New GMessage(CInt(Parts(0)), CInt(Parts(1)), Parts(2)))
        Next
        Return True
    End Function

    ''' <summary>
    ''' The text of a message, or "group-number ?" when it is missing.
    ''' </summary>
    Public Function FindMessage(ByVal Group As Integer, ByVal Number As Integer) As String
        Return FindMessageObject(Group, Number).Message
    End Function

    Public Function FindMessageObject(ByVal Group As Integer, ByVal Number As Integer) As GMessage
        For Each M As GMessage In mMessages
            If M.Group = Group AndAlso M.Code = Number Then Return M
        Next
        Return New GMessage(Group, Number, Group & "-" & Number & " ?")
    End Function

    ''' <summary>
    ''' Message takes the first message of the group, in file order; False when it has none.
    ''' </summary>
    Public Function FindFirstMessage(ByVal Group As Integer, ByRef Message As GMessage) As Boolean
        mGroup = Group
        mIndex = -1
        Return FindNextMessage(Message)
    End Function

    Public Function FindNextMessage(ByRef Message As GMessage) As Boolean
        mIndex += 1
        While mIndex < mMessages.Count
            If mMessages(mIndex).Group = mGroup Then
                Message = mMessages(mIndex)
                Return True
            End If
            mIndex += 1
        End While
        Return False
    End Function
End Class

Public Class GMessage
    Public Group As Integer
    Public Code As Integer
    Public Message As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal Code As Integer, ByVal Message As String)
        Me.Code = Code
        Me.Message = Message
    End Sub

    Public Sub New(ByVal Group As Integer, ByVal Code As Integer, ByVal Message As String)
        Me.New(Code, Message)
        Me.Group = Group
    End Sub

    Public Overrides Function ToString() As String
        Return Message
    End Function
End Class

''' <summary>
''' The help file of a program; a topic is a page of the help folder.
''' </summary>
Public Class GMHelp
    Public FileName As String = ""

    ''' <summary>
    ''' Opens the help file; Handle is the window asking for it.
    ''' </summary>
    Public Function Display(Optional ByVal Handle As Integer = 0) As Boolean
        Return Open(FileName)
    End Function

    Public Function DisplayTopic(ByVal Handle As Integer, ByVal Topic As String) As Boolean
        Return Open(GBGlobal.GB.ConcatDirectoryFile(IO.Path.GetDirectoryName(FileName), Topic))
    End Function

    ''' <summary>
    ''' Shows the page with the system's opener: the shell on Windows, xdg-open elsewhere.
    ''' </summary>
    Private Function Open(ByVal Path As String) As Boolean
        Try
            If Not IO.File.Exists(Path) Then Throw New IO.FileNotFoundException("File not found", Path)
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start(New ProcessStartInfo("xdg-open", """" & Path & """") With {.UseShellExecute = False})
            Else
                Process.Start(Path)
            End If
            Return True
        Catch ex As Exception
            GBGlobal.GB.Error.InitWithString("Cannot open the help", GDeclaration.EErrorLevel.ELError, "GMHelp", "Open", Path, ex.Message)
            Return False
        End Try
    End Function
End Class
