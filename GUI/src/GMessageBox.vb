''' <summary>
''' The message boxes of the programs. Their texts come from the GUI message file.
''' </summary>
Public Class GMessageBox

    ''' <summary>
    ''' Asks one of the library's questions (Yes / No, No by default); without Type, the
    ''' confirmation of a deletion.
    ''' </summary>
    Public Shared Function Display(Optional ByVal Type As ETypeMessageBox = ETypeMessageBox.ConfirmDelete) As MsgBoxResult
        Dim Icon As MsgBoxStyle = If(Type = ETypeMessageBox.ConfirmDelete, MsgBoxStyle.Exclamation, MsgBoxStyle.Question)
        Return MsgBox(GU.Translator.GetMessage(GTranslator.EGroup.Question, Type), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or Icon,
                      GU.Translator.GetLabel(GTranslator.ELabel.Confirmation))
    End Function

    ''' <summary>
    ''' A Yes / No question; Style adds its options, such as the default button.
    ''' </summary>
    Public Shared Function Question(ByVal Text As String, ByVal Title As String, ByVal Style As MsgBoxStyle) As MsgBoxResult
        Return MsgBox(Text, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or Style, Title)
    End Function

    Public Shared Sub Exclamation(ByVal Text As String, ByVal Title As String)
        MsgBox(Text, MsgBoxStyle.Exclamation, Title)
    End Sub

    Public Shared Sub Information(ByVal Text As String, ByVal Title As String)
        MsgBox(Text, MsgBoxStyle.Information, Title)
    End Sub
End Class

''' <summary>
''' Shows the error kept in a GError.
''' </summary>
Public Class GErrorMessage

    ''' <summary>
    ''' Shows the error's message; Detailed adds its information, system text and where it
    ''' happened, Info a text of the caller. The title is "Error" unless Title is given.
    ''' </summary>
    Public Shared Sub Display(ByVal [Error] As GError, Optional ByVal Detailed As Boolean = True, Optional ByVal Title As String = "",
                              Optional ByVal Info As String = "", Optional ByVal Owner As IWin32Window = Nothing)
        Dim Text As String = If(Detailed, [Error].ToString, [Error].message.Message)
        If Info <> "" Then Text &= vbCrLf & Info
        If Title = "" Then Title = GU.Translator.GetLabel(GTranslator.ELabel.Error)
        Dim Icon As MessageBoxIcon = If([Error].Level = GBasic.GDeclaration.EErrorLevel.EAbort, MessageBoxIcon.Error, MessageBoxIcon.Exclamation)
        MessageBox.Show(Owner, Text, Title, MessageBoxButtons.OK, Icon)
    End Sub
End Class
