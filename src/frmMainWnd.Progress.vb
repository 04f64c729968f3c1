' Keeps the main window's download display in step with background work: each file's hosted
' progress bar and grid row are updated while data arrives and removed once the file is received.
' Each public method here can be called from any thread; when InvokeRequired is set, the method
' re-enters itself through Me.Invoke with the same arguments, so controls are touched only on the
' UI thread. KillProgBar marks a file as received in m_htFileDwnldStatus and then asks
' AllFilesDownloaded whether the batch is finished, which also needs m_bSentAllFiles. Only then is
' the elapsed time shown and UnzipFiles started.
Imports System.Net
Imports System.IO.Path
Imports ClassLibrary.mdlCommon
Imports S = Structures.mdlCustom

Partial Public Class frmMainWnd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each delegate used below matches the signature of the method named like it without the dg
    ''' prefix, so that method can pass itself to Me.Invoke with an argument array in the same
    ''' order.
    ''' </summary>
    Private Delegate Sub dgCreateProgBar(ByVal sFile As String, ByVal iTotal As Integer)
    Private Delegate Sub dgUpdSBS(ByVal sSBS As String)
    Private Delegate Sub dgUpdStatus(ByVal ctlName As String, ByVal sStatus As String)
    Private Delegate Sub dgEnableLoginBtn()
    Private Delegate Sub dgSendLoginReq()
    Private Delegate Sub dgOnServerConnect(ByVal nConnected As Boolean)
    Private Delegate Sub dgKillProgBar(ByVal sFile As String, ByVal Product As S.eProduct)
    Private Delegate Sub dgPopupMsg(ByVal sMsg As String)
    Private Delegate Sub dgUpdClName(ByVal sClName As String)
    Private Delegate Sub dgUpdEXETime(ByVal sUpdTime As String)
    Private Delegate Sub dgShowPanelProgress()
    Private Delegate Sub dgUpdProgBar(ByVal sFile As String, ByVal iValue As Integer)
    Private Delegate Sub dgShowRegPage()
    Private Delegate Sub dgUpdProfile(ByVal sMsg As String)

    ' ===================================================================
    ' NAME: UpdProgBar
    ' Created:   28 Jul 06
    ' Purpose:   Update Progress bar
    ' ===================================================================
    Public Sub UpdProgBar(ByVal sFile As String, ByVal iValue As Integer)
        Dim nRow As Integer
        Dim oProgBar As HostedProgBar
        Try
            If Me.InvokeRequired Then
                Dim d As New dgUpdProgBar(AddressOf UpdProgBar)
                Me.Invoke(d, New Object() {sFile, iValue})
            Else
                ' A file with no hosted bar still gets its grid row text updated below.
                If m_ProgBars.Contains(sFile) = True Then
                    oProgBar = m_ProgBars.Item(sFile)
                    oProgBar.Value = iValue
                End If
                ' FindRow searches column 0 for the file name and yields -1 when absent; column 1
                ' then shows iValue * 8000 / 1024 with one decimal, e.g. 512 gives 4000.0 kb.
                nRow = cfgProgress.FindRow(sFile, 0, 0, False)
                If nRow <> -1 Then cfgProgress.Item(nRow, 1) = (iValue * 8000 / 1024).ToString("#.0") & " kb" 'Updates the File Size.
            End If

        Catch ex As Exception
            ErrorLog(ex)
        End Try

    End Sub
    Public Sub NetSpeed()
        Try

            Dim startTime As DateTime
            Dim endTime As DateTime

            ' Refresh and DoEvents let the label repaint before the synchronous download below
            ' starts.
            lblKbps.Refresh()
            Application.DoEvents()

            Dim client As New WebClient()

            ' Timing covers only the DownloadData call; the figure is bytes / 1024 / elapsed
            ' seconds rounded to two places, e.g. 51200 bytes in 0.5 s gives 100.
            startTime = DateTime.Now
            Dim data As Byte() = client.DownloadData("http://google.com")
            endTime = DateTime.Now
            lblKbps.Text = Math.Round(data.Length / 1024 / (endTime - startTime).TotalSeconds, 2) & " kbps"

        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ' ===================================================================
    ' NAME: KillProgBar
    ' Created:   28 Jul 06
    ' Purpose:   Kill Progress bar
    ' ===================================================================
    Public Sub KillProgBar(ByVal sFile As String, ByVal Product As S.eProduct)
        Dim nRow As Integer
        Dim oProgBar As HostedProgBar
        Dim stNow As DateTime
        Dim nMin As Integer
        Dim nSec As Integer
        Try
            If Me.InvokeRequired Then
                Dim d As New dgKillProgBar(AddressOf KillProgBar)
                Me.Invoke(d, New Object() {sFile, Product})
            Else
                ' Nothing happens for a file without a hosted bar, including the completion check
                ' below.
                If m_ProgBars.Contains(sFile) = True Then
                    ' Rows are matched on UserData, not on the column 0 text that UpdProgBar
                    ' searches. Exit For is needed because the loop bound was fixed before
                    ' Rows.Remove shortened the grid.
                    For nRow = 0 To cfgProgress.Rows.Count - 1 Step 1
                        If Conv2Str(cfgProgress.Rows(nRow).UserData) = sFile Then
                            oProgBar = m_ProgBars.Item(sFile)
                            oProgBar.Remove()
                            m_ProgBars.Remove(sFile)
                            cfgProgress.Rows.Remove(nRow)
                            If m_htFileDwnldStatus.Contains(sFile) = True Then m_htFileDwnldStatus.Item(sFile) = False 'We have received the file.
                            UpdPgbPosn()
                            Exit For
                        End If
                    Next

                    ' Reached after the bar is removed, or when no row matched; unzipping waits
                    ' until no tracked file is still True and m_bSentAllFiles is True.
                    If AllFilesDownloaded() = True Then 'If all files downloaded, Unzip files.
                        g_AppLog.Add(Now.ToString("HH:mm:ss.fff") & "| Recd all files. Now starting Unzip process")

                        stNow = Now
                        ' Elapsed time since m_stTime; 125.6 s gives 2 mins 5 secs.
                        nMin = Math.Floor(stNow.Subtract(m_stTime).TotalMinutes)
                        nSec = Math.Floor(stNow.Subtract(m_stTime).TotalSeconds) - (nMin * 60)

                        g_ofrmMainWnd.UpdStatus("lblChkFilesStatus", "done in " & nMin & "mins " & nSec & "secs")
                        UnzipFiles(Product) 'The user will know from the upd button that files were updated.
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ' ===================================================================
    ' NAME: AllFilesDownloaded
    ' Created:   04 Aug 06
    ' Purpose:   cehck if all files downloaded
    ' ===================================================================
    Private Function AllFilesDownloaded() As Boolean
        ' A True value in m_htFileDwnldStatus means the file is still pending; KillProgBar sets it
        ' to False on receipt. An empty table counts as nothing pending, so the result then
        ' depends only on m_bSentAllFiles. If the loop throws, the error is logged and the
        ' function ends without a Return, yielding False.
        Dim bPending As Boolean = False
        Try
            'Check if any file in the list is still pending.
            For Each ItemCol As DictionaryEntry In m_htFileDwnldStatus
                If CType(ItemCol.Value, Boolean) = True Then
                    bPending = True
                    Exit For
                End If
            Next

            If m_bSentAllFiles = True AndAlso bPending = False Then Return True Else Return False
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function

    Public Sub ShowRegPage()
        Try
            If Me.InvokeRequired Then
                Dim d As New dgShowRegPage(AddressOf ShowRegPage)
                Me.Invoke(d)
            Else
                ' BringToFront raises the registration panel above any sibling controls that
                ' overlap it.
                pnlReg.Visible = True
                pnlReg.BringToFront()
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ' ===================================================================
    ' NAME: UpdSBS
    ' Created: 13 Mar 07
    ' Purpose: Update user about SBS registry entry
    ' ===================================================================
    Public Sub UpdSBS(ByVal sSBS As String)
        Try
            ' Marshals the label text to the UI thread in the same way as UpdProgBar.
            If Me.InvokeRequired Then
                Dim d As New dgUpdSBS(AddressOf UpdSBS)
                Me.Invoke(d, New Object() {sSBS})
            Else
                lblSBSReg.Text = sSBS
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Public Sub UpdProfile(ByVal sMsg As String)
        Try
            If Me.InvokeRequired Then
                Dim d As New dgUpdProfile(AddressOf UpdProfile)
                Me.Invoke(d, New Object() {sMsg})
            Else
                lblUpdProfile.Text = sMsg
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub pnlQuickLinkMenu_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlQuickLinkMenu.MouseLeave

    End Sub
End Class
