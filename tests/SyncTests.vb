Imports Structures.mdlCustom

''' <summary>
''' J4 support-file sync, unzip and launch, and the chunk rules of clsFileCont it rests on.
''' </summary>
Public Class SyncTests

    ''' <summary>
    ''' Log under the client folder in which each launch of the product leaves its name; counting it
    ''' tells how many launches happened.
    ''' </summary>
    Private Const LAUNCH_LOG As String = "Trading/Online/TradeTerminal.exe.log"

    ''' <summary>
    ''' iLaunches is the running total for the session, not for this run; the Equal after the wait
    ''' makes an extra launch fail the test.
    ''' </summary>
    Private Shared Sub LoginAndWaitForLaunch(ByVal s As ClientSession, ByVal iLaunches As Integer)
        s.Launch()
        s.Login("C1001")
        Assert.True(s.WaitFor("prop lblLaunchStatus Text", "Launched"))
        ClientSession.WaitUntil(Function() s.Count(LAUNCH_LOG, "TradeTerminal.exe") >= iLaunches)
        Assert.Equal(iLaunches, s.Count(LAUNCH_LOG, "TradeTerminal.exe"))
    End Sub

    <Fact>
    Public Sub Sync_DownloadsUnzipsLaunches_ThenOnlyWhatChanged()
        Using s As New ClientSession()
            Dim sServerCsv As String = IO.Path.Combine(s.Data, "Products", "Online", "Symbols.csv")
            Dim sClientCsv As String = IO.Path.Combine(s.Folder, "Downloads", "Online", "Symbols.csv")
            LoginAndWaitForLaunch(s, 1)
            Assert.StartsWith("done in ", s.Cmd("prop lblChkFilesStatus Text"))
            Assert.StartsWith("done in ", s.Cmd("prop lblConfFilesStatus Text"))
            ' The server copy under Products/Online and the client copy under Downloads/Online
            ' must be byte for byte the same.
            Assert.Equal(IO.File.ReadAllBytes(sServerCsv), IO.File.ReadAllBytes(sClientCsv))
            Dim sAppLog As String = IO.File.ReadAllText(IO.Path.Combine(s.Folder, "AppLog.txt"))
            ' On the first run the zip gets a progress bar and the CSV's bar is created and
            ' removed, showing both were downloaded.
            Assert.Contains("Creating ProgBar for TradeTerminal.zip", sAppLog)
            Assert.Contains("Killed ProgBar for Symbols.csv", sAppLog)
            s.Cmd("call Close")
            Assert.True(s.Exited)

            ' Up to date: nothing comes down, the product is launched again.
            LoginAndWaitForLaunch(s, 2)
            ' The label must show a two-digit day, a three-letter month, a four-digit year and a
            ' two-digit time with lower-case am or pm in brackets.
            Assert.Matches("^Last Updated - \d\d \w{3} \d{4} \(\d\d:\d\d [ap]m\)$", s.Cmd("prop lblLastUpd Text"))
            ' With nothing to download both checks finish within a second, so the elapsed time
            ' reads 0mins 0secs.
            Assert.Equal("done in 0mins 0secs", s.Cmd("prop lblChkFilesStatus Text"))
            Assert.Equal("done in 0mins 0secs", s.Cmd("prop lblConfFilesStatus Text"))
            s.Cmd("call Close")
            Assert.True(s.Exited)

            ' A file changed on the server replaces the client's copy, a second and a third time.
            For iRound As Integer = 3 To 4
                ' Each round appends a new row so the server copy differs from the one the client
                ' already holds.
                IO.File.AppendAllText(sServerCsv, "NEW" & iRound & ",NSE,1,0.05" & vbCrLf)
                ' The write time is pushed iRound minutes ahead: 3 then 4, so each round's file is
                ' newer both than now and than the previous round's.
                IO.File.SetLastWriteTimeUtc(sServerCsv, DateTime.UtcNow.AddMinutes(iRound))
                ' Clearing AppLog.txt makes the Contains and DoesNotContain below see only this
                ' run.
                IO.File.WriteAllText(IO.Path.Combine(s.Folder, "AppLog.txt"), "")
                s.Launch()
                s.Login("C1001")
                Assert.True(s.WaitFor("prop lblLaunchStatus Text", "Launched"))
                sAppLog = IO.File.ReadAllText(IO.Path.Combine(s.Folder, "AppLog.txt"))
                Assert.Contains("Killed ProgBar for Symbols.csv", sAppLog)
                ' No mention of the zip means only the changed CSV came down.
                Assert.DoesNotContain("TradeTerminal.zip", sAppLog)
                Assert.Equal(IO.File.ReadAllBytes(sServerCsv), IO.File.ReadAllBytes(sClientCsv))
                ' Replacing the client copy must leave no _old backup behind.
                Assert.False(IO.File.Exists(sClientCsv & "_old"))
                s.Cmd("call Close")
                Assert.True(s.Exited)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Builds one chunk of at most 8000 bytes: SeqNo picks the slice, the buffer is always 8000
    ''' bytes with unused bytes left zero, and FileSize is the whole file; for 20000 bytes, seq 0
    ''' and 1 carry 8000 and seq 2 carries 4000.
    ''' </summary>
    Private Shared Function Chunk(ByVal sName As String, ByVal iSeq As Integer, ByVal btData() As Byte, ByVal bLast As Boolean) As FileContent
        Dim oChunk As New FileContent
        oChunk.FileName = sName
        oChunk.FileSize = CUInt(btData.Length)
        oChunk.SeqNo = iSeq
        ' Math.Min gives the short tail; for the 7-byte "round 1" at seq 0 it yields 7.
        oChunk.NoOfBytes = Math.Min(8000, btData.Length - iSeq * 8000)
        oChunk.FileContent = New Byte(7999) {}
        Array.Copy(btData, iSeq * 8000, oChunk.FileContent, 0, oChunk.NoOfBytes)
        oChunk.DownloadComplete = bLast
        Return oChunk
    End Function

    <Fact>
    Public Sub FileCont_JoinsChunksInSeqOrder_RefusesAnIncompleteFile_ReplacesRepeatedly()
        ' A fresh folder per run keeps files from earlier runs out of the checks; Finally deletes
        ' it.
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "tmc-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        Try
            Dim btData(19999) As Byte
            ' The fixed seed makes the 20000 bytes the same on every run.
            Call New Random(3).NextBytes(btData)
            ' Out of order: still joined by SeqNo.
            Dim oCont As New TerminalMgrClient.clsFileCont("a.bin")
            ' The last chunk arrives first, so a match proves the join goes by SeqNo, not by
            ' arrival order.
            oCont.Add(Chunk("a.bin", 2, btData, True))
            oCont.Add(Chunk("a.bin", 0, btData, False))
            oCont.Add(Chunk("a.bin", 1, btData, False))
            oCont.WriteFile(sDir)
            Assert.Equal(btData, IO.File.ReadAllBytes(IO.Path.Combine(sDir, "a.bin")))

            ' A missing SeqNo: nothing is written.
            oCont = New TerminalMgrClient.clsFileCont("b.bin")
            oCont.Add(Chunk("b.bin", 0, btData, False))
            ' Seq 1 never arrives, so WriteFile must write nothing rather than a file with a hole.
            oCont.Add(Chunk("b.bin", 2, btData, True))
            oCont.WriteFile(sDir)
            Assert.False(IO.File.Exists(IO.Path.Combine(sDir, "b.bin")))

            ' The last chunk missing: nothing is written.
            oCont = New TerminalMgrClient.clsFileCont("c.bin")
            oCont.Add(Chunk("c.bin", 0, btData, False))
            ' Seq 1 is flagged last, yet seq 0 and 1 carry only 16000 of the 20000 bytes FileSize
            ' names; no file may appear.
            oCont.Add(Chunk("c.bin", 1, btData, True))
            oCont.WriteFile(sDir)
            Assert.False(IO.File.Exists(IO.Path.Combine(sDir, "c.bin")))

            ' A chunk that comes twice is joined once.
            oCont = New TerminalMgrClient.clsFileCont("d.bin")
            ' Seq 1 arrives twice but must be joined once, so the result is exactly the 20000
            ' bytes again.
            For Each iSeq As Integer In {0, 1, 1, 2}
                oCont.Add(Chunk("d.bin", iSeq, btData, iSeq = 2))
            Next
            oCont.WriteFile(sDir)
            Assert.Equal(btData, IO.File.ReadAllBytes(IO.Path.Combine(sDir, "d.bin")))

            ' The same file written again and again replaces the last copy and leaves no _old.
            For iRound As Integer = 1 To 3
                ' Each round writes a far shorter file under an existing name, so an exact match
                ' also proves none of the older, longer content lingers past the new end.
                Dim btSmall() As Byte = Text.Encoding.ASCII.GetBytes("round " & iRound)
                oCont = New TerminalMgrClient.clsFileCont("a.bin")
                oCont.Add(Chunk("a.bin", 0, btSmall, True))
                oCont.WriteFile(sDir)
                Assert.Equal(btSmall, IO.File.ReadAllBytes(IO.Path.Combine(sDir, "a.bin")))
                Assert.False(IO.File.Exists(IO.Path.Combine(sDir, "a.bin_old")))
            Next
        Finally
            IO.Directory.Delete(sDir, True)
        End Try
    End Sub
End Class
