''' <summary>
''' J10 auto-reconnect and J11 client self-update.
''' </summary>
Public Class ReconnectUpdateTests

    <Fact>
    Public Sub ServerDropped_ClientLogsInAgainWhenItIsBack()
        Using s As New ClientSession()
            s.Launch()
            s.Login("C1001")
            Assert.True(s.WaitFor("prop lblHiClient Text", "Hi Asha Rao!"))
            ' Losing the server after a good login raises the connection-lost box; once it is
            ' answered and the server is back, the client is expected to log in again on its own.
            s.StopServer()
            Assert.Equal("Server not available. Could not establish connection", s.Answer("OK"))
            s.StartServer()
            ' WaitUntil waits for a second login response; the Equal after it catches a third,
            ' duplicated login that the >= test alone would let through.
            ClientSession.WaitUntil(Function() s.Count("AppLog.txt", "Recd LoginResp") >= 2)
            Assert.Equal(2, s.Count("AppLog.txt", "Recd LoginResp"))
            Assert.True(s.WaitFor("prop pnlProgress Visible", "True"))
            s.Cmd("click lblTestConn")
            Assert.True(s.WaitFor("prop lblBlank Text", "Server Connected"))
        End Using
    End Sub

    <Fact>
    Public Sub NewerClientFile_IsDownloadedLoggedAndAppRestarts()
        Using s As New ClientSession()
            Dim sNewer As String = IO.Path.Combine(s.Data, "Update", "TerminalMgrClient.exe.config")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sNewer))
            ' The update copy is the installed config plus a trailing marker, so a downloaded file
            ' is told apart by its content.
            IO.File.WriteAllText(sNewer, IO.File.ReadAllText(IO.Path.Combine(s.Folder, "TerminalMgrClient.exe.config")) & "<!-- newer -->" & vbCrLf)
            ' Its write time is put an hour ahead so it compares as newer than the installed copy.
            IO.File.SetLastWriteTimeUtc(sNewer, DateTime.UtcNow.AddHours(1))
            s.Launch()
            s.Login("C1001")
            Assert.StartsWith("New version downloaded. Application will shut down now", s.Answer("OK"))
            Assert.True(s.Exited)
            Assert.Equal(IO.File.ReadAllText(sNewer), IO.File.ReadAllText(IO.Path.Combine(s.Folder, "TerminalMgrClient.exe.config")))
            Assert.Contains(" - Downloaded TerminalMgrClient.exe.config", IO.File.ReadAllText(IO.Path.Combine(s.Folder, "EXEDownloadLog.txt")))
            ' No login response may be logged: the client is expected to shut down for the update
            ' before it gets one.
            Assert.Equal(0, s.Count("AppLog.txt", "Recd LoginResp"))
        End Using
    End Sub
End Class
