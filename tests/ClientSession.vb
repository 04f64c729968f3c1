Imports System.Net.Sockets

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One client run as a user runs it: a fresh copy of the program's folder, the server replacement
''' on a free port with a fresh copy of its sample data, and the client started in its own
''' process by the harness, which answers commands about the main window.
''' </summary>
Public Class ClientSession
    Implements IDisposable

    Public Shared ReadOnly Repo As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Public ReadOnly Root As String = IO.Path.Combine(IO.Path.GetTempPath(), "tmc-" & Guid.NewGuid.ToString("N"))
    Public ReadOnly Folder As String = IO.Path.Combine(Root, "client")
    Public ReadOnly Data As String = IO.Path.Combine(Root, "data")
    Public ReadOnly Port As Integer
    Private m_oServer As TcpListener
    Private m_oProc As Process

    Public Sub New(Optional ByVal sCfgLines As String = "")
        Dim sBin As String = AppDomain.CurrentDomain.BaseDirectory
        CopyDir(sBin, Folder, False)
        CopyDir(IO.Path.Combine(sBin, "images"), IO.Path.Combine(Folder, "images"), False)
        CopyDir(IO.Path.Combine(Repo, "stubs", "TerminalMgrServer", "bin", Config(), "net48", "data"), Data, True)
        IO.File.Copy(IO.Path.Combine(Repo, "stubs", "HostStandIn", "bin", Config(), "net48", "regedit.exe"), IO.Path.Combine(Folder, "regedit.exe"))
        Dim oProbe As New TcpListener(Net.IPAddress.Loopback, 0)
        oProbe.Start()
        Port = CType(oProbe.LocalEndpoint, Net.IPEndPoint).Port
        oProbe.Stop()
        IO.File.AppendAllText(CfgPath, vbCrLf & "Port=" & Port & vbCrLf & sCfgLines)
        Dim sClients As String = IO.Path.Combine(Data, "clients.txt")
        IO.File.WriteAllText(sClients, IO.File.ReadAllText(sClients).Replace("/tmp/TradeTerminal/Online", IO.Path.Combine(Folder, "Trading", "Online")))
        StartServer()
    End Sub

    Public ReadOnly Property CfgPath() As String
        Get
            Return IO.Path.Combine(Folder, "TerminalMgr.cfg")
        End Get
    End Property

    Private Shared Function Config() As String
        Return New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory).Parent.Name
    End Function

    Private Shared Sub CopyDir(ByVal sFrom As String, ByVal sTo As String, ByVal bDeep As Boolean)
        IO.Directory.CreateDirectory(sTo)
        For Each sFile As String In IO.Directory.GetFiles(sFrom)
            IO.File.Copy(sFile, IO.Path.Combine(sTo, IO.Path.GetFileName(sFile)), True)
        Next
        If bDeep Then
            For Each sDir As String In IO.Directory.GetDirectories(sFrom)
                CopyDir(sDir, IO.Path.Combine(sTo, IO.Path.GetFileName(sDir)), True)
            Next
        End If
    End Sub

    Public Sub StartServer()
        m_oServer = TerminalMgrServer.mdlServer.Start(Port, Data)
    End Sub

    Public Sub StopServer()
        m_oServer.Stop()
    End Sub

    ''' <summary>
    ''' Starts the client and waits for the splash to give way to the main window.
    ''' </summary>
    Public Sub Launch()
        Dim oInfo As New ProcessStartInfo("mono", "TerminalMgrHarness.exe")
        oInfo.WorkingDirectory = Folder
        oInfo.UseShellExecute = False
        oInfo.RedirectStandardInput = True
        oInfo.RedirectStandardOutput = True
        oInfo.EnvironmentVariables("MONO_IOMAP") = "all"
        oInfo.EnvironmentVariables("MONO_REGISTRY_PATH") = IO.Path.Combine(Repo, "stubs", "Registry")
        m_oProc = Process.Start(oInfo)
        Assert.True(WaitFor("prop picSplash Visible", "False", 20), "the splash did not give way to the main window")
    End Sub

    Public Function Cmd(ByVal sCommand As String) As String
        m_oProc.StandardInput.WriteLine(sCommand)
        Return m_oProc.StandardOutput.ReadLine()
    End Function

    ''' <summary>
    ''' Asks again every 200 ms until fnDone is true or the seconds have passed; fnDone's last answer.
    ''' </summary>
    Public Shared Function WaitUntil(ByVal fnDone As Func(Of Boolean), Optional ByVal iSeconds As Integer = 15) As Boolean
        Dim stEnd As DateTime = Now.AddSeconds(iSeconds)
        Do Until fnDone()
            If Now > stEnd Then Return False
            Threading.Thread.Sleep(200)
        Loop
        Return True
    End Function

    Public Function WaitFor(ByVal sCommand As String, ByVal sExpected As String, Optional ByVal iSeconds As Integer = 15) As Boolean
        Return WaitUntil(Function() Cmd(sCommand) = sExpected, iSeconds)
    End Function

    ''' <summary>
    ''' Waits for the answer to sCommand to differ from sFrom and returns it.
    ''' </summary>
    Public Function WaitForChange(ByVal sCommand As String, ByVal sFrom As String) As String
        Dim sValue As String = sFrom
        WaitUntil(Function()
                      sValue = Cmd(sCommand)
                      Return sValue <> sFrom
                  End Function)
        Return sValue
    End Function

    ''' <summary>
    ''' Waits for a message box, answers it and returns its text.
    ''' </summary>
    Public Function Answer(ByVal sButton As String) As String
        Return WaitForChange("msgbox " & sButton, "none")
    End Function

    ''' <summary>
    ''' How often sPattern stands in a file of the client's folder; 0 while the file is missing.
    ''' </summary>
    Public Function Count(ByVal sFile As String, ByVal sPattern As String) As Integer
        Dim sPath As String = IO.Path.Combine(Folder, sFile)
        If Not IO.File.Exists(sPath) Then Return 0
        Return Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(sPath), sPattern).Count
    End Function

    Public Sub Login(ByVal sCode As String)
        Cmd("set txtClientCode Text " & sCode)
        Cmd("click btnLogin")
    End Sub

    Public ReadOnly Property Exited() As Boolean
        Get
            Return m_oProc.WaitForExit(15000)
        End Get
    End Property

    Public Function ReadCfg() As String
        Return IO.File.ReadAllText(CfgPath)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not m_oProc.HasExited Then m_oProc.Kill()
        Catch
        End Try
        Try
            m_oServer.Stop()
            IO.Directory.Delete(Root, True)
        Catch
        End Try
    End Sub
End Class
