Imports ClassLibrary.mdlCommon

''' <summary>
''' Lets the pages of a TabControl be taken out into windows of their own: Undock moves a page's
''' controls into a new window, and closing that window puts the page back in the tab control.
''' </summary>
Public Class clsTabDockUndock
    Private m_tabCtl As TabControl

    Public Sub New(ByVal tabCtl As TabControl)
        m_tabCtl = tabCtl
    End Sub

    Public Sub Undock(ByVal tpg As TabPage)
        Try
            If tpg Is Nothing Then Exit Sub
            Dim ofrm As New Form
            ofrm.Text = tpg.Text
            ofrm.ClientSize = tpg.ClientSize
            ofrm.StartPosition = FormStartPosition.Manual
            ofrm.Location = m_tabCtl.PointToScreen(Point.Empty)
            MoveControls(tpg, ofrm)
            m_tabCtl.TabPages.Remove(tpg)
            AddHandler ofrm.FormClosing, Sub(sender As Object, e As FormClosingEventArgs) Dock(tpg, ofrm)
            ofrm.Show()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub Dock(ByVal tpg As TabPage, ByVal ofrm As Form)
        Try
            MoveControls(ofrm, tpg)
            m_tabCtl.TabPages.Add(tpg)
            m_tabCtl.SelectedTab = tpg
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub MoveControls(ByVal ctlFrom As Control, ByVal ctlTo As Control)
        Dim actl(ctlFrom.Controls.Count - 1) As Control
        ctlFrom.Controls.CopyTo(actl, 0)
        ctlTo.Controls.AddRange(actl)
    End Sub
End Class
