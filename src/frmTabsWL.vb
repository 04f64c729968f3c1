' Hosts forms, chiefly browser forms, as pages of a tab control whose tabs can be closed from a
' menu or undocked by double-click. The constructor applies the given position and size through
' clsFormSettings, whose AfterFormLoad event creates the dock/undock helper. MouseDown remembers
' the tab under the cursor for mnuClose_Click. ShowWebPage reuses or creates one page per link,
' keyed by the page Name.
Imports FormSettings
Imports ClassLibrary.mdlCommon

Public Class frmTabsWL
    Private m_tpgRtClk As TabPage
    Private m_objTDUForms As clsTabDockUndock

    Public Sub New(ByVal rect As System.Drawing.Rectangle)
        InitializeComponent()
        Dim settings As New clsFormSettings
        settings.ParentForm = Me
        settings.FormName = Me.Name
        settings.UserId = ""
        settings.Location = rect.Location
        If rect.Size.IsEmpty = False Then
            ' rect describes the outer window, so the frame (Size minus ClientSize) is taken off;
            ' e.g. an 800x600 rect with a 16x39 frame gives a 784x561 client area.
            settings.ClientSize = Size.Subtract(rect.Size, Size.Subtract(Me.Size, Me.ClientSize))
        End If
        AddHandler settings.AfterFormLoad, AddressOf Me.AfterFormLoad
    End Sub
    Private Sub AfterFormLoad()
        Try
            ' m_objTDUForms stays Nothing until this handler runs, so undocking works only
            ' afterwards.
            m_objTDUForms = New clsTabDockUndock(Me.tabForms)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub tabForms_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tabForms.MouseDoubleClick
        Try
            'Code to Dock undock the tabs.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                m_objTDUForms.Undock(tabForms.SelectedTab)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub tabForms_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tabForms.MouseDown
        Try
            ' Any mouse button records the tab under the cursor, so Close acts on the clicked tab
            ' rather than the selected one; a click off all tabs keeps the previous choice.
            For nCount As Integer = 0 To tabForms.TabPages.Count - 1
                If tabForms.GetTabRect(nCount).Contains(e.X, e.Y) = True Then
                    m_tpgRtClk = tabForms.TabPages.Item(nCount)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Try
            Dim ofrm As Form
            ' Relies on the hosted form being the page's first control, as ShowWebPage adds it.
            ofrm = m_tpgRtClk.Controls.Item(0)
            ofrm.Close()
            tabForms.TabPages.Remove(m_tpgRtClk)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    '
    ' ===================================================================
    ' NAME: ShowWebPage
    ' Created: 09 Jul 09
    ' Purpose: Display Web Page 
    ' ===================================================================
    '
    Private Delegate Sub dgShowWebPage(ByVal sLink As String)
    Public Sub ShowWebPage(ByVal sLink As String)
        Try
            If Me.InvokeRequired Then
                Dim d As New dgShowWebPage(AddressOf ShowWebPage)
                Me.Invoke(d, New Object() {sLink})
            Else
                Dim pgTab As TabPage = Nothing
                For Each pgOne As TabPage In tabForms.TabPages
                    ' The page Name holds the link, so a link that is already open is selected
                    ' instead of opened twice.
                    If pgOne.Name = sLink Then
                        pgTab = pgOne
                        Exit For
                    End If
                Next
                If pgTab Is Nothing Then
                    Dim ofrm As New frmBrowser
                    ofrm.Link = sLink
                    ' A form must have TopLevel set to False before it can be added to a TabPage's
                    ' controls.
                    ofrm.TopLevel = False
                    ofrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    tabForms.TabPages.Add(sLink)
                    ' TabPages.Add(String) appends a page captioned with the link, so the new page
                    ' is the last one.
                    pgTab = tabForms.TabPages.Item(tabForms.TabPages.Count - 1)

                    pgTab.Name = sLink
                    pgTab.Controls.Add(ofrm)
                    pgTab.Controls.Item(ofrm.Name).Dock = DockStyle.Fill
                    ofrm.Show()
                    Me.Text = "Web Links"
                End If
                tabForms.SelectTab(pgTab)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
End Class
