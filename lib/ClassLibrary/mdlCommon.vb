''' <summary>
''' Helpers shared by every project: the error log and lenient conversions.
''' </summary>
Public Module mdlCommon
    Private ReadOnly m_oLogLock As New Object

    ' ===================================================================
    ' NAME: ErrorLog
    ' Purpose: Appends the exception, with its time, to ErrorLog.txt beside the program
    ' ===================================================================
    Public Sub ErrorLog(ByVal ex As Exception)
        Try
            SyncLock m_oLogLock
                IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ErrorLog.txt"), _
                                      Now.ToString("dd-MMM-yy HH:mm:ss.fff") & " - " & ex.ToString & vbCrLf)
            End SyncLock
        Catch
        End Try
    End Sub

    ' ===================================================================
    ' NAME: Conv2Int
    ' Purpose: The value as an Integer; 0 when it is empty or not a number
    ' ===================================================================
    Public Function Conv2Int(ByVal oValue As Object) As Integer
        Dim iValue As Integer
        Try
            If Integer.TryParse(Conv2Str(oValue).Trim, iValue) Then Return iValue
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        Return 0
    End Function

    ' ===================================================================
    ' NAME: Conv2Str
    ' Purpose: The value as a String; empty for Nothing or DBNull
    ' ===================================================================
    Public Function Conv2Str(ByVal oValue As Object) As String
        Try
            If oValue Is Nothing OrElse IsDBNull(oValue) Then Return String.Empty
            Return oValue.ToString
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        Return String.Empty
    End Function
End Module
