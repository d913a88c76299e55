''' <summary>
''' Translated texts of the plug-ins: a message file of the site's Message folder (named like its
''' .mdb) read through ResourceFileManager. MyInstance is the one of the process.
''' </summary>
Public Class LocalizedText
    Public Shared ReadOnly MyInstance As New LocalizedText
    Public Shared ReadOnly Colon As String = ":"

    ''' <summary>
    ''' The text of Number in group Domain of FileName; "" when the file cannot be read.
    ''' </summary>
    Public Function GetLocalizedText(ByVal FileName As String, ByVal Domain As Integer, ByVal Number As Integer) As String
        Dim Messages As GMMessage = ResourceFileManager.MyInstance.GetMessages(GBGlobal.GB.ConcatDirectoryFile(GBGlobal.GB.GPath, "Message\" & FileName))
        If Messages Is Nothing Then Return ""
        Return Messages.FindMessage(Domain, Number)
    End Function
End Class
