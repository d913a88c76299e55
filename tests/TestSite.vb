''' <summary>
''' A copy of the repository's site folder in a temporary folder, made the site of the test
''' process (GPATH) before the libraries are initialised.
''' </summary>
Public Module TestSite
    Private mPath As String

    Public Function Prepare() As String
        If mPath Is Nothing Then
            Dim Source As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../site"))
            mPath = IO.Path.Combine(IO.Path.GetTempPath, "site-" & Guid.NewGuid.ToString("N"))
            For Each Folder As String In IO.Directory.GetDirectories(Source, "*", IO.SearchOption.AllDirectories)
                IO.Directory.CreateDirectory(Folder.Replace(Source, mPath))
            Next
            IO.Directory.CreateDirectory(mPath)
            For Each File As String In IO.Directory.GetFiles(Source, "*", IO.SearchOption.AllDirectories)
                If Not File.EndsWith(".db") Then IO.File.Copy(File, File.Replace(Source, mPath))
            Next
            Environment.SetEnvironmentVariable("GPATH", mPath)
            GBasic.GBGlobal.GB.Init()
        End If
        Return mPath
    End Function

    ''' <summary>
    ''' A TCP port of this machine that no one listens on, for a server stand-in.
    ''' </summary>
    Public Function FreePort() As Integer
        Dim L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        L.Start()
        FreePort = CType(L.LocalEndpoint, Net.IPEndPoint).Port
        L.Stop()
    End Function
End Module
