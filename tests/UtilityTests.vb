Imports System.Net.Sockets

''' <summary>
''' J5 feed-server registry, J6 profile, J7 quick links, J8 web links, J13 net speed.
''' </summary>
Public Class UtilityTests

    ''' <summary>
    ''' Logs in, waits for the progress panel, then selects the third page of tabProgress; the
    ''' caller owns the session and disposes it.
    ''' </summary>
    Private Shared Function LoggedIn() As ClientSession
        Dim s As New ClientSession()
        s.Launch()
        s.Login("C1001")
        Assert.True(s.WaitFor("prop pnlProgress Visible", "True"))
        s.Cmd("set tabProgress SelectedIndex 2")
        Return s
    End Function

    <Fact>
    Public Sub SBS_RegistryFileIsImportedForEachServer()
        Using s As ClientSession = LoggedIn()
            ' Each button is expected to fetch SBSn.reg into Downloads/OtherFiles and import it
            ' silently, adding one line to regedit.exe.log, so after button n the log holds n
            ' lines and the last names SBSn.reg.
            For iSBS As Integer = 1 To 3
                s.Cmd("click btnSBS" & iSBS)
                Assert.True(s.WaitFor("prop lblSBSReg Text", "Registry Updated for SBS" & iSBS))
                Dim sFile As String = IO.Path.Combine(s.Folder, "Downloads", "OtherFiles", "SBS" & iSBS & ".reg")
                Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(s.Data, "Registry", "SBS" & iSBS & ".reg")), IO.File.ReadAllBytes(sFile))
                Dim asImports() As String = IO.File.ReadAllLines(IO.Path.Combine(s.Folder, "regedit.exe.log"))
                Assert.Equal(iSBS, asImports.Length)
                Assert.EndsWith("regedit.exe /s " & s.Folder & "\Downloads\OtherFiles\SBS" & iSBS & ".reg", asImports(iSBS - 1))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Profile_IsUnzippedIntoProfilesFolder()
        Using s As ClientSession = LoggedIn()
            ' The profile button sits on the second page of tabClUtil.
            s.Cmd("set tabClUtil SelectedIndex 1")
            s.Cmd("click btnUpdProfile")
            Assert.True(s.WaitFor("prop lblUpdProfile Text", "Profiles updated successfully"))
            ' MarketWatch.ini must match the stub server's file in the repository; OrderEntry.ini
            ' only has to exist.
            Assert.Equal(IO.File.ReadAllText(IO.Path.Combine(ClientSession.Repo, "stubs", "TerminalMgrServer", "data", "Profile", "MarketWatch.ini")), _
                         IO.File.ReadAllText(IO.Path.Combine(s.Folder, "Profiles", "MarketWatch.ini")))
            Assert.True(IO.File.Exists(IO.Path.Combine(s.Folder, "Profiles", "OrderEntry.ini")))
        End Using
    End Sub

    <Fact>
    Public Sub QuickLinks_MenuOnlyAfterLogin_TestConnectionCompatibilityCPUUninstall()
        Using s As New ClientSession()
            s.Launch()
            ' Before login a click on the picture must leave the quick-link menu hidden.
            s.Cmd("click picQuickLinks")
            Assert.Equal("False", s.Cmd("prop pnlQuickLinkMenu Visible"))
            s.Login("C1001")
            Assert.True(s.WaitFor("prop pnlProgress Visible", "True"))
            ' The harness click does not wait for its handler, so the menu's visibility is polled.
            s.Cmd("click lblQuickLinks")
            Assert.True(s.WaitFor("prop pnlQuickLinkMenu Visible", "True"))
            s.Cmd("click lblTestConn")
            Assert.True(s.WaitFor("prop lblBlank Text", "Server Connected"))
            ' Check Compatibility switches tabProgress to its second page and shows the .NET
            ' version there.
            s.Cmd("click lblChkCompat")
            Assert.True(s.WaitFor("prop tabProgress SelectedIndex", "1"))
            Assert.Equal("4", s.Cmd("prop lblNet Text"))
            s.Cmd("click lblCPUUtil")
            ' The CPU reading first shows "getting..."; WaitForChange returns the text that
            ' replaces it, which must be a percentage.
            Assert.True(s.WaitFor("prop lblBlank Text", "getting..."))
            Assert.Matches("^CPU Utilization: [0-9.]+%$", s.WaitForChange("prop lblBlank Text", "getting..."))
            s.Cmd("click lblUninstall")
            ' Answering No keeps the software installed and the session running.
            Assert.Equal("Are you sure you want to uninstall the software?", s.Answer("No"))
            ' Stopping the server while logged in raises the connection-lost box; after it, Test
            ' Connection must report no connection.
            s.StopServer()
            Assert.Equal("Server not available. Could not establish connection", s.Answer("OK"))
            s.Cmd("click lblTestConn")
            Assert.True(s.WaitFor("prop lblBlank Text", "Server is Not Connected"))
        End Using
    End Sub

    <Fact>
    Public Sub WebLink_HandsConfiguredAddressOn_OnlyWhenNamed()
        Using s As New ClientSession("Research=")
            s.Launch()
            Const SHOWN As String = "at TerminalMgrClient.frmMainWnd.ShowWebPage"
            ' Errors already in the log are counted first, so the check below measures only these
            ' two clicks.
            Dim iBefore As Integer = s.Count("ErrorLog.txt", SHOWN)
            s.Cmd("click picResearch")
            s.Cmd("click lblOnlineTrdg")
            ' The wait ends at the first new entry; the Equal after it rejects a second.
            ClientSession.WaitUntil(Function() s.Count("ErrorLog.txt", SHOWN) > iBefore, 10)
            ' OnlineTrading's address reached Process.Start (which can't open a URL under Mono);
            ' Research has none and was not handed on.
            Assert.Equal(iBefore + 1, s.Count("ErrorLog.txt", SHOWN))
        End Using
    End Sub

    <Fact>
    Public Sub NetSpeedAndBandwidth_ShowRateOfGoogleDownload()
        ' The test only works where google.com resolves to loopback, so the client's download
        ' reaches the listener below instead of the internet.
        Assert.Contains(Net.IPAddress.Loopback, Net.Dns.GetHostAddresses("google.com"))
        Dim oWeb As New TcpListener(Net.IPAddress.Loopback, 80)
        oWeb.Start()
        Dim oServe As New Threading.Thread(Sub() ServePage(oWeb))
        oServe.IsBackground = True
        oServe.Start()
        Try
            Using s As ClientSession = LoggedIn()
                s.Cmd("call NetSpeed")
                ' The current text is read first and given as the value to wait away from, so any
                ' new rate ends the wait.
                Assert.Matches("^[0-9.]+ kbps$", s.WaitForChange("prop lblKbps Text", s.Cmd("prop lblKbps Text")))
                s.Cmd("click lblBWidthNotif")
                ' Bandwidth shows a waiting text first, then a rate in kbps.
                Assert.Matches("^[0-9.]+ kbps$", s.WaitForChange("prop lblBlank Text", "...getting Bandwidth usage..."))
            End Using
        Finally
            ' Stopping the listener makes the blocked AcceptTcpClient throw, which ServePage's
            ' empty Catch takes, ending its thread.
            oWeb.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Answers every connection with a 512000-byte body of zeros once the request headers are in;
    ''' Content-Length and Connection: close tell the client where the body ends.
    ''' </summary>
    Private Shared Sub ServePage(ByVal oWeb As TcpListener)
        Try
            Do
                Using oClient As TcpClient = oWeb.AcceptTcpClient()
                    Dim oStream As NetworkStream = oClient.GetStream
                    Dim sRequest As String = ""
                    Dim btBuf(4095) As Byte
                    ' Reads until the blank line that ends the HTTP headers; the request content
                    ' itself is not used.
                    Do Until sRequest.Contains(vbCrLf & vbCrLf)
                        sRequest &= Text.Encoding.ASCII.GetString(btBuf, 0, oStream.Read(btBuf, 0, btBuf.Length))
                    Loop
                    Dim btBody(511999) As Byte
                    Dim btHead() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & btBody.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                    oStream.Write(btHead, 0, btHead.Length)
                    oStream.Write(btBody, 0, btBody.Length)
                End Using
            Loop
        Catch
        End Try
    End Sub
End Class
