''' <summary>
''' Settings kept as Key=Value lines in a text file such as TerminalMgr.cfg. Keys are matched
''' without regard to case; the file's order is kept when it is saved.
''' </summary>
Public Class clsPersistValues
    Private m_sPath As String
    Private m_alKeys As New ArrayList
    Private m_htValues As New Hashtable(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal sPath As String)
        Try
            m_sPath = sPath
            If Not IO.File.Exists(sPath) Then Exit Sub
            For Each sLine As String In IO.File.ReadAllLines(sPath)
                Dim iPos As Integer = sLine.IndexOf("="c)
                If iPos > 0 Then WriteValue(sLine.Substring(0, iPos).Trim, sLine.Substring(iPos + 1).Trim)
            Next
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Public Function ReadValue(ByVal sKey As String) As String
        Try
            Return Conv2Str(m_htValues(sKey))
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        Return String.Empty
    End Function

    Public Sub WriteValue(ByVal sKey As String, ByVal sValue As String)
        Try
            If Not m_htValues.Contains(sKey) Then m_alKeys.Add(sKey)
            m_htValues(sKey) = sValue
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ' ===================================================================
    ' NAME: SaveToFile
    ' Purpose: Writes every value back; an existing file is only replaced when bOverwrite is set
    ' ===================================================================
    Public Function SaveToFile(ByVal bOverwrite As Boolean) As Boolean
        Try
            If IO.File.Exists(m_sPath) AndAlso Not bOverwrite Then Return False
            Dim sbLines As New Text.StringBuilder
            For Each sKey As String In m_alKeys
                sbLines.Append(sKey & "=" & Conv2Str(m_htValues(sKey)) & vbCrLf)
            Next
            IO.File.WriteAllText(m_sPath, sbLines.ToString)
            Return True
        Catch ex As Exception
            ErrorLog(ex)
        End Try
        Return False
    End Function
End Class
