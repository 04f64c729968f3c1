' Runs the main window's own chrome and event handling: dragging the borderless form, painting its
' frame, menu labels that report connection state, CPU and bandwidth figures or start an
' uninstall, and quick links that open URLs read from TerminalMgr.cfg. The public methods check
' InvokeRequired and call themselves again through Invoke with a matching delegate, so network or
' worker code can call them from any thread. OnTimerElapsed ends the splash, loads the images,
' restores the remembered client code and then queues SetCompatiblity on the thread pool.
' CreateProgBar keeps m_ProgBars and m_htFileDwnldStatus keyed by file name, and records m_stTime
' when the first bar is created.
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports ClassLibrary
Partial Public Class frmMainWnd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queries WMI's Win32_Processor class and returns the name of the processor. It returns
    ''' Nothing when no object has a name or when the query throws, so callers must handle Nothing.
    ''' </summary>
    Public Shared Function SendBackProcessorName() As String

        Try
            Dim search As New Management.ManagementObjectSearcher("SELECT * FROM Win32_Processor")
            Dim info As Management.ManagementObject
            Dim sProcessor As String = Nothing

            ' When there are several processor objects, each one overwrites sProcessor, so the
            ' last object with a non-null name is the one returned.
            For Each info In search.Get()
                If Not info("name") Is Nothing Then
                    sProcessor = info("name").ToString
                End If
            Next

            Return sProcessor
        Catch ex As Exception
            ErrorLog(ex)
            Return Nothing
        End Try
    End Function
