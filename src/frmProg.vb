' Shows one progress bar for a sequence of file downloads and keeps a running list and log of
' completed files. ShowProg treats a change of file name as the end of the previous file. The last
' file is therefore recorded only when ShowFinalUpdate is called afterwards. Both methods marshal
' to the UI thread through Invoke and share m_sCurrFile.
Imports ClassLibrary.mdlCommon

Public Class frmProg
    Private Delegate Sub dgShowProg(ByVal sName As String, ByVal iMax As Integer, ByVal iVal As Integer)
    Private Delegate Sub dgShowFinalUpdate()
    Private m_sCurrFile As String = String.Empty 'Maintains the current progress Item
    Private m_DwnldLog As New ClassLibrary.clsWriteLog(Application.StartupPath & "\EXEDownloadLog.txt")

    Public Sub ShowProg(ByVal sName As String, ByVal iMax As Integer, ByVal iVal As Integer)
        Try
            If Me.InvokeRequired Then
                Dim d As New dgShowProg(AddressOf ShowProg)
                Me.Invoke(d, New Object() {sName, iMax, iVal})
            Else
                ' An empty m_sCurrFile means no file is in progress, so the first call records
                ' nothing; newest entries are prepended so they appear at the top of the list.
                If m_sCurrFile <> sName Then 'New File.
                    If m_sCurrFile <> String.Empty Then  'If not empty, then download is completed.
                        txtFileList.Text = "Downloaded " & m_sCurrFile & vbCrLf & txtFileList.Text
                        m_DwnldLog.Add(Now.ToString("dd-MMM-yy HH:mm:ss.ffff") & " - Downloaded " & m_sCurrFile)
                    End If
                    m_sCurrFile = sName
                End If
                If Not Visible Then Show()
                lblProg.Text = "Downloading file " & sName & "..." 'Initializes the progress bar for the current file.
                ' Maximum is set before Value so a Value above the old Maximum is not rejected by
                ' the ProgressBar.
                pgb.Maximum = iMax
                pgb.Value = iVal
                pgb.Refresh()
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ' ===================================================================
    ' NAME: ShowFinalUpdate
    ' Created:   14 Jul 06
    ' Purpose:  Called when the last file is downloaded.
    ' ===================================================================
    Public Sub ShowFinalUpdate()
        Try
            If Me.InvokeRequired Then
                Dim d As New dgShowFinalUpdate(AddressOf ShowFinalUpdate)
                Me.Invoke(d)
            Else
                txtFileList.Text = "Downloaded " & m_sCurrFile & vbCrLf & txtFileList.Text
                m_DwnldLog.Add(Now.ToString("dd-MMM-yy HH:mm:ss.ffff") & " - Downloaded " & m_sCurrFile)
                ' Clearing the name stops the next ShowProg from logging this file a second time.
                m_sCurrFile = String.Empty
                lblProg.Text = "Download complete"
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

End Class
