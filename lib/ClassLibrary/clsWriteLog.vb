''' <summary>
''' A log file that lines are appended to, one call a line, from any thread.
''' </summary>
Public Class clsWriteLog
    Private m_sPath As String

    Public Sub New(ByVal sPath As String)
        m_sPath = sPath
    End Sub

    Public Sub Add(ByVal sLine As String)
        Try
            SyncLock Me
                IO.File.AppendAllText(m_sPath, sLine & vbCrLf)
            End SyncLock
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
End Class
