Imports System.Runtime.InteropServices

''' <summary>
''' The message codes, products, feed servers and fixed-size wire structures shared by the client
''' and the TerminalMgr server. Every structure marshals to a fixed size with Marshal.SizeOf, so
''' header and payload fit the UInt16 MsgLen of a message.
''' </summary>
Public Module mdlCustom

    Public Enum MessageCodes As UShort
        Login = 1
        MsgLoginResp
        FileSyncReq
        MsgFileSyncResp
        MsgSentAllFiles
        MsgNoFiles
        SendRegistryReq
        MsgSendRegistryResp
        ProfileInfoReq
        MsgProfileInfoResp
        UpdateReq
        MsgUpdateFile
        MsgUpdateDone
    End Enum

    ''' <summary>
    ''' NA answers a login that the server could not check; -1 is a client not registered.
    ''' </summary>
    Public Enum eProduct As Integer
        NA = 0
        Online = 1
        Mobile = 2
    End Enum

    Public Enum eSBS As Integer
        SBS1 = 1
        SBS2 = 2
        SBS3 = 3
    End Enum

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi, Pack:=1)> _
    Public Structure LoginRequest
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public ClientCode As String
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi, Pack:=1)> _
    Public Structure LoginResponse
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> Public ClientName As String
        Public Product As eProduct
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public DestnPath As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> Public ExeName As String
    End Structure

    ''' <summary>
    ''' What the client holds: one "name|last write time (UTC ticks)" line a file.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi, Pack:=1)> _
    Public Structure FileSyncRequest
        Public Product As eProduct
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8000)> Public FileList As String
    End Structure

    ''' <summary>
    ''' One chunk of a file: SeqNo counts from 0, every chunk but the last holds 8000 bytes and
    ''' the last has DownloadComplete set.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi, Pack:=1)> _
    Public Structure FileContent
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> Public FileName As String
        Public FileSize As UInteger
        Public SeqNo As Integer
        Public NoOfBytes As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8000)> Public FileContent() As Byte
        <MarshalAs(UnmanagedType.U1)> Public DownloadComplete As Boolean
        Public Product As eProduct
    End Structure

End Module
