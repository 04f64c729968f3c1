Imports ClassLibrary
Imports Structures.mdlCustom

''' <summary>
''' The program's shared state and the requests and file work that the main window and
''' mdlClient ask for.
''' </summary>
Module mdlCommon
    Public g_ofrmMainWnd As frmMainWnd
    Public g_ofrmProg As frmProg = NewProgForm()
    Public g_AppLog As New clsWriteLog(Application.StartupPath & "\AppLog.txt")
    Public gblvar As New clsGblVar
    Public g_mbsYesNoQues As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question

    ''' <summary>
    ''' Reading Handle makes the progress window's handle on the thread that starts the program,
    ''' so the socket thread's calls to ShowProg are passed on to that thread.
    ''' </summary>
    Private Function NewProgForm() As frmProg
        Dim ofrm As New frmProg
        Try
            Dim hWnd As IntPtr = ofrm.Handle
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        Return ofrm
    End Function

    ' ===================================================================
    ' NAME: SendFileSyncReq
    ' Purpose: Tells the server the product and the support files already held
    '          in Downloads\<Product>, with their times
    ' ===================================================================
    Public Sub SendFileSyncReq(ByVal LoginResponse As LoginResponse)
        Try
            Dim oReq As New FileSyncRequest
            oReq.Product = LoginResponse.Product
            oReq.FileList = ClientServer.mdlCommon.FileList(Application.StartupPath & "\Downloads\" & LoginResponse.Product.ToString)
            SendMsg2Server(ClientServer.mdlCommon.Struct2Bytes(oReq), MessageCodes.FileSyncReq)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Public Sub SendProfilesReq()
        Try
            SendMsg2Server(New Byte() {}, MessageCodes.ProfileInfoReq)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Public Sub SendSBSRegReq(ByVal SBS As eSBS)
        Try
            SendMsg2Server(BitConverter.GetBytes(CInt(SBS)), MessageCodes.SendRegistryReq)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ' ===================================================================
    ' NAME: UnzipFiles
    ' Purpose: Unzips the zips just downloaded for the product into its folder,
    '          then launches the product
    ' ===================================================================
    Public Sub UnzipFiles(ByVal Product As eProduct)
        Try
            Dim stStart As DateTime = Now
            g_ofrmMainWnd.UpdStatus("lblConfFilesStatus", "..in Progress")
            If gblvar.alDwnldedFiles IsNot Nothing Then
                For Each sFile As String In gblvar.alDwnldedFiles
                    If sFile.EndsWith(".ZIP") Then UnzipFile(Application.StartupPath & "\Downloads\" & Product.ToString & "\" & sFile, gblvar.EXEPath)
                Next
                gblvar.alDwnldedFiles.Clear()
            End If
            Dim tsTaken As TimeSpan = Now.Subtract(stStart)
            g_ofrmMainWnd.UpdStatus("lblConfFilesStatus", "done in " & Math.Floor(tsTaken.TotalMinutes) & "mins " & tsTaken.Seconds & "secs")
            RunEXE()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Public Sub UnzipFile(ByVal sZipFile As String, ByVal sDestnFolder As String)
        Try
            Using oZip As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(sZipFile)
                For Each oEntry As IO.Compression.ZipArchiveEntry In oZip.Entries
                    Dim sDestn As String = IO.Path.Combine(sDestnFolder, oEntry.FullName)
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sDestn))
                    If oEntry.Name <> String.Empty Then IO.Compression.ZipFileExtensions.ExtractToFile(oEntry, sDestn, True)
                Next
            End Using
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Public Sub RunEXE()
        Try
            g_ofrmMainWnd.UpdStatus("lblLaunchStatus", "..in Progress")
            Process.Start(gblvar.EXEName)
            g_ofrmMainWnd.UpdStatus("lblLaunchStatus", "Launched")
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
End Module

''' <summary>
''' The values the program shares between its parts; gblvar("Key") reads a setting of
''' TerminalMgr.cfg.
''' </summary>
Public Class clsGblVar
    Public AutoReconnect As Boolean = True
    Public ReConnecting As Boolean
    Public ServerConnected As Boolean
    Public AppClosing As Boolean
    Public EXEPath As String
    Public EXEName As String
    Public Product As eProduct
    Public alDwnldedFiles As ArrayList

    Default Public ReadOnly Property Item(ByVal sKey As String) As String
        Get
            Return New clsPersistValues(Application.StartupPath & "\TerminalMgr.cfg").ReadValue(sKey)
        End Get
    End Property
End Class
