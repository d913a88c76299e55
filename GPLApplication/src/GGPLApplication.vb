Imports Torvozo.Internationalization

''' <summary>
''' The suite's applications. Each value is the group of its texts in the message file
''' Message\GMGPLApplication.txt; the other spellings that the programs use are aliases.
''' </summary>
Public Enum ApplicationEnum
    eDevices = 1
    EUIMobileType = eDevices
    gsdc = 2
    GGUIControlInterface = gsdc
    eControlData = gsdc
    GDTAImport = 3
End Enum

''' <summary>
''' Names, titles and icons of the suite's applications, read from the site's message file
''' Message\GMGPLApplication.txt (group = application: 1 name, 2 title; group 0: 1 copyright).
''' </summary>
Public Class GGPLApplication
    Private Const CMessageFile As String = "Message\GMGPLApplication.txt"

    Private Enum ELabel
        Name = 1
        Title = 2
        Copyright = 1
    End Enum

    ''' <summary>
    ''' Initialises GBasic and reads the message file; False, with the error shown, when it is
    ''' missing.
    ''' </summary>
    Public Shared Function Init() As Boolean
        If Not GB.Init() Then Return False
        If Messages() IsNot Nothing Then Return True
        GB.ErrorInitMessage(GGBasic.MessageForInit(GGBasic.EInitMessages.eimMessage) & " " & CMessageFile, "GGPLApplication", "Init")
        Return False
    End Function

    Private Shared Function Messages() As GMMessage
        Return ResourceFileManager.MyInstance.GetMessages(GB.ConcatDirectoryFile(GB.GPath, CMessageFile))
    End Function

    Private Shared Function FindMsg(ByVal Group As Integer, ByVal Label As ELabel) As String
        Dim M As GMMessage = Messages()
        If M Is Nothing Then Return ""
        Return M.FindMessage(Group, Label)
    End Function

    Public Shared Function GetApplicationName(ByVal Application As ApplicationEnum) As String
        Return FindMsg(Application, ELabel.Name)
    End Function

    Public Shared Function GetApplicationTitle(ByVal Application As ApplicationEnum) As String
        Return FindMsg(Application, ELabel.Title)
    End Function

    Public Shared Function GetCopyright() As String
        Return FindMsg(0, ELabel.Copyright)
    End Function

    ''' <summary>
    ''' The applications' icon files are not part of the site, so every application shows the
    ''' system's application icon.
    ''' </summary>
    Public Shared Function GetApplicationIcon(ByVal Application As ApplicationEnum) As Icon
        Return SystemIcons.Application
    End Function
End Class
