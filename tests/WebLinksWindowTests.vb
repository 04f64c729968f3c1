Imports System.Reflection

''' <summary>
''' J12 the Web Links window, as a caller opens it.
''' </summary>
Public Class WebLinksWindowTests

    ''' <summary>
    ''' Calls Control's protected mouse handler by reflection, as a real mouse event would, then
    ''' pumps messages so anything it queued runs before the next check.
    ''' </summary>
    Private Shared Sub Raise(ByVal ctl As Control, ByVal sMethod As String, ByVal e As MouseEventArgs)
        GetType(Control).GetMethod(sMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {e})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub WebLinks_OneTabPerLink_CloseFromMenu_UndockAndDockBack()
        ' The window needs its own STA thread; a failed assertion there would not fail this test,
        ' so it is caught and rethrown wrapped on the test thread.
        Dim oError As Exception = Nothing
        Dim oUI As New Threading.Thread(Sub()
                                            Try
                                                Steps()
                                            Catch ex As Exception
                                                oError = ex
                                            End Try
                                        End Sub)
        oUI.SetApartmentState(Threading.ApartmentState.STA)
        oUI.Start()
        ' Join gives up after 60000 ms, so a hung window fails the test instead of blocking it.
        Assert.True(oUI.Join(60000))
        If oError IsNot Nothing Then Throw New Exception("Web Links window", oError)
    End Sub

    Private Shared Sub Steps()
        ' The rectangle sets the window's position and size, which the next two checks read back.
        Dim ofrm As New TerminalMgrClient.frmTabsWL(New Rectangle(40, 50, 500, 400))
        ofrm.Show()
        Application.DoEvents()
        Assert.Equal(New Point(40, 50), ofrm.Location)
        Assert.Equal(New Size(500, 400), ofrm.Size)
        Dim tab As TabControl = CType(ofrm.Controls("tabForms"), TabControl)
        ofrm.ShowWebPage("http://127.0.0.1/a")
        ofrm.ShowWebPage("http://127.0.0.1/b")
        ' Opening /a again must select its existing tab rather than add a third, so two tabs
        ' remain, each named by its URL and holding a frmBrowser.
        ofrm.ShowWebPage("http://127.0.0.1/a")
        Application.DoEvents()
        Assert.Equal(2, tab.TabPages.Count)
        Assert.Equal("http://127.0.0.1/a", tab.SelectedTab.Name)
        Assert.Equal("http://127.0.0.1/a", CType(tab.SelectedTab.Controls(0), TerminalMgrClient.frmBrowser).Link)

        ' Close from the context menu of the tab under the mouse.
        Dim r As Rectangle = tab.GetTabRect(1)
        ' A right press 2 px inside tab 1's rectangle marks that tab as the one under the mouse,
        ' so the menu's first item closes /b, not the selected /a.
        Raise(tab, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, r.X + 2, r.Y + 2, 0))
        tab.ContextMenuStrip.Items(0).PerformClick()
        Assert.Equal(1, tab.TabPages.Count)
        Assert.Equal("http://127.0.0.1/a", tab.TabPages(0).Name)

        ' A left double-click undocks the selected tab; closing its window docks it back.
        Raise(tab, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        ' Undocking takes the page out of the tab control, leaving it empty, and shows it in a
        ' form titled by its URL.
        Assert.Equal(0, tab.TabPages.Count)
        Dim ofrmUndocked As Form = Nothing
        For Each ofrmOpen As Form In Application.OpenForms
            If ofrmOpen.Text = "http://127.0.0.1/a" Then ofrmUndocked = ofrmOpen
        Next
        Assert.NotNull(ofrmUndocked)
        ' Closing that form must put the page back as a tab that still holds its browser.
        ofrmUndocked.Close()
        Application.DoEvents()
        Assert.Equal(1, tab.TabPages.Count)
        Assert.IsType(Of TerminalMgrClient.frmBrowser)(tab.SelectedTab.Controls(0))
        ' Closing the Web Links window lets Steps return and the thread end within the Join limit.
        ofrm.Close()
    End Sub
End Class
