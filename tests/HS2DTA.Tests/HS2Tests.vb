Imports GHandShake
Imports GHandShake.GGlobal

Public Class HS2Tests
    <Fact>
    Public Sub DataIsRecordedAndRefusalsAreReadBack()
        ' The server listens on a loopback port that was free a moment before.
        Dim Port As Integer = FreePort()
        Dim RecordFile As String = IO.Path.GetTempFileName
        Dim Server As New HS2Server.HS2Server(Port, RecordFile)
        Server.Start()
        Try
            ' IsAlive reports Ok only while the started server answers.
            Assert.Equal(GResponseView.StatusEnum.Ok, IsAlive("127.0.0.1", Port).Status)
            ' Real-time transmission sends each request straight to the local server for company
            ' 7.
            Dim Config As New GHS2Config With {.HS2CompanyID = 7, .HS2ServerPort = Port, .HS2TransmitType = EACHS2TransmitType.eAHS2TTRealTime}
            Config.HS2ServerName.Value = "127.0.0.1"

            Dim Request As New GRequest(Config)
            Request.AddTSProperty(EACHS2Action.eAHS2Add, "Price_Group", "PG1", "Adults")
            Request.AddTSProperty(EACHS2Action.eAHS2Add, "B2B_Customer", "C1", "Tour operator")
            Assert.Equal(GResponseView.StatusEnum.Ok, Request.Send().Status)
            ' The test expects one line per property: company, type, action number (1 for Add), id
            ' and label.
            Assert.Equal({"7;Price_Group;1;PG1;Adults", "7;B2B_Customer;1;C1;Tour operator"}, IO.File.ReadAllLines(RecordFile))

            Request = New GRequest(Config)
            Request.AddTSProperty(EACHS2Action.eAHS2Add, "Price_Group", "PG1", "Adults")
            ' This request adds PG1 again after it was already recorded, between two Modify
            ' actions.
            Request.AddTSProperty(EACHS2Action.eAHS2Modify, "Ticket", "T1", "Day")
            Request.AddTSProperty(EACHS2Action.eAHS2Modify, "Price_Group", "PG1", "Adults 2")
            Dim Result As GResponseView = Request.Send()
            Assert.Equal(GResponseView.StatusEnum.Error, Result.Status)
            Assert.NotNull(Result.GBError)
            Dim Errors() As GHandShake.GError = Result.Data.ErrorsOnly
            ' The test expects two errors: a communication "bad state" error that names PG1, then
            ' a client error.
            Assert.Equal(2, Errors.Length)
            Assert.Equal(EACHS2ErrorType.ECHS2ErrorTypeCom, Errors(0).TType)
            Assert.Equal(CInt(EACHS2ErrorNumber.ECHS2ErrorHS2BadState), Errors(0).Number)
            Assert.Equal("PG1", Errors(0).GetFirstTSProperty.Id)
            Assert.Equal(EACHS2ErrorType.ECHS2ErrorTypeClt, Errors(1).TType)
            ' Only one more line is recorded from the second request.
            Assert.Equal(3, IO.File.ReadAllLines(RecordFile).Length)
        Finally
            ' The server is stopped in Finally so the port is released even when an assertion
            ' fails.
            Server.Stop()
        End Try
        ' Once the server is stopped, IsAlive reports Error.
        Assert.Equal(GResponseView.StatusEnum.Error, IsAlive("127.0.0.1", Port).Status)
    End Sub

    <Fact>
    Public Sub FileTransferWritesTheMessageInTheFolder()
        Dim Config As New GHS2Config With {.HS2TransmitType = EACHS2TransmitType.HS2Transmit_File}
        ' A new folder named by a GUID makes the file written by the test the only one in it.
        Config.HS2Directory.Value = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"))).FullName
        Assert.Equal(GResponseView.StatusEnum.Ok, GRequest.Test(Config).Status)
        Assert.Contains("Type=""Test""", IO.File.ReadAllText(Assert.Single(IO.Directory.GetFiles(Config.HS2Directory.ToString))))
    End Sub
End Class
