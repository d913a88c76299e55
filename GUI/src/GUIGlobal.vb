Imports Torvozo.Internationalization

''' <summary>
''' Holds the one GGUI of the process.
''' </summary>
Public Class GUIGlobal
    Public Shared ReadOnly GU As New GGUI
End Class

''' <summary>
''' The window services shared by the programs: texts of the GUI message file, splash and About
''' windows, marking of invalid fields, and the dialogs that ask for items, a picture or a folder.
''' </summary>
Public Class GGUI
    Public ReadOnly Translator As New GTranslator
    Private mSplash As Form
    Private ReadOnly mColors As New Dictionary(Of Control, Color)

    ''' <summary>
    ''' Initialises GBasic and reads the GUI message file.
    ''' </summary>
    Public Function Init() As Boolean
        Return GB.Init() AndAlso Translator.Init()
    End Function

    Public ReadOnly Property Language As String
        Get
            Return GB.Language
        End Get
    End Property

    Public Sub ShowSplash(ByVal Application As ApplicationEnum)
        mSplash = NewInfoForm(Application, False)
        mSplash.Show()
        mSplash.Refresh()
    End Sub

    Public Sub UnloadSplash()
        If mSplash Is Nothing Then Exit Sub
        mSplash.Close()
        mSplash = Nothing
    End Sub

    Public Sub ShowAbout(ByVal Application As ApplicationEnum)
        Using F As Form = NewInfoForm(Application, True)
            F.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' A window with the application's title, version and copyright; the About window has a
    ''' title bar and a Close button, the splash has neither.
    ''' </summary>
    Private Function NewInfoForm(ByVal App As ApplicationEnum, ByVal About As Boolean) As Form
        Dim F As New Form With {.FormBorderStyle = If(About, FormBorderStyle.FixedDialog, FormBorderStyle.None), .ShowInTaskbar = About,
                                .StartPosition = FormStartPosition.CenterScreen, .ClientSize = New Size(380, 150), .MinimizeBox = False,
                                .MaximizeBox = False, .Icon = GGPLApplication.GetApplicationIcon(App),
                                .Text = Translator.GetLabel(GTranslator.ELabel.About) & " " & GGPLApplication.GetApplicationName(App)}
        F.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .BorderStyle = If(About, BorderStyle.None, BorderStyle.FixedSingle),
                                       .Text = GGPLApplication.GetApplicationTitle(App) & vbCrLf & vbCrLf & Translator.GetLabel(GTranslator.ELabel.Version) & " " &
                                               Application.ProductVersion & vbCrLf & GGPLApplication.GetCopyright()})
        If About Then
            Dim cmdClose As New Button With {.Text = Translator.GetGlobalMessage(EGGUIDglobalMessages.Close), .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            F.Controls.Add(cmdClose)
            F.AcceptButton = cmdClose
            F.CancelButton = cmdClose
        End If
        Return F
    End Function

    ''' <summary>
    ''' Returns Valid. The label (or control) of an invalid field turns red; it takes its own
    ''' colour back once the field is valid.
    ''' </summary>
    Public Function IsFieldValid(ByVal Valid As Boolean, ByVal Label As Control) As Boolean
        If Not Valid AndAlso Not mColors.ContainsKey(Label) Then
            mColors(Label) = Label.ForeColor
            Label.ForeColor = Color.Red
            AddHandler Label.Disposed, Sub() mColors.Remove(Label)
        ElseIf Valid AndAlso mColors.ContainsKey(Label) Then
            Label.ForeColor = mColors(Label)
            mColors.Remove(Label)
        End If
        Return Valid
    End Function

    ''' <summary>
    ''' Shows the items of Params to choose from; returns the chosen items, or Nothing when the
    ''' user cancels.
    ''' </summary>
    Public Function AskItems(ByVal Params As AskItemsParams) As Object()
        Using F As New frmAskItems(Params)
            If F.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return F.SelectedItems
        End Using
    End Function

    ''' <summary>
    ''' Lets the user choose a picture file; FileName is the starting choice and takes the file
    ''' chosen. False when the user cancels.
    ''' </summary>
    Public Shared Function PicBrowser(ByRef FileName As String) As Boolean
        Using D As New OpenFileDialog With {.FileName = FileName, .CheckFileExists = True,
                                            .Filter = GU.Translator.GetLabel(GTranslator.ELabel.Pictures) & "|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico|*.*|*.*"}
            If D.ShowDialog() <> DialogResult.OK Then Return False
            FileName = D.FileName
            Return True
        End Using
    End Function

    ''' <summary>
    ''' Lets the user choose a folder; returns its path, or "" when the user cancels.
    ''' </summary>
    Public Shared Function ShowFolders(ByVal Description As String, ByVal Owner As IWin32Window) As String
        Using D As New FolderBrowserDialog With {.Description = Description}
            If D.ShowDialog(Owner) <> DialogResult.OK Then Return ""
            Return D.SelectedPath
        End Using
    End Function
End Class

''' <summary>
''' The texts of the GUI message file Message\GMGUI.txt: group 1 the global messages, group 2
''' the questions of GMessageBox, group 3 the library's own labels.
''' </summary>
Public Class GTranslator
    Private Const CMessageFile As String = "Message\GMGUI.txt"

    Friend Enum EGroup
        GlobalMessage = 1
        Question = 2
        Label = 3
    End Enum

    Friend Enum ELabel
        Confirmation = 1
        [Error] = 2
        About = 3
        Version = 4
        Pictures = 5
    End Enum

    ''' <summary>
    ''' False, with the error shown, when the message file cannot be read.
    ''' </summary>
    Public Function Init() As Boolean
        If Messages() IsNot Nothing Then Return True
        GB.ErrorInitMessage(GGBasic.MessageForInit(GGBasic.EInitMessages.eimMessage) & " " & CMessageFile, "GTranslator", "Init")
        Return False
    End Function

    Private Function Messages() As GMMessage
        Return ResourceFileManager.MyInstance.GetMessages(GB.ConcatDirectoryFile(GB.GPath, CMessageFile))
    End Function

    Friend Function GetMessage(ByVal Group As EGroup, ByVal Number As Integer) As String
        Dim M As GMMessage = Messages()
        If M Is Nothing Then Return ""
        Return M.FindMessage(Group, Number)
    End Function

    Friend Function GetLabel(ByVal Label As ELabel) As String
        Return GetMessage(EGroup.Label, Label)
    End Function

    Public Function GetGlobalMessage(ByVal Message As EGGUIDglobalMessages) As String
        Return GetMessage(EGroup.GlobalMessage, Message)
    End Function

    ''' <summary>
    ''' The text without its access-key marks: "&amp;Open" gives "Open", "&amp;&amp;" gives "&amp;".
    ''' </summary>
    Public Function GetCleanMessage(ByVal Text As String) As String
        Return Text.Replace("&&", vbNullChar).Replace("&", "").Replace(vbNullChar, "&")
    End Function
End Class
