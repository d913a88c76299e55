''' <summary>
''' The translation files of the process (message files of the site's Message folder), each read
''' once and kept until Dispose. MyInstance is the one manager of the process.
''' </summary>
Public Class ResourceFileManager
    Implements IDisposable

    Public Shared ReadOnly MyInstance As New ResourceFileManager
    Private ReadOnly mFiles As New Dictionary(Of String, GMMessage)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' The messages of FileName, read on first use; Nothing when the file cannot be read.
    ''' </summary>
    Public Function GetMessages(ByVal FileName As String) As GMMessage
        SyncLock mFiles
            Dim Messages As GMMessage = Nothing
            If mFiles.TryGetValue(FileName, Messages) Then Return Messages
            Messages = New GMMessage
            If Not Messages.Init(FileName) Then Return Nothing
            mFiles(FileName) = Messages
            Return Messages
        End SyncLock
    End Function

    ''' <summary>
    ''' Forgets every file read, so the next use reads them again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        SyncLock mFiles
            mFiles.Clear()
        End SyncLock
    End Sub
End Class
