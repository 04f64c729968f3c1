' Stand-in for the Windows host programs that TerminalMgrClient starts: regedit.exe (built under
' this name and put on PATH) and the trading product itself (the same program, zipped by the
' server replacement as TradeTerminal.exe). It does no work of theirs: it only records that it
' was started, and with what, in <its own name>.log beside itself.
Module mdlHostStandIn
    Sub Main(ByVal args() As String)
        Dim sExe As String = Reflection.Assembly.GetEntryAssembly().Location
        IO.File.AppendAllText(sExe & ".log", Now.ToString("dd-MMM-yy HH:mm:ss") & " " & IO.Path.GetFileName(sExe) & " " & String.Join(" ", args) & vbLf)
    End Sub
End Module
