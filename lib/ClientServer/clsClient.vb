Imports System.Net.Sockets
Imports System.Threading
Imports Structures.mdlCustom
Imports ClassLibrary.mdlCommon

''' <summary>
''' The client side of a TerminalMgr connection. Connect returns at once; the outcome comes as
''' SocketConnected or ServerSocketNotAvailable. One background thread then reads the messages
''' and raises ProcessDataPacket for each, in the order they arrive, and SocketDisconnected when
''' the link drops. With the update check on, the program's own files are first compared with
''' the server's: newer ones are written beside the program and RestartApp is raised.
''' </summary>
Public Class clsClient
    Public Event ServerSocketNotAvailable()
    Public Event SocketConnected()
    Public Event SocketDisconnected()
    ''' <summary>
    ''' Raised on the receive thread, not the caller's, with the payload stripped of its header and
    ''' the code taken from that header.
    ''' </summary>
    Public Event ProcessDataPacket(ByVal Bytes2Process() As Byte, ByVal MsgCd As UInt16)
    Public Event RestartApp()
    ''' <summary>
    ''' Gives the file name, the number of 8000-byte chunks the whole file needs, and the number of
    ''' the chunk just received, counting from 1.
    ''' </summary>
    Public Event ShowProgress(ByVal sFileName As String, ByVal iMax As Integer, ByVal iVal As Integer)

    Private m_oSocket As TcpClient
    Private m_oStream As NetworkStream
    ''' <summary>
    ''' Set only after a successful connect and cleared when the receive loop ends; SendFromQueue
    ''' and SendLoop both check it.
    ''' </summary>
    Private m_bConnected As Boolean
    ''' <summary>
    ''' True: SendFromQueue writes on the caller's thread. False: a sender thread writes the queue.
    ''' </summary>
    Private m_bSingleThread As Boolean = True
    ''' <summary>
    ''' Holds whole messages, header included, for the sender thread, and is also the lock that
    ''' SendFromQueue and SendLoop share.
    ''' </summary>
    Private m_qSend As New Queue
    Private m_oSendThread As Thread
    ''' <summary>
    ''' Counts the files WriteUpdate has written; MsgUpdateDone raises RestartApp only when it is
    ''' above zero.
    ''' </summary>
    Private m_iUpdatedFiles As Integer
    ''' <summary>
    ''' Collects the chunks of the file being downloaded; a chunk with SeqNo 0 starts a new buffer.
    ''' </summary>
    Private m_msUpdate As IO.MemoryStream

    Public Property SingleThread() As Boolean
        Get
            Return m_bSingleThread
        End Get
        Set(ByVal value As Boolean)
            m_bSingleThread = value
        End Set
    End Property

    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return m_bConnected
        End Get
    End Property

    Public Sub Connect(ByVal sIP As String, ByVal iPort As Integer, ByVal bCheckUpdate As Boolean, ByVal bKeepAlive As Boolean, ByVal bNoDelay As Boolean, ByVal bBackground As Boolean)
        Try
            ' The connect and the whole receive loop run on this thread, so Connect returns before
            ' the connection exists.
            Dim oThread As New Thread(Sub() ConnectAndReceive(sIP, iPort, bCheckUpdate, bKeepAlive, bNoDelay))
            ' bBackground decides whether this thread keeps the process alive once the other
            ' foreground threads end.
            oThread.IsBackground = bBackground
            oThread.Start()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub ConnectAndReceive(ByVal sIP As String, ByVal iPort As Integer, ByVal bCheckUpdate As Boolean, ByVal bKeepAlive As Boolean, ByVal bNoDelay As Boolean)
        Try
            m_oSocket = New TcpClient
            m_oSocket.NoDelay = bNoDelay
            m_oSocket.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.KeepAlive, bKeepAlive)
            ' Blocks this thread; any failure up to here is logged and raises
            ' ServerSocketNotAvailable, never SocketDisconnected.
            m_oSocket.Connect(sIP, iPort)
            m_oStream = m_oSocket.GetStream
            m_bConnected = True
        Catch ex As Exception
            ErrorLog(ex)
            RaiseEvent ServerSocketNotAvailable()
            Exit Sub
        End Try
        Try
            ' With the update check on, SocketConnected waits until the server answers
            ' MsgUpdateDone and no file was updated.
            If bCheckUpdate Then SendUpdateReq() Else RaiseEvent SocketConnected()
            Do
                Dim iMsgCd As UInt16
                ' ReadMsg fills iMsgCd and returns Nothing when the server closes the stream,
                ' which ends the loop.
                Dim btPayload() As Byte = ReadMsg(m_oStream, iMsgCd)
                If btPayload Is Nothing Then Exit Do
                Select Case CType(iMsgCd, MessageCodes)
                    Case MessageCodes.MsgUpdateFile
                        WriteUpdate(btPayload)
                    Case MessageCodes.MsgUpdateDone
                        ' At least one written file raises RestartApp in place of SocketConnected.
                        If m_iUpdatedFiles > 0 Then RaiseEvent RestartApp() Else RaiseEvent SocketConnected()
                    Case Else
                        RaiseEvent ProcessDataPacket(btPayload, iMsgCd)
                End Select
            Loop
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        ' Reached after a closed stream or after an exception in the loop; SocketDisconnected is
        ' raised on both paths.
        m_bConnected = False
        m_oSocket.Close()
        RaiseEvent SocketDisconnected()
    End Sub

    Public Function SendFromQueue(ByVal btData() As Byte) As Boolean
        Try
            ' Returns False without queuing when not connected, so nothing is kept for a later
            ' connection.
            If Not m_bConnected Then Return False
            SyncLock m_qSend
                ' In single-thread mode the write happens under the queue lock, so messages from
                ' concurrent callers are not interleaved.
                If m_bSingleThread Then
                    m_oStream.Write(btData, 0, btData.Length)
                Else
                    m_qSend.Enqueue(btData)
                    ' Pulse wakes SendLoop if it waits on an empty queue; the sender thread itself
                    ' is started on the first queued message.
                    Monitor.Pulse(m_qSend)
                    If m_oSendThread Is Nothing Then
                        m_oSendThread = New Thread(AddressOf SendLoop)
                        m_oSendThread.IsBackground = True
                        m_oSendThread.Start()
                    End If
                End If
            End SyncLock
            Return True
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        Return False
    End Function

    Private Sub SendLoop()
        Try
            Do While m_bConnected
                SyncLock m_qSend
                    Do While m_qSend.Count = 0
                        ' Wait releases the lock while idle so SendFromQueue can enqueue, and
                        ' takes it back before the count is checked again.
                        Monitor.Wait(m_qSend)
                    Loop
                    Dim btData() As Byte = CType(m_qSend.Dequeue, Byte())
                    m_oStream.Write(btData, 0, btData.Length)
                End SyncLock
            Loop
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ' ===================================================================
    ' NAME: SendUpdateReq
    ' Purpose: Tells the server the program's own files and their times
    ' ===================================================================
    Private Sub SendUpdateReq()
        Try
            Dim oReq As New FileSyncRequest
            ' The program folder is listed as name|ticks lines; Product keeps its default of 0,
            ' which is NA.
            oReq.FileList = FileList(AppDomain.CurrentDomain.BaseDirectory)
            SendFromQueue(AddHeader(MessageCodes.UpdateReq, Struct2Bytes(oReq)))
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ' ===================================================================
    ' NAME: WriteUpdate
    ' Purpose: Gathers a newer program file's chunks and writes it beside the program;
    '          the file it replaces is kept as name.old
    ' ===================================================================
    Private Sub WriteUpdate(ByVal btPayload() As Byte)
        Try
            Dim oChunk As FileContent = CType(Bytes2Struct(btPayload, GetType(FileContent)), FileContent)
            If oChunk.SeqNo = 0 Then m_msUpdate = New IO.MemoryStream
            m_msUpdate.Write(oChunk.FileContent, 0, oChunk.NoOfBytes)
            ' The maximum is the chunk count rounded up: a FileSize of 16001 gives (16001 + 7999)
            ' \ 8000 = 3, and SeqNo 2 shows as 3.
            RaiseEvent ShowProgress(oChunk.FileName, CInt((oChunk.FileSize + 7999UI) \ 8000UI), oChunk.SeqNo + 1)
            If oChunk.DownloadComplete Then
                ' GetFileName drops any folder in the sent name, so the file always lands in the
                ' program folder.
                Dim sFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, IO.Path.GetFileName(oChunk.FileName))
                If IO.File.Exists(sFile) Then
                    ' File.Delete does nothing for a missing .old, so only an earlier backup is
                    ' removed before the current file is moved aside.
                    IO.File.Delete(sFile & ".old")
                    IO.File.Move(sFile, sFile & ".old")
                End If
                IO.File.WriteAllBytes(sFile, m_msUpdate.ToArray)
                m_iUpdatedFiles += 1
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
End Class
