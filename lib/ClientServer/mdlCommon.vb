Imports ClassLibrary.mdlCommon
Imports System.Runtime.InteropServices

''' <summary>
''' Every message is a MSG_HEADER followed by its payload; MsgLen counts both.
''' </summary>
<StructLayout(LayoutKind.Sequential, Pack:=1)> _
Public Structure MSG_HEADER
    Public MsgCd As UInt16
    Public MsgLen As UInt16
End Structure

Public Module mdlCommon

    ' ===================================================================
    ' NAME: AddUp
    ' Purpose: The two byte arrays joined, the first one first
    ' ===================================================================
    Public Function AddUp(ByVal btFirst() As Byte, ByVal btSecond() As Byte) As Byte()
        Dim btAll(btFirst.Length + btSecond.Length - 1) As Byte
        Try
            Array.Copy(btFirst, btAll, btFirst.Length)
            Array.Copy(btSecond, 0, btAll, btFirst.Length, btSecond.Length)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        Return btAll
    End Function

    ' ===================================================================
    ' NAME: Struct2Bytes
    ' Purpose: The structure marshalled to its fixed-size bytes
    ' ===================================================================
    Public Function Struct2Bytes(ByVal oStruct As Object) As Byte()
        Dim btData(Marshal.SizeOf(oStruct) - 1) As Byte
        Dim ptr As IntPtr = Marshal.AllocHGlobal(btData.Length)
        Try
            Marshal.StructureToPtr(oStruct, ptr, False)
            Marshal.Copy(ptr, btData, 0, btData.Length)
        Catch ex As Exception
            ErrorLog(ex)
        Finally
            Marshal.FreeHGlobal(ptr)
        End Try
        Return btData
    End Function

    ' ===================================================================
    ' NAME: Bytes2Struct
    ' Purpose: The bytes read back into a structure of the given type; missing bytes read as 0
    ' ===================================================================
    Public Function Bytes2Struct(ByVal btData() As Byte, ByVal oType As Type) As Object
        Dim iSize As Integer = Marshal.SizeOf(oType)
        Dim ptr As IntPtr = Marshal.AllocHGlobal(iSize)
        Try
            Marshal.Copy(New Byte(iSize - 1) {}, 0, ptr, iSize)
            Marshal.Copy(btData, 0, ptr, Math.Min(iSize, btData.Length))
            Return Marshal.PtrToStructure(ptr, oType)
        Catch ex As Exception
            ErrorLog(ex)
        Finally
            Marshal.FreeHGlobal(ptr)
        End Try
        Return Nothing
    End Function

    ' ===================================================================
    ' NAME: AddHeader
    ' Purpose: The whole message: a MSG_HEADER (MsgLen counts both) followed by the payload
    ' ===================================================================
    Public Function AddHeader(ByVal MsgCd As UInt16, ByVal btPayload() As Byte) As Byte()
        Dim oHead As New MSG_HEADER
        oHead.MsgCd = MsgCd
        oHead.MsgLen = CUShort(btPayload.Length + Marshal.SizeOf(oHead))
        Return AddUp(Struct2Bytes(oHead), btPayload)
    End Function

    ' ===================================================================
    ' NAME: FileList
    ' Purpose: The files a folder holds, one "name|last write time (UTC ticks)" line each,
    '          as a FileSyncRequest carries them; empty for a folder that is missing
    ' ===================================================================
    Public Function FileList(ByVal sFolder As String) As String
        Dim sList As String = String.Empty
        Try
            If IO.Directory.Exists(sFolder) Then
                For Each sFile As String In IO.Directory.GetFiles(sFolder)
                    sList &= IO.Path.GetFileName(sFile) & "|" & IO.File.GetLastWriteTimeUtc(sFile).Ticks & vbLf
                Next
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        Return sList
    End Function

    ' ===================================================================
    ' NAME: ReadMsg
    ' Purpose: Reads one whole message from the stream: its code and its payload.
    '          Nothing when the other side has closed the connection.
    ' ===================================================================
    Public Function ReadMsg(ByVal oStream As IO.Stream, ByRef iMsgCd As UInt16) As Byte()
        Dim btHead(Marshal.SizeOf(GetType(MSG_HEADER)) - 1) As Byte
        If Not ReadFully(oStream, btHead) Then Return Nothing
        Dim oHead As MSG_HEADER = CType(Bytes2Struct(btHead, GetType(MSG_HEADER)), MSG_HEADER)
        Dim btPayload(CInt(oHead.MsgLen) - btHead.Length - 1) As Byte
        If Not ReadFully(oStream, btPayload) Then Return Nothing
        iMsgCd = oHead.MsgCd
        Return btPayload
    End Function

    Private Function ReadFully(ByVal oStream As IO.Stream, ByVal btBuf() As Byte) As Boolean
        Dim iRead As Integer = 0
        Do While iRead < btBuf.Length
            Dim iCount As Integer = oStream.Read(btBuf, iRead, btBuf.Length - iRead)
            If iCount <= 0 Then Return False
            iRead += iCount
        Loop
        Return True
    End Function
End Module
