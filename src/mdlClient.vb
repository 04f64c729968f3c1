Option Explicit On
Imports ClientServer
Imports Structures
Imports ClassLibrary
Imports System.Threading

''' <summary>
''' Keeps one client connection to the server, retries it after drops, and turns the server's
''' replies into actions on the main window. Connect2Server reads the address and port from a config
''' file beside the executable and connects. The connect, disconnect and not-available events drive
''' a reconnect loop through a one-shot timer, guided by m_bReconnecting and m_iAttemptNo. Each
''' incoming packet goes through ProcessData to a handler chosen by its message code. Sync packets
''' arrive as chunks that are gathered per file name and written under Downloads once the final
''' chunk is flagged.
''' </summary>
Module mdlClient

    Public WithEvents g_oClient As New clsClient
    Dim m_Timer As Timer
    Dim m_bReconnecting As Boolean
    Dim m_iAttemptNo As Integer

#Region " Client Socket Event Section "
    ''' <summary>
    ''' Raised when a connect attempt fails. Assigning a new instance to the WithEvents variable
    ''' moves the Handles wiring onto it, so the next Connect2Server uses a fresh socket object.
    ''' TryReconnect then schedules a retry only if a reconnect cycle is already running.
    ''' </summary>
    Private Sub g_oClient_ServerSocketNotAvailable() Handles g_oClient.ServerSocketNotAvailable
        Try
            g_oClient = New clsClient
            OnServerDisconnect()
            Dim sMsg As String = "Server not available. Could not establish connection"
            g_ofrmMainWnd.PopupMsg(sMsg)
            g_ofrmMainWnd.EnableLoginBtn()
            TryReconnect()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub 'g_oClient_ServerSocketNotAvailable

    ''' <summary>
    ''' Schedules one retry per failure. The timer is one-shot (period Infinite), and OnAutoRecTimer
    ''' raises m_iAttemptNo before each attempt. Trace: the drop sets attempt 1, and its failure
    ''' creates the timer with 6 s. Attempts 2 to 9 each wait 6 s after failing. After attempts 10,
    ''' 20 and so on fail, the wait is 60 s.
    ''' </summary>
    Private Sub TryReconnect()
        Try
            If m_bReconnecting Then
                If m_Timer Is Nothing Then
                    m_Timer = New Timer(AddressOf OnAutoRecTimer, Nothing, 6000, Timeout.Infinite)
                ElseIf (m_iAttemptNo Mod 10) = 0 Then
                    m_Timer.Change(60000, Timeout.Infinite)
                Else
                    m_Timer.Change(6000, Timeout.Infinite)
                End If
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A successful connect ends any reconnect cycle. AutoReconnect is set back to True, so a later
    ''' drop starts a new cycle.
    ''' </summary>
    Private Sub g_oClient_SocketConnected() Handles g_oClient.SocketConnected
        Try
            g_oClient.SingleThread = False

            OnServerConnect()
            If m_bReconnecting Then
                m_bReconnecting = False
                m_iAttemptNo = 0
                gblvar.AutoReconnect = True
                ' A due time of -1 (Infinite) stops the one-shot timer before it is dropped, so no
                ' queued retry fires after the connection is up.
                m_Timer.Change(-1, Timeout.Infinite)
                m_Timer = Nothing
            End If

        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub 'g_oClient_SocketConnected

    ''' <summary>
    ''' Starts at most one reconnect cycle per drop. Clearing AutoReconnect first means another
    ''' disconnect during the cycle does not start a second one. The first attempt runs at once,
    ''' with no timer.
    ''' </summary>
    Private Sub g_oClient_SocketDisconnected() Handles g_oClient.SocketDisconnected
        Try
            g_oClient = New clsClient
            OnServerDisconnect()
            If gblvar.AutoReconnect Then
                gblvar.AutoReconnect = False

                m_bReconnecting = True
                m_iAttemptNo = 1
                gblvar.ReConnecting = True
                Connect2Server()
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub 'g_oClient_SocketDisconnected

    ''' <summary>
    ''' Runs on a thread-pool thread when the timer is due. It counts the attempt and connects; a
    ''' failure comes back through ServerSocketNotAvailable, which reschedules.
    ''' </summary>
    Private Sub OnAutoRecTimer(ByVal state As Object)
        Try

            m_iAttemptNo += 1
            gblvar.ReConnecting = True
            Connect2Server()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The raw UInt16 code is cast to MessageCodes without a range check. ProcessData ignores any
    ''' code it does not list.
    ''' </summary>
    Private Sub g_oClient_ProcessDataPacket(ByVal Bytes2Process() As Byte, ByVal MsgCd As UInt16) Handles g_oClient.ProcessDataPacket
        Try
            ProcessData(Bytes2Process, CType(MsgCd, MessageCodes))
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub 'g_oClient_ProcessDataPacket

    ''' <summary>
    ''' Shows the final state on the progress form, but only if it still exists and is not disposed.
    ''' The user then sees the notice before the application exits.
    ''' </summary>
    Private Sub g_oClient_RestartApp() Handles g_oClient.RestartApp
        Try
            If Not (g_ofrmProg Is Nothing OrElse g_ofrmProg.IsDisposed) Then g_ofrmProg.ShowFinalUpdate()
            MsgBox("New version downloaded. Application will shut down now" & vbCrLf & _
                   "Please restart Application after that")
            Application.Exit()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub g_oClient_ShowProgress(ByVal sFileName As String, ByVal iMax As Integer, ByVal iVal As Integer) Handles g_oClient.ShowProgress
        Try
            g_ofrmProg.ShowProg(sFileName, iMax, iVal)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the connected flag before the login request goes out. The login reply is handled by
    ''' ProcessLoginResp.
    ''' </summary>
    Public Sub OnServerConnect()
        Try
            gblvar.ServerConnected = True
            g_ofrmMainWnd.SendLoginReq()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub 'OnServerConnect

    ''' <summary>
    ''' The window is told about the disconnect only while the app is not closing and the form still
    ''' exists.
    ''' </summary>
    Public Sub OnServerDisconnect()
        Try
            gblvar.ServerConnected = False
            If Not gblvar.AppClosing Then
                If Not (g_ofrmMainWnd Is Nothing OrElse g_ofrmMainWnd.IsDisposed) Then g_ofrmMainWnd.OnServerConnect(False)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub 'OnServerDisconnect

    ''' <summary>
    ''' Connects only when not already connected, so timer retries and direct calls never open a
    ''' second connection. No Return is reached, so the result is the Boolean default False.
    ''' </summary>
    Public Function Connect2Server() As Boolean
        Try
            If Not g_oClient.IsConnected Then
                Dim sSrvIP As String
                Dim iPort As Integer
                Dim oFSVals As New clsPersistValues(Application.StartupPath & "\TerminalMgr.cfg")
                sSrvIP = oFSVals.ReadValue("ServerIP")
                iPort = Conv2Int(oFSVals.ReadValue("Port"))
                g_oClient.Connect(sSrvIP, iPort, True, True, True, True)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function 'Connect2Server
#End Region

#Region "Send/Recv Section"
    ''' <summary>
    ''' Frames a message as header plus payload. MsgLen covers both; for example, a 100-byte payload
    ''' with an H-byte header gives 100+H. Any total above 65535 fails the UInt16 conversion and
    ''' lands in the Catch, which returns False, as it does when not connected.
    ''' </summary>
    Public Function SendMsg2Server(ByVal DataPayLoad() As Byte, ByVal MsgCd As MessageCodes) As Boolean
        Try
            Dim oMsgHead As New MSG_HEADER
            oMsgHead.MsgCd = CType(MsgCd, UInt16)
            oMsgHead.MsgLen = CType(DataPayLoad.Length + System.Runtime.InteropServices.Marshal.SizeOf(oMsgHead), UInt16)
            Dim btSendBuf() As Byte = ClientServer.mdlCommon.AddUp(ClientServer.mdlCommon.Struct2Bytes(oMsgHead), DataPayLoad)
            If Not g_oClient.IsConnected Then Return False
            Return g_oClient.SendFromQueue(btSendBuf)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function

    Private Sub ProcessData(ByVal BytesRecd() As Byte, ByVal MsgCd As MessageCodes)
        Try
            Select Case MsgCd
                Case MessageCodes.MsgLoginResp
                    ProcessLoginResp(BytesRecd)
                Case MessageCodes.MsgFileSyncResp
                    ProcessFileSync(BytesRecd)
                Case MessageCodes.MsgSentAllFiles
                    ProcessSentAllFiles()
                Case MessageCodes.MsgNoFiles
                    ProcessNoFiles(BytesRecd)
                Case MessageCodes.MsgSendRegistryResp
                    ProcessSBSRegistry(BytesRecd)
                Case MessageCodes.MsgProfileInfoResp
                    ProcessProfile(BytesRecd)
            End Select
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

