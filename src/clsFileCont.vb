Imports System.Collections
Imports ClassLibrary.mdlCommon
Imports Structures.mdlCustom

''' <summary>
''' Gathers numbered chunks of one file and joins them in SeqNo order. Every chunk holds 8000
''' bytes except the last.
''' </summary>
Public Class clsFileCont
    ''' <summary>
    ''' al counts the chunks received for progress, and sl keeps the chunk bytes sorted by SeqNo
    ''' for rebuilding.
    ''' </summary>
    Private Structure stFilePacket
        Public al As ArrayList 'Use For UI
        Public sl As SortedList 'Use for Processing
    End Structure

    Public Event DownloadFailure(ByVal sFile As String)

    Private m_sFileName As String
    Private m_ht As Hashtable
    Private m_bInProcess As Boolean
    Private m_FileSize As UInteger
    Private m_alQueue As ArrayList
    Private m_iBytesRecd As Integer

    Public Event ShowProgress(ByVal sKey As String, ByVal iValue As Integer)

    Public Sub New(ByVal sFile As String)
        m_ht = New Hashtable
        m_iBytesRecd = 0
        m_sFileName = sFile

        m_alQueue = New ArrayList
    End Sub

    Public ReadOnly Property BytesRecd() As Integer
        Get
            Return m_iBytesRecd
        End Get
    End Property

    Public Function Add(ByVal stFileContent As FileContent) As Boolean
        Try
            ' While the queue is empty the packet is handled at once under the lock. Monitor
            ' is reentrant, so ProcessQueue can take the same lock again on this thread.
            System.Threading.Monitor.Enter(m_alQueue)
            If m_alQueue.Count = 0 Then
                ProcessFilePkt(stFileContent)
            Else
                m_alQueue.Add(stFileContent)
            End If
            System.Threading.Monitor.Exit(m_alQueue)
        Catch ex As Exception
            ErrorLog(ex)
            m_bInProcess = False
        End Try
    End Function

    Private Sub ProcessFilePkt(ByVal stFileContent As FileContent)
        'Here 2 Collections Used. The Primary Purpose is to order the bytes according to their Seq. No.
        'So that even if they come in disarray they need be assembled orderly.
        'The ArrayList is used to Show the Progress Bar in the UI. Processing occurs in the Sorted list.
        'When Finally written to File the contents of the sorted list is combined into the File

        Dim stFilePacket As stFilePacket
        Dim stNewFilePacket As stFilePacket

        Try
            ' Chunks are grouped by their own FileName, but progress and WriteFile use the
            ' name given to the constructor. The two must match for the data to be found.
            If m_ht.Contains(stFileContent.FileName) Then
                stFilePacket = CType(m_ht(stFileContent.FileName), stFilePacket)
                ' A repeated SeqNo makes SortedList.Add throw before the chunk is counted. The
                ' error is logged and that chunk is dropped.
                stFilePacket.sl.Add(stFileContent.SeqNo, stFileContent.FileContent)
                stFilePacket.al.Add(stFileContent) 'Add To ArrayList
                m_ht(stFileContent.FileName) = stFilePacket
                RaiseEvent ShowProgress(m_sFileName, stFilePacket.al.Count)
            Else
                stNewFilePacket.al = New ArrayList
                stNewFilePacket.sl = New SortedList
                stNewFilePacket.al.Add(stFileContent) 'Add To Arraylist
                stNewFilePacket.sl.Add(stFileContent.SeqNo, stFileContent.FileContent)
                m_ht.Add(stFileContent.FileName, stNewFilePacket)
                ' The file size is taken from the first chunk only.
                m_FileSize = stFileContent.FileSize
                RaiseEvent ShowProgress(m_sFileName, stNewFilePacket.al.Count)
            End If
            m_iBytesRecd += stFileContent.NoOfBytes
            ' Each handled chunk takes one more from the queue, and this repeats until the
            ' queue is empty.
            ProcessQueue()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub ProcessQueue()
        Dim stFileContent As FileContent
        Try
            If m_alQueue.Count > 0 Then
                System.Threading.Monitor.Enter(m_alQueue)
                stFileContent = CType(m_alQueue(0), FileContent)
                m_alQueue.RemoveAt(0)
                System.Threading.Monitor.Exit(m_alQueue)
                ProcessFilePkt(stFileContent)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Public Function WriteFile(ByVal sDestnFolder As String) As Boolean
        Try
            Dim aData As Byte()
            Dim sPartialFile As String, sCompleteFile As String
            aData = GetAllBytes(m_sFileName, New String() {})

            ' An empty array means no chunks arrived or a chunk is missing.
            If aData.Length > 0 Then
                If (Not sDestnFolder.EndsWith("\")) Then
                    sDestnFolder &= "\"
                End If
                sCompleteFile = sDestnFolder & m_sFileName
                ' A name that resolves outside the destination folder, such as one containing
                ' "..\", is reported as a failed download and nothing is written.
                If Not IO.Path.GetFullPath(sCompleteFile).StartsWith(IO.Path.GetFullPath(sDestnFolder), StringComparison.OrdinalIgnoreCase) Then
                    RaiseEvent DownloadFailure(m_sFileName)
                    Exit Function
                End If
                sPartialFile = sDestnFolder & m_sFileName & "_old"
                If IO.File.Exists(sPartialFile) Then
                    IO.File.Delete(sPartialFile)
                End If
                ' The existing file is renamed aside first so it can be put back if the write
                ' fails. RenameFile keeps it in the same folder.
                If IO.File.Exists(sCompleteFile) Then
                    My.Computer.FileSystem.RenameFile(sCompleteFile, m_sFileName & "_old")
                End If

                Try
                    IO.File.WriteAllBytes(sCompleteFile, aData)
                Catch ex As Exception
                    If IO.File.Exists(sCompleteFile) Then
                        IO.File.Delete(sCompleteFile)
                    End If
                    My.Computer.FileSystem.RenameFile(sPartialFile, m_sFileName)
                End Try

                If IO.File.Exists(sPartialFile) Then
                    IO.File.Delete(sPartialFile)
                End If
            Else
                RaiseEvent DownloadFailure(m_sFileName)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        Finally
            ' The chunks and the byte count are cleared even when the write fails, so a failed
            ' file has to be received again.
            Clear(m_sFileName)
        End Try
    End Function

    ''' <summary>
    ''' Returns the chunks joined in SeqNo order, or an empty array if there are none, the
    ''' sequence has a gap or the last chunk is missing.
    ''' </summary>
    Public Function GetAllBytes(ByVal sFile As String, ByRef aSeq() As String) As Byte()
        Dim stFilePacket As stFilePacket

        GetAllBytes = New Byte() {}
        Try
            System.Threading.Monitor.Enter(m_ht)
            If m_ht.Contains(sFile) Then
                stFilePacket = CType(m_ht.Item(sFile), stFilePacket)
                If Not stFilePacket.sl Is Nothing AndAlso stFilePacket.sl.Count > 0 Then
                    ReDim GetAllBytes(CInt(m_FileSize - 1))
                    For ctr As Integer = 0 To stFilePacket.al.Count - 1
                        ' SeqNo keys must run 0, 1, 2 and so on. Because sl is sorted, any
                        ' index whose key differs from the index marks a gap.
                        If ctr <> Conv2Int(stFilePacket.sl.GetKey(ctr)) Then
                            Return New Byte() {}
                        End If
                        Dim abBuffer As Byte() = CType(stFilePacket.sl.GetByIndex(ctr), Byte())
                        Dim iLen As Integer = 8000 'Set Length to Length of 1 Buffer
                        If ctr = stFilePacket.al.Count - 1 Then
                            ' The last chunk holds only the remainder. A FileSize of 20500
                            ' gives 8000, 8000 and then 4500 bytes, copied at offset 16000.
                            iLen = CInt(m_FileSize - (ctr * 8000))
                        End If
                        Array.Copy(abBuffer, 0, GetAllBytes, ctr * 8000, iLen)
                        ' Progress counts down from the number of chunks as they are copied.
                        RaiseEvent ShowProgress(m_sFileName, stFilePacket.al.Count - ctr)
                    Next
                End If
            End If
            System.Threading.Monitor.Exit(m_ht)
        Catch ex As Exception
            ErrorLog(ex)
            GetAllBytes = New Byte() {}
            m_bInProcess = False
            System.Threading.Monitor.Exit(m_ht)
        End Try
    End Function

    Public Function Clear(ByVal sFile As String) As Boolean
        Try
            If m_ht.Contains(sFile) Then
                m_ht.Remove(sFile)
            End If
            m_iBytesRecd = 0
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function
End Class