#Region "Form Move Functionality"
    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner. For example, with Left at 100
    ''' and the cursor at X 130, m_MouseX becomes 30. If the cursor later moves to X 200, MouseMove
    ''' sets Left to 170, so the point the user grabbed stays under the cursor.
    ''' </summary>
    Private Sub MoveFormOnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Try
            m_bDrag = True
            m_MouseX = MousePosition.X - Left
            m_MouseY = MousePosition.Y - Top
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub MoveFormOnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Try
            ' The move happens only when a press started the drag and the left button is still
            ' held. A plain mouse move with no earlier MouseDown leaves the form where it is.
            If m_bDrag AndAlso e.Button = MouseButtons.Left Then
                Top = MousePosition.Y - m_MouseY
                Left = MousePosition.X - m_MouseX
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the flag so later mouse moves no longer reposition the form until the next MouseDown.
    ''' </summary>
    Private Sub MoveFormOnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Try
            m_bDrag = False
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Draws three nested frames: a 1-pixel black outline at the very edge, a 6-pixel blue band
    ''' inset by 4, and a 6-pixel orange band inset by 9. Each Pen is disposed as soon as it has
    ''' been used, because it holds a GDI resource.
    ''' </summary>
    Private Sub frmMainWnd_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            e.Graphics.DrawRectangle(Pens.Black, 0, 0, Width - 1, Height - 1)
            Dim oPen As New Pen(Color.FromArgb(14, 83, 157), 6)
            e.Graphics.DrawRectangle(oPen, 4, 4, Width - 8, Height - 8)
            oPen.Dispose()
            oPen = New Pen(Color.FromArgb(248, 158, 55), 6)
            e.Graphics.DrawRectangle(oPen, 9, 9, Width - 19, Height - 19)
            oPen.Dispose()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
#End Region

#Region "Menu Items"
    ''' <summary>
    ''' Writes the current g_oClient.IsConnected state into lblBlank, then shows the shared blank
    ''' tab where it can be read.
    ''' </summary>
    Private Sub lblTestConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTestConn.Click
        Try
            If g_oClient.IsConnected Then
                lblBlank.Text = "Server Connected"
            Else
                lblBlank.Text = "Server is Not Connected"
            End If
            tabProgress.SelectedTab = tpgblank
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub lblChkCompat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblChkCompat.Click
        Try
            tabProgress.SelectedTab = tpgOthers
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A rate counter such as "% Processor Time" needs two samples, so the first NextValue normally
    ''' reads 0. The second read, taken after the 3-second sleep, gives the average over that
    ''' interval. Refresh and DoEvents are there so "getting..." is painted before the thread
    ''' blocks.
    ''' </summary>
    Private Sub lblCPUUtil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCPUUtil.Click
        Try
            tabProgress.SelectedTab = tpgblank
            lblBlank.Text = "getting..."
            lblBlank.Refresh()
            Application.DoEvents()

            Dim oProcGrp As New PerformanceCounter
            oProcGrp.CategoryName = "Processor"
            oProcGrp.CounterName = "% Processor Time"
            oProcGrp.InstanceName = "_Total"
            lblBlank.Text = "CPU Utilization: " & oProcGrp.NextValue.ToString & "%"
            Thread.Sleep(3000)
            lblBlank.Text = "CPU Utilization: " & oProcGrp.NextValue.ToString & "%"
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Times one download and divides its size in kilobytes by the elapsed seconds. For example,
    ''' 51,200 bytes in 0.5 s gives 50 / 0.5 = 100, which is shown as "100". Refresh and DoEvents
    ''' paint the waiting text before the download blocks the thread.
    ''' </summary>
    Private Sub lblBWidthNotif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBWidthNotif.Click
        Try
            tabProgress.SelectedTab = tpgblank
            lblBlank.Text = "...getting Bandwidth usage..."
            lblBlank.Refresh()
            Application.DoEvents()
            Dim wClient As New System.Net.WebClient
            Dim DownloadStartTime, DownloadEndTime As System.DateTime
            Dim FileData As Byte()
            Dim DownloadRate As Double
            DownloadStartTime = System.DateTime.Now
            FileData = wClient.DownloadData("http://google.com")
            DownloadEndTime = System.DateTime.Now
            ' Both operands are Double, so an elapsed time of zero does not throw. It produces
            ' Infinity, which Math.Round returns unchanged.
            DownloadRate = (FileData.Length / 1024) / (DownloadEndTime - DownloadStartTime).TotalSeconds
            DownloadRate = Math.Round(DownloadRate, 2)
            lblBlank.Text = DownloadRate & " kbps"
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then has WMI find installed Win32_Product entries whose Name equals
    ''' Application.ProductName. It calls the WMI Uninstall method on each entry whose name matches
    ''' again inside the loop. Answering No does nothing.
    ''' </summary>
    Private Sub lblUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUninstall.Click
        Try
            If MsgBox("Are you sure you want to uninstall the software?", g_mbsYesNoQues) = MsgBoxResult.Yes Then
                Dim sAppName As String = Application.ProductName
                Dim oSearcher As New Management.ManagementObjectSearcher("SELECT * FROM Win32_Product WHERE Name = '" & sAppName & "'")
                Dim oProduct As Management.ManagementObject


                For Each oProduct In oSearcher.Get()
                    Try
                        ' Each product's failure is logged on its own, so one failed Uninstall
                        ' does not stop the loop over the rest.
                        If oProduct("Name").ToString = sAppName Then oProduct.InvokeMethod("Uninstall", Nothing)
                    Catch ex As Exception
                        ErrorLog(ex)
                    End Try
                Next

            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
#End Region

#Region "Online Trading Console"
    ''' <summary>
    ''' Closing the form goes through the normal FormClosing path rather than ending the process
    ''' directly.
    ''' </summary>
    Private Sub picClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picClose.Click
        Try
            Close()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Private Sub picMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMin.Click
        Try
            WindowState = System.Windows.Forms.FormWindowState.Minimized
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The quick-link menu toggles only while pnlProgress is visible. Before that panel is shown,
    ''' clicks on the picture or the label are ignored.
    ''' </summary>
    Private Sub picQuickLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picQuickLinks.Click, lblQuickLinks.Click
        Try
            If pnlProgress.Visible Then
                pnlQuickLinkMenu.Visible = Not pnlQuickLinkMenu.Visible
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves every clickable label and picture, so they all show a hand cursor. The
    ''' matching MouseLeave handler below must list the same controls, or the hand cursor will stay
    ''' after the pointer leaves a control.
    ''' </summary>
    Private Sub lblHelpdesk_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblProd.MouseEnter, lblInvstHelp.MouseEnter, lblTaxSvgGuide.MouseEnter, lblInvstBasics.MouseEnter, lblBWidthNotif.MouseEnter, lblCPUUtil.MouseEnter, lblChkCompat.MouseEnter, lblTestConn.MouseEnter, lblUninstall.MouseEnter, picProd.MouseEnter, picInvstHelp.MouseEnter, picTaxSvgGuide.MouseEnter, picInvstBasics.MouseEnter, lblResearch.MouseEnter, lblOnlineBkOff.MouseEnter, lblOnlineTrdg.MouseEnter, picOnlineTrdg.MouseEnter, picHelpdesk.MouseEnter, picResearch.MouseEnter, picOnlineBkOff.MouseEnter, lblHelpdesk.MouseEnter
        Try
            Cursor = Cursors.Hand
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub lblHelpdesk_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblProd.MouseLeave, lblInvstHelp.MouseLeave, lblTaxSvgGuide.MouseLeave, lblInvstBasics.MouseLeave, lblBWidthNotif.MouseLeave, lblCPUUtil.MouseLeave, lblChkCompat.MouseLeave, lblTestConn.MouseLeave, lblUninstall.MouseLeave, picProd.MouseLeave, picInvstHelp.MouseLeave, picTaxSvgGuide.MouseLeave, picInvstBasics.MouseLeave, lblResearch.MouseLeave, lblOnlineBkOff.MouseLeave, lblOnlineTrdg.MouseLeave, picOnlineTrdg.MouseLeave, picHelpdesk.MouseLeave, picResearch.MouseLeave, picOnlineBkOff.MouseLeave, lblHelpdesk.MouseLeave
        Try
            Cursor = Cursors.Default
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Each link handler passes only a key name. The actual URL is looked up in the config file, so
    ''' links can change without a code change. ShowWebPage does not read the empty Rectangle.
    ''' </summary>
    Private Sub picOnlineTrdg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnlineTrdg.Click, lblOnlineTrdg.Click
        Try
            ShowWebPage("OnlineTrading", New Rectangle)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Private Sub picOnlineBkOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnlineBkOff.Click, lblOnlineBkOff.Click
        Try
            ShowWebPage("OnlineBackOffice", New Rectangle)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Private Sub picResearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picResearch.Click, lblResearch.Click
        Try
            ShowWebPage("Research", New Rectangle)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Private Sub picHelpdesk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHelpdesk.Click, picHelpdesk.Click
        Try
            ShowWebPage("Helpdesk", New Rectangle)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Private Sub picProd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picProd.Click, lblProd.Click
        Try
            ShowWebPage("Products", New Rectangle)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Private Sub picInvstBasics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInvstBasics.Click, picInvstBasics.Click
        Try
            ShowWebPage("InvestingBasics", New Rectangle)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Private Sub picTaxSvgGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTaxSvgGuide.Click, picTaxSvgGuide.Click
        Try
            ShowWebPage("TaxSavingGuide", New Rectangle)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Private Sub picInvstHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInvstHelp.Click, picInvstHelp.Click
        Try
            ShowWebPage("InvestmentHelp", New Rectangle)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the URL stored under sLinkName from TerminalMgr.cfg in the startup folder, and does so
    ''' on every call. An empty value means nothing is opened. "default" (in any letter case) opens
    ''' the URL through its shell association. Any other browser name is tried first, and if
    ''' starting it throws, the code falls back to the shell association.
    ''' </summary>
    Private Sub ShowWebPage(ByVal sLinkName As String, ByVal rect As Rectangle, Optional ByVal sBrowser As String = "default")
        Try
            Dim oSettings As New clsPersistValues(Application.StartupPath & "\TerminalMgr.cfg")

            Dim sURL As String = oSettings.ReadValue(sLinkName)
            If sURL <> String.Empty Then
                Cursor = Cursors.AppStarting
                If sBrowser.ToUpper = "DEFAULT" Then
                    Process.Start(sURL)
                Else
                    Try
                        Process.Start(sBrowser, sURL)
                    Catch ex As Exception
                        Process.Start(sURL)
                    End Try
                End If
            End If

        Catch ex As Exception
            ErrorLog(ex)
        End Try
        ' This line sits outside the Try block, so the cursor is reset even after an exception has
        ' been logged.
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Walks the control tree recursively and attaches the three drag handlers to every descendant
    ''' except TextBoxes and their children. This lets the window be dragged from labels and panels
    ''' while text fields keep normal mouse selection. AddHandler adds a handler each time it runs,
    ''' so calling this twice would attach duplicate handlers.
    ''' </summary>
    Private Sub FormMoveFunctionality(ByVal ctlParent As Control)
        Try
            For Each ctlChild As Control In ctlParent.Controls
                If Not TypeOf ctlChild Is TextBox Then
                    If ctlChild.HasChildren Then
                        FormMoveFunctionality(ctlChild)
                    End If
                    AddHandler ctlChild.MouseDown, AddressOf Me.MoveFormOnMouseDown
                    AddHandler ctlChild.MouseMove, AddressOf Me.MoveFormOnMouseMove
                    AddHandler ctlChild.MouseUp, AddressOf Me.MoveFormOnMouseUp
                End If
            Next
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
#Region "File Download"
    ''' <summary>
    ''' Asks each hosted bar in m_ProgBars to recompute its position.
    ''' </summary>
    Private Sub UpdPgbPosn()
        Try
            For Each pgb As HostedProgBar In m_ProgBars
                pgb.UpdatePosition()
            Next
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Matches the signature of OnTimerElapsed, so the callback can marshal itself to the UI
    ''' thread.
    ''' </summary>
    Private Delegate Sub dgOnTimerElapsed(ByVal state As Object)
    ''' <summary>
    ''' Called with a state object, so it can run off the UI thread; in that case it re-enters
    ''' itself through Invoke before touching any controls. If any image file is missing, FromFile
    ''' throws, and the remaining images, the settings restore and the compatibility job are all
    ''' skipped.
    ''' </summary>
    Private Sub OnTimerElapsed(ByVal state As Object)
        Try
            If InvokeRequired Then
                Invoke(New dgOnTimerElapsed(AddressOf OnTimerElapsed), New Object() {state})
            Else
                picSplash.Visible = False
                m_timer = Nothing
                Dim sImageFolder As String = Application.StartupPath & "\images\"
                picProdLogo.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\mgr.png"))
                picCompLogo.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\cap.png"))
                picMin.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\minim.jpg"))
                picClose.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\close.jpg"))
                picOnlineTrdg.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\onlinetrdg.png"))
                picOnlineBkOff.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\onlinebkoff.png"))
                picResearch.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\research.png"))
                picHelpdesk.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\helpdesk.png"))
                picProd.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\products.png"))
                picInvstBasics.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\investingbasics.png"))
                picTaxSvgGuide.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\taxsavingguide.png"))
                picInvstHelp.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\invsthelp.png"))
                picQuickLinks.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(sImageFolder & "\quicklinks.png"))
                Dim oSettings As New clsPersistValues(Application.StartupPath & "\TerminalMgr.cfg")
                ' Only the exact value "Y" turns on RememberMe. The client code is restored only
                ' in that case, so otherwise the text box keeps its current contents.
                Dim bValue As Boolean = (oSettings.ReadValue("RememberMe") = "Y")
                chkRem.Checked = bValue
                If bValue Then
                    txtClientCode.Text = oSettings.ReadValue("ClientCode")
                End If
                ' Runs the compatibility check on a pool thread so the UI stays responsive. Any UI
                ' work it does has to go through the Invoke-wrapped methods in this class.
                ThreadPool.QueueUserWorkItem(AddressOf SetCompatiblity, Nothing)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a LoginRequest from the trimmed client code, serializes it with Struct2Bytes and
    ''' sends it with the Login message code. The text box is read on the UI thread because of the
    ''' Invoke branch.
    ''' </summary>
    Public Sub SendLoginReq()
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgSendLoginReq(AddressOf SendLoginReq))
            Else
                Dim stLoginReq As New Structures.mdlCustom.LoginRequest
                stLoginReq.ClientCode = txtClientCode.Text.Trim
                SendMsg2Server(ClientServer.mdlCommon.Struct2Bytes(stLoginReq), Structures.mdlCustom.MessageCodes.Login)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Public Sub OnServerConnect(ByVal bConnected As Boolean)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgOnServerConnect(AddressOf OnServerConnect), New Object() {bConnected})
            Else

            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Invoke is synchronous, and MsgBox is modal. A worker thread that calls this method therefore
    ''' stays blocked until the user dismisses the dialog.
    ''' </summary>
    Public Sub PopupMsg(ByVal sMsg As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgPopupMsg(AddressOf PopupMsg), New Object() {sMsg})
            Else
                MsgBox(sMsg)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the greeting with the name exactly as received and makes the label visible.
    ''' </summary>
    Public Sub UpdClName(ByVal sClName As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgUpdClName(AddressOf UpdClName), New Object() {sClName})
            Else
                lblHiClient.Text = "Hi " & sClName & "!"
                lblHiClient.Visible = True
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Re-enables login and restores the default cursor. Any code that disabled the button depends
    ''' on this call to undo it.
    ''' </summary>
    Public Sub EnableLoginBtn()
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgEnableLoginBtn(AddressOf EnableLoginBtn))
            Else
                btnLogin.Enabled = True
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Public Sub UpdEXETime(ByVal sUpdTime As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgUpdEXETime(AddressOf UpdEXETime), New Object() {sUpdTime})
            Else
                lblLastUpd.Text = "Last Updated - " & sUpdTime
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the control by name among tpgClLogin's direct children only. An unknown name
    ''' returns Nothing, and setting Text on it then throws; that exception is logged. Refresh and
    ''' DoEvents repaint the label immediately, even while other work is running.
    ''' </summary>
    Public Sub UpdStatus(ByVal ctlName As String, ByVal sStatus As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgUpdStatus(AddressOf UpdStatus), New Object() {ctlName, sStatus})
            Else
                tpgClLogin.Controls(ctlName).Text = sStatus
                tpgClLogin.Controls(ctlName).Refresh()
                Application.DoEvents()
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the progress panel and brings it above sibling controls that overlap it. Its
    ''' visibility also enables the quick-link toggle.
    ''' </summary>
    Public Sub ShowPanelProgress()
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgShowPanelProgress(AddressOf ShowPanelProgress))
            Else
                pnlProgress.Visible = True
                pnlProgress.BringToFront()
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Registers a download for sFile. It creates or reuses a grid row with a hosted bar, sets the
    ''' bar's range from 1 to iTotal, and marks the file True in m_htFileDwnldStatus. The file name
    ''' is both the collection key and the row's UserData.
    ''' </summary>
    Public Sub CreateProgBar(ByVal sFile As String, ByVal iTotal As Integer)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New dgCreateProgBar(AddressOf CreateProgBar), New Object() {sFile, iTotal})
            Else
                If m_ProgBars.Count = 0 Then
                    'the download has just started.hence record the starttime.
                    m_stTime = Now
                End If
                UpdStatus("lblChkFilesStatus", "..in Progress")
                Dim sKey As String = sFile
                Dim newRow As C1.Win.C1FlexGrid.Row
                Dim pgb As HostedProgBar
                ' A file already seen reuses its progress bar and its grid row.
                If Not m_ProgBars.Contains(sKey) Then
                    newRow = cfgProgress.Rows.Add
                    ' Each bar is hosted in grid column 2 of the new row, and the file name goes
                    ' in column 0.
                    pgb = New HostedProgBar(cfgProgress, New ProgressBar, newRow.Index, 2, sKey)
                    m_ProgBars.Add(pgb, sKey)
                Else
                    pgb = m_ProgBars(sKey)
                    newRow = pgb.Row
                End If
                pgb.Maximum = iTotal
                pgb.Minimum = 1
                newRow.Item(0) = sFile
                newRow.UserData = sKey
                ' Checking Contains first avoids the exception Hashtable.Add throws on a duplicate
                ' key when the same file is announced again. In that case the existing entry is
                ' simply set back to True.
                If m_htFileDwnldStatus.Contains(sKey) Then
                    m_htFileDwnldStatus(sKey) = True
                Else
                    m_htFileDwnldStatus.Add(sKey, True)
                End If
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

#End Region
End Class
