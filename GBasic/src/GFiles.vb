''' <summary>
''' A folder, named by Root.
''' </summary>
Public Class GDirectory
    ''' <summary>
    ''' Root may be written with backslashes; Path swaps them for the platform's separator, so
    ''' "data\ini" becomes "data/ini" on Unix.
    ''' </summary>
    Public Root As String = ""

    Private ReadOnly Property Path As String
        Get
            Return Root.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Get
    End Property

    ''' <summary>
    ''' True when the folder exists and, ForWriting, is not read-only.
    ''' </summary>
    Public Function IsAccessible(Optional ByVal ForWriting As Boolean = False) As Boolean
        ' AndAlso reads the folder's attributes only once it is known to exist, and only its
        ' read-only attribute blocks writing.
        Return IO.Directory.Exists(Path) AndAlso Not (ForWriting AndAlso (IO.File.GetAttributes(Path) And IO.FileAttributes.ReadOnly) <> 0)
    End Function

    Public Function Create() As Boolean
        Try
            ' Missing parent folders are made too, and an existing folder is no error.
            IO.Directory.CreateDirectory(Path)
            Return True
        Catch ex As Exception
            GBGlobal.GB.Error.InitWithString("Cannot create the folder", GDeclaration.EErrorLevel.ELError, "GDirectory", "Create", Root, ex.Message)
            Return False
        End Try
    End Function

    Public Function NumberOfFiles(Optional ByVal Pattern As String = "*") As Integer
        ' A missing folder counts as zero files, not an error.
        If Not IsAccessible() Then Return 0
        ' Pattern matches file names only; subfolders are not counted.
        Return IO.Directory.GetFiles(Path, Pattern).Length
    End Function
End Class

''' <summary>
''' A file, named by Path.
''' </summary>
Public Class GBasicFile
    Public Path As String = ""

    Private ReadOnly Property FullPath As String
        Get
            Return Path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Get
    End Property

    Public Function IsAccessible(Optional ByVal ForWriting As Boolean = False) As Boolean
        ' Path goes to GB.FileIsAccessible with its backslashes unchanged.
        Return GBGlobal.GB.FileIsAccessible(Path, ForWriting)
    End Function

    ''' <summary>
    ''' Copies this file to Destination.
    ''' </summary>
    Public Function Copy(ByVal Destination As String, ByVal Overwrite As Boolean) As Boolean
        Try
            ' With Overwrite False an existing destination throws, and the catch turns that into
            ' False.
            IO.File.Copy(FullPath, Destination.Replace("\"c, IO.Path.DirectorySeparatorChar), Overwrite)
            Return True
        Catch ex As Exception
            GBGlobal.GB.Error.InitWithString("Cannot copy the file", GDeclaration.EErrorLevel.ELError, "GBasicFile", "Copy", Path, ex.Message)
            Return False
        End Try
    End Function

    Public Function Delete() As Boolean
        Try
            ' A missing file in an existing folder throws nothing, so True is returned.
            IO.File.Delete(FullPath)
            Return True
        Catch ex As Exception
            GBGlobal.GB.Error.InitWithString("Cannot delete the file", GDeclaration.EErrorLevel.ELError, "GBasicFile", "Delete", Path, ex.Message)
            Return False
        End Try
    End Function
End Class
