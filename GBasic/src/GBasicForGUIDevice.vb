' Added for GUIDevice (002): the help shown for a window, and a folder checked for reading or writing.

Partial Public Class GMHelp
    ''' <summary>
    ''' Opens the help file; Handle is the window asking for it.
    ''' </summary>
    Public Function Display(ByVal Handle As Integer) As Boolean
        Return Display()
    End Function
End Class

Partial Public Class GDirectory
    ''' <summary>
    ''' True when the folder exists and, ForWriting, is not read-only.
    ''' </summary>
    Public Function IsAccessible(ByVal ForWriting As Boolean) As Boolean
        Return IsAccessible() AndAlso Not (ForWriting AndAlso (IO.File.GetAttributes(Path) And IO.FileAttributes.ReadOnly) <> 0)
    End Function
End Class