#Region "MESSAGE CODING/ PROCESSING REGION"

    ''' <summary>
    ''' The login button is re-enabled first, so it comes back even when the reply is refused below.
    ''' </summary>
    Private Sub ProcessLoginResp(ByVal BytesRecd() As Byte)
        Try
            g_ofrmMainWnd.EnableLoginBtn()
            Dim LoginResponse As New Structures.mdlCustom.LoginResponse
            LoginResponse = CType(Bytes2Struct(BytesRecd, LoginResponse.GetType), LoginResponse)
            g_AppLog.Add(Now.ToString("HH:mm:ss.fff") & "| Recd LoginResp: " & LoginResponse.ToString)
            If Not LoginResponse.ClientName = String.Empty Then g_ofrmMainWnd.UpdClName(LoginResponse.ClientName)
            ' A product value of -1 marks an unregistered account and offers registration. NA
            ' marks a database failure. Either way the file sync is not requested.
            If LoginResponse.Product = CType(-1, Structures.mdlCustom.eProduct) Then
                Dim RetVal As MsgBoxResult = MsgBox("Your account is not registered " & _
                            "for Online/ Mobile Trading" & vbCrLf & "Do you want to Register now?", _
                            g_mbsYesNoQues, "Message")
                If RetVal = MsgBoxResult.Yes Then g_ofrmMainWnd.ShowRegPage()
                Exit Sub
            ElseIf LoginResponse.Product = Structures.mdlCustom.eProduct.NA Then
                MsgBox("Database error during login process. Please try again or contact administrator")
                Exit Sub
            End If
            ' EXEPath keeps the folder exactly as sent, while EXEName gets the full path, with a
            ' backslash added only when missing. Example: "C:\Prog" and "App.exe" give
            ' "C:\Prog\App.exe".
            Dim DestnPath As String = LoginResponse.DestnPath
            gblvar.EXEPath = DestnPath
            If Not DestnPath.EndsWith("\") Then DestnPath = DestnPath & "\"
            DestnPath = DestnPath & LoginResponse.ExeName
            gblvar.EXEName = DestnPath
            gblvar.Product = LoginResponse.Product
            Dim sVersion As String = String.Empty
            ' The displayed version is the local exe's last write time, with am/pm lowercased; it
            ' stays empty when the file is not there yet.
            If IO.File.Exists(DestnPath) Then sVersion = IO.File.GetLastWriteTime(DestnPath).ToString("dd MMM yyyy (hh:mm ") & IO.File.GetLastWriteTime(DestnPath).ToString("tt)").ToLower
            g_ofrmMainWnd.UpdEXETime(sVersion)
            g_ofrmMainWnd.ShowPanelProgress()
            mdlCommon.SendFileSyncReq(LoginResponse)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Chunks of one file are gathered in m_htFiles under its file name. The first chunk also
    ''' creates the clsFileCont, hooks its progress event and creates a progress bar.
    ''' </summary>
    Private Sub ProcessFileSync(ByVal BytesRecd() As Byte)
        Try
            Dim objReceived As New FileContent
            objReceived = Bytes2Struct(BytesRecd, objReceived.GetType)
            If objReceived.FileName = "" Then Exit Sub
            ' Drops any packet whose name resolves outside Downloads\<Product>, so a name such as
            ' "..\x.exe" is never written.
            If Not IsInsideDir(Application.StartupPath & "\Downloads\" & objReceived.Product.ToString, objReceived.FileName) Then Exit Sub
            If m_htFiles.Contains(objReceived.FileName) Then
                SyncLock m_htFiles
                    Dim oFileCont As clsFileCont = CType(m_htFiles(objReceived.FileName), clsFileCont)
                    oFileCont.Add(objReceived)
                    m_htFiles(objReceived.FileName) = oFileCont
                End SyncLock
            Else
                SyncLock m_htFiles
                    Dim oFileCont As New clsFileCont(objReceived.FileName)
                    oFileCont.Add(objReceived)
                    AddHandler oFileCont.ShowProgress, AddressOf ShowProgress
                    m_htFiles.Add(objReceived.FileName, oFileCont)
                End SyncLock
                g_AppLog.Add(Now.ToString("HH:mm:ss.fff") & "| Creating ProgBar for " & objReceived.FileName)
                ' The bar maximum is FileSize \ 7999 + 1 in Long arithmetic; for example, 16000
                ' bytes gives 2 + 1 = 3.
                g_ofrmMainWnd.CreateProgBar(objReceived.FileName, CInt(CLng(objReceived.FileSize) \ 7999 + 1))
            End If
            ' On the flagged final chunk the entry leaves the table, its upper-cased name is
            ' recorded in alDwnldedFiles, and the gathered content is written to the product
            ' folder.
            If objReceived.DownloadComplete Then
                Dim oFileCont As clsFileCont = CType(m_htFiles(objReceived.FileName), clsFileCont)
                m_htFiles.Remove(objReceived.FileName)
                If gblvar.alDwnldedFiles Is Nothing Then gblvar.alDwnldedFiles = New ArrayList
                gblvar.alDwnldedFiles.Add(objReceived.FileName.ToUpper)
                Dim sDestDir As String = Application.StartupPath & "\Downloads\" & objReceived.Product.ToString
                If Not IO.Directory.Exists(sDestDir) Then IO.Directory.CreateDirectory(sDestDir)
                oFileCont.WriteFile(sDestDir)
                g_ofrmMainWnd.KillProgBar(objReceived.FileName, objReceived.Product)
                g_AppLog.Add(Now.ToString("HH:mm:ss.fff") & "| Killed ProgBar for " & objReceived.FileName)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Relays a clsFileCont progress event to the bar created under the same key.
    ''' </summary>
    Private Sub ShowProgress(ByVal sKey As String, ByVal iValue As Integer)
        Try
            g_ofrmMainWnd.UpdProgBar(sKey, iValue)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub ProcessSentAllFiles()
        Try
            g_AppLog.Add(Now.ToString("HH:mm:ss.fff") & "| Recd SentAllFiles message")
            g_ofrmMainWnd.SentAllFiles = True
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' With nothing to download, both status labels are filled with zero durations and the program
    ''' starts straight away.
    ''' </summary>
    Private Sub ProcessNoFiles(ByVal BytesRecd() As Byte)
        Try
            g_ofrmMainWnd.UpdStatus("lblChkFilesStatus", "done in 0mins 0secs")
            g_ofrmMainWnd.UpdStatus("lblConfFilesStatus", "done in 0mins 0secs")
            RunEXE()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' True only when sFileName resolves strictly below sBaseDir, compared case-insensitively. The
    ''' trailing separator keeps "Downloads\ABC2" from matching a base of "Downloads\ABC". The
    ''' length test rejects a name that resolves to the folder itself, such as "" or ".". A rooted
    ''' name replaces the base in Combine and so fails unless it points inside.
    ''' </summary>
    Private Function IsInsideDir(ByVal sBaseDir As String, ByVal sFileName As String) As Boolean
        Dim sBase As String = IO.Path.GetFullPath(sBaseDir).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        Dim sFull As String = IO.Path.GetFullPath(IO.Path.Combine(sBase, sFileName))
        Return sFull.StartsWith(sBase, StringComparison.OrdinalIgnoreCase) AndAlso sFull.Length > sBase.Length
    End Function

    Private Sub ProcessSBSRegistry(ByVal BytesRecd() As Byte)
        Try
            Dim objReceived As New FileContent
            objReceived = Bytes2Struct(BytesRecd, objReceived.GetType)
            If objReceived.FileName = "" Then Exit Sub
            If Not IsInsideDir(Application.StartupPath & "\Downloads\OtherFiles", objReceived.FileName) Then Exit Sub
            ' This Static keeps its chunks between calls and belongs to this procedure alone. It
            ' collects one file at a time, named by its first chunk, until the final chunk resets
            ' it.
            Static oFileCont As clsFileCont
            If oFileCont Is Nothing Then oFileCont = New clsFileCont(objReceived.FileName)
            oFileCont.Add(objReceived)
            If objReceived.DownloadComplete Then
                Dim sDestDir As String = Application.StartupPath & "\Downloads\OtherFiles"
                If Not IO.Directory.Exists(sDestDir) Then IO.Directory.CreateDirectory(sDestDir)
                oFileCont.WriteFile(sDestDir)
                oFileCont = Nothing
                ' regedit /s imports the written .reg file silently. The wait is capped at 60 s
                ' before the window is updated.
                Dim myProcess = Process.Start("regedit.exe", "/s """ & sDestDir & "\" & objReceived.FileName & """")
                myProcess.WaitForExit(60000)
                ' The window message strips the name from its last dot onward. A name with no dot
                ' makes Substring throw, which the Catch logs.
                g_ofrmMainWnd.UpdSBS("Registry Updated for " & objReceived.FileName.Substring(0, objReceived.FileName.LastIndexOf(".")))
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub ProcessProfile(ByVal BytesRecd() As Byte)
        Try
            Dim objReceived As New FileContent
            objReceived = Bytes2Struct(BytesRecd, objReceived.GetType)
            If objReceived.FileName = "" Then Exit Sub
            If Not IsInsideDir(Application.StartupPath & "\Downloads\OtherFiles", objReceived.FileName) Then Exit Sub
            ' Same single-file gathering as ProcessSBSRegistry, but with its own Static. Profile
            ' and registry downloads therefore do not share chunks.
            Static oFileCont As clsFileCont
            If oFileCont Is Nothing Then oFileCont = New clsFileCont(objReceived.FileName)
            oFileCont.Add(objReceived)
            If objReceived.DownloadComplete Then
                Dim sDestDir As String = Application.StartupPath & "\Downloads\OtherFiles"
                If Not IO.Directory.Exists(sDestDir) Then IO.Directory.CreateDirectory(sDestDir)
                oFileCont.WriteFile(sDestDir)
                oFileCont = Nothing
                Dim sFile As String = sDestDir & "\" & objReceived.FileName
                ' The finished archive is extracted into the folder held in gblvar("Profiles").
                UnzipFile(sFile, gblvar("Profiles"))
                g_ofrmMainWnd.UpdProfile("Profiles updated successfully")
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
#End Region
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Keyed by the server's file name, holding one clsFileCont per download in progress. Additions
    ''' and updates happen under SyncLock on the table itself.
    ''' </summary>
    Private m_htFiles As New Hashtable
#End Region

End Module
