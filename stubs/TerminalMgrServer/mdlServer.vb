' Replacement for the TerminalMgr server (the real one can't be had). It listens on 127.0.0.1,
' speaks the client's protocol (MSG_HEADER framing, the structures of Structures.mdlCustom) and
' serves the plain files of its data folder:
'   clients.txt          Client code|Client name|Product|Destination folder|Product program
'   Products\<Product>\  the product's support files        Registry\SBSn.reg   feed-server registry files
'   Profiles.zip         the profile                          Update\             newer client program files
' Usage: TerminalMgrServer.exe [port] [data folder]
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports ClientServer.mdlCommon
Imports Structures.mdlCustom
Imports ClassLibrary.mdlCommon

Public Module mdlServer

    Sub Main(ByVal args() As String)
        Dim iPort As Integer = If(args.Length > 0, Conv2Int(args(0)), 7070)
        Dim sData As String = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        Dim oListener As TcpListener = Start(iPort, sData)
        Console.WriteLine("TerminalMgr server replacement on 127.0.0.1:" & iPort & ", data in " & sData)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Listens on 127.0.0.1 and serves each client on a background thread until Stop is called
    ''' on the listener; the clients' connections are closed with it.
    ''' </summary>
    Public Function Start(ByVal iPort As Integer, ByVal sData As String) As TcpListener
        Dim oListener As New TcpListener(IPAddress.Loopback, iPort)
        oListener.Start()
        Dim oAccept As New Thread(Sub() AcceptClients(oListener, sData))
        oAccept.IsBackground = True
        oAccept.Start()
        Return oListener
    End Function

    Private Sub AcceptClients(ByVal oListener As TcpListener, ByVal sData As String)
        Dim alClients As New List(Of TcpClient)
        Try
            Do
                Dim oClient As TcpClient = oListener.AcceptTcpClient()
                alClients.Add(oClient)
                Dim oThread As New Thread(Sub() Serve(oClient, sData))
                oThread.IsBackground = True
                oThread.Start()
            Loop
        Catch ex As Exception
            For Each oClient As TcpClient In alClients
                oClient.Close()
            Next
        End Try
    End Sub

    Private Sub Serve(ByVal oClient As TcpClient, ByVal sData As String)
        Try
            Dim oStream As NetworkStream = oClient.GetStream
            Do
                Dim iMsgCd As UInt16
                Dim btPayload() As Byte = ReadMsg(oStream, iMsgCd)
                If btPayload Is Nothing Then Exit Do
                Select Case CType(iMsgCd, MessageCodes)
                    Case MessageCodes.Login
                        Dim oReq As LoginRequest = CType(Bytes2Struct(btPayload, GetType(LoginRequest)), LoginRequest)
                        Send(oStream, MessageCodes.MsgLoginResp, Struct2Bytes(FindClient(sData, oReq.ClientCode)))
                    Case MessageCodes.FileSyncReq
                        Dim oReq As FileSyncRequest = CType(Bytes2Struct(btPayload, GetType(FileSyncRequest)), FileSyncRequest)
                        SendProductFiles(oStream, IO.Path.Combine(sData, "Products", oReq.Product.ToString), oReq)
                    Case MessageCodes.UpdateReq
                        Dim oReq As FileSyncRequest = CType(Bytes2Struct(btPayload, GetType(FileSyncRequest)), FileSyncRequest)
                        For Each sFile As String In NewerFiles(IO.Path.Combine(sData, "Update"), oReq.FileList)
                            SendChunks(oStream, MessageCodes.MsgUpdateFile, Chunks(sFile, eProduct.NA))
                        Next
                        Send(oStream, MessageCodes.MsgUpdateDone, New Byte() {})
                    Case MessageCodes.SendRegistryReq
                        Dim sFile As String = IO.Path.Combine(sData, "Registry", CType(BitConverter.ToInt32(btPayload, 0), eSBS).ToString & ".reg")
                        SendChunks(oStream, MessageCodes.MsgSendRegistryResp, Chunks(sFile, eProduct.NA))
                    Case MessageCodes.ProfileInfoReq
                        SendChunks(oStream, MessageCodes.MsgProfileInfoResp, Chunks(IO.Path.Combine(sData, "Profiles.zip"), eProduct.NA))
                End Select
            Loop
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        oClient.Close()
    End Sub

    ' ===================================================================
    ' NAME: FindClient
    ' Purpose: The login answer from clients.txt: Product -1 for a code it does not know or one
    '          with no product, Product NA when the file can't be read
    ' ===================================================================
    Private Function FindClient(ByVal sData As String, ByVal sCode As String) As LoginResponse
        Dim oResp As New LoginResponse
        oResp.Product = CType(-1, eProduct)
        Try
            For Each sLine As String In IO.File.ReadAllLines(IO.Path.Combine(sData, "clients.txt"))
                Dim asField() As String = (sLine & "||||").Split("|"c)
                If sLine.StartsWith("#") OrElse Not asField(0).Trim.Equals(sCode, StringComparison.OrdinalIgnoreCase) Then Continue For
                oResp.ClientName = asField(1).Trim
                If asField(2).Trim <> String.Empty Then
                    oResp.Product = CType([Enum].Parse(GetType(eProduct), asField(2).Trim), eProduct)
                    oResp.DestnPath = asField(3).Trim
                    oResp.ExeName = asField(4).Trim
                End If
            Next
        Catch ex As Exception
            ErrorLog(ex)
            oResp.Product = eProduct.NA
        End Try
        Return oResp
    End Function

    ''' <summary>
    ''' The files of the folder that the client lacks or holds older, smallest first.
    ''' </summary>
    Private Function NewerFiles(ByVal sFolder As String, ByVal sClientList As String) As List(Of String)
        Dim dicClient As New Dictionary(Of String, Long)(StringComparer.OrdinalIgnoreCase)
        For Each sLine As String In Conv2Str(sClientList).Split(New Char() {ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
            Dim asField() As String = sLine.Split("|"c)
            dicClient(asField(0)) = CLng(asField(1))
        Next
        Dim alFiles As New List(Of String)
        IO.Directory.CreateDirectory(sFolder)
        For Each sFile As String In IO.Directory.GetFiles(sFolder)
            Dim lHeld As Long
            If Not dicClient.TryGetValue(IO.Path.GetFileName(sFile), lHeld) OrElse IO.File.GetLastWriteTimeUtc(sFile).Ticks > lHeld Then alFiles.Add(sFile)
        Next
        alFiles.Sort(Function(a, b) New IO.FileInfo(a).Length.CompareTo(New IO.FileInfo(b).Length))
        Return alFiles
    End Function

    ' ===================================================================
    ' NAME: SendProductFiles
    ' Purpose: The product's newer support files, then MsgSentAllFiles; MsgNoFiles when none
    '          is newer. MsgSentAllFiles goes out before the last chunk of the last file when
    '          that file has several, so the client learns it while that file is still pending.
    ' ===================================================================
    Private Sub SendProductFiles(ByVal oStream As NetworkStream, ByVal sFolder As String, ByVal oReq As FileSyncRequest)
        Dim alFiles As List(Of String) = NewerFiles(sFolder, oReq.FileList)
        If alFiles.Count = 0 Then
            Send(oStream, MessageCodes.MsgNoFiles, New Byte() {})
            Exit Sub
        End If
        Dim alLast As List(Of Byte()) = Nothing
        For Each sFile As String In alFiles
            alLast = Chunks(sFile, oReq.Product)
            If sFile IsNot alFiles(alFiles.Count - 1) Then SendChunks(oStream, MessageCodes.MsgFileSyncResp, alLast)
        Next
        SendChunks(oStream, MessageCodes.MsgFileSyncResp, alLast.GetRange(0, alLast.Count - 1))
        If alLast.Count > 1 Then Send(oStream, MessageCodes.MsgSentAllFiles, New Byte() {})
        Send(oStream, MessageCodes.MsgFileSyncResp, alLast(alLast.Count - 1))
        If alLast.Count = 1 Then Send(oStream, MessageCodes.MsgSentAllFiles, New Byte() {})
    End Sub

    ''' <summary>
    ''' The file cut into FileContent chunks of 8000 bytes, SeqNo from 0, DownloadComplete on the last.
    ''' </summary>
    Private Function Chunks(ByVal sFile As String, ByVal Product As eProduct) As List(Of Byte())
        Dim btData() As Byte = IO.File.ReadAllBytes(sFile)
        Dim alChunks As New List(Of Byte())
        Dim iCount As Integer = Math.Max(1, (btData.Length + 7999) \ 8000)
        For iSeq As Integer = 0 To iCount - 1
            Dim oChunk As New FileContent
            oChunk.FileName = IO.Path.GetFileName(sFile)
            oChunk.FileSize = CUInt(btData.Length)
            oChunk.SeqNo = iSeq
            oChunk.NoOfBytes = Math.Min(8000, btData.Length - iSeq * 8000)
            oChunk.FileContent = New Byte(7999) {}
            Array.Copy(btData, iSeq * 8000, oChunk.FileContent, 0, oChunk.NoOfBytes)
            oChunk.DownloadComplete = (iSeq = iCount - 1)
            oChunk.Product = Product
            alChunks.Add(Struct2Bytes(oChunk))
        Next
        Return alChunks
    End Function

    Private Sub SendChunks(ByVal oStream As NetworkStream, ByVal MsgCd As MessageCodes, ByVal alChunks As List(Of Byte()))
        For Each btChunk As Byte() In alChunks
            Send(oStream, MsgCd, btChunk)
        Next
    End Sub

    Private Sub Send(ByVal oStream As NetworkStream, ByVal MsgCd As MessageCodes, ByVal btPayload() As Byte)
        Dim btMsg() As Byte = AddHeader(MsgCd, btPayload)
        oStream.Write(btMsg, 0, btMsg.Length)
    End Sub
End Module
