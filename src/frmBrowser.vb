Imports ClassLibrary.mdlCommon

''' <summary>
''' Shows one web page; the Web Links window hosts one on each of its tabs.
''' </summary>
Public Class frmBrowser
    Private m_sLink As String

    Public Property Link() As String
        Get
            Return m_sLink
        End Get
        Set(ByVal value As String)
            Try
                m_sLink = value
                wbBrowser.Navigate(value)
            Catch ex As Exception
                ErrorLog(ex)
            End Try
        End Set
    End Property
End Class
