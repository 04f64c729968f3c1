' Event handlers for the main window: the login button checks the client code and then either
' sends a login request on an existing connection or connects first, other buttons send profile
' and SBS registry file requests, and grid changes recompute the progress bar position. Loading
' shows a splash image and starts a one-shot timer, and closing writes the remember-me choice to
' TerminalMgr.cfg. Assigning SentAllFiles triggers unzipping of the product files once every
' download is present, and SetCompatiblity fills the system information labels from the
' environment and registry.
Imports TerminalMgrClient.mdlClient
Imports System.Threading
Imports Microsoft.Win32
Imports System.Globalization

Imports System.Environment
Imports System.Environment.SpecialFolder
Imports Structures.mdlCustom
Imports ClassLibrary.mdlCommon

Partial Public Class frmMainWnd
    Inherits System.Windows.Forms.Form

    Public Property SentAllFiles As Boolean
        Get
            Return m_bSentAllFiles
        End Get
        Set(ByVal value As Boolean)
            ' The value is stored first, and then AllFilesDownloaded is checked on every
            ' assignment, whether the new value is True or False.
            m_bSentAllFiles = value

            'Unzip ALL Files Downloaded, when All Files got Received
            If AllFilesDownloaded() Then
                UnzipFiles(gblvar.Product)
            End If
        End Set
    End Property

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Try
            btnLogin.Enabled = False
            Cursor = Cursors.WaitCursor

            ' Trim makes a code of only spaces count as empty. On the valid path this handler
            ' leaves the button disabled and the wait cursor showing.
            Select Case txtClientCode.Text.Trim
                Case String.Empty
                    MsgBox("Clientcode cannot be empty")
                    btnLogin.Enabled = True
                    Cursor = Cursors.Default
                Case Else
                    If g_oClient.IsConnected Then
                        SendLoginReq()
                    Else
                        Connect2Server()
                    End If
            End Select

        Catch ex As Exception
            ' Re-enabling the button and restoring the cursor lets the user retry after a failed
            ' send or connect.
            ErrorLog(ex)
            btnLogin.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            ShowWebPage("OpenAccount", New Rectangle(0, 0, 0, 0), "default")
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            ' Hiding the registration panel brings the login fields back, so focus returns to the
            ' client code box.
            pnlReg.Visible = False
            txtClientCode.Focus()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub btnUpdProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdProfile.Click
        Try
            ' The status line is updated before the request goes out, so it shows even if sending
            ' throws and the Catch logs it.
            UpdProfile("Sent Request for Profile File")
            SendProfilesReq()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub btnSBS1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSBS1.Click
        Try
            UpdSBS("Sent Request for SBS1 Registry File")
            ' Each SBS button follows the same pattern and passes its own eSBS member, SBS1, SBS2
            ' or SBS3.
            SendSBSRegReq(eSBS.SBS1)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub btnSBS2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSBS2.Click
        Try
            UpdSBS("Sent Request for SBS2 Registry File")
            SendSBSRegReq(eSBS.SBS2)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub btnSBS3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSBS3.Click
        Try
            UpdSBS("Sent Request for SBS3 Registry File")
            SendSBSRegReq(eSBS.SBS3)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub cfgProgress_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfgProgress.AfterDeleteRow
        Try
            ' Both row deletion and scrolling call UpdPgbPosn, so the same recalculation runs
            ' after either change to the grid.
            UpdPgbPosn()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub cfgProgress_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles cfgProgress.AfterScroll
        Try
            UpdPgbPosn()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub frmMainWnd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim oCfgVal As ClassLibrary.clsPersistValues
        Dim strRem As String
        Try
            oCfgVal = New ClassLibrary.clsPersistValues(Application.StartupPath & "\TerminalMgr.cfg")

            ' The flag is stored as "Y" or "N". When the box is unchecked, no ClientCode write
            ' happens in this call.
            strRem = "N"
            If chkRem.Checked = True Then strRem = "Y"
            oCfgVal.WriteValue("RememberMe", strRem)
            If strRem = "Y" Then oCfgVal.WriteValue("ClientCode", txtClientCode.Text)

            oCfgVal.SaveToFile(True)

        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub frmMainWnd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSplashScreen As String
        Try
            StartPosition = FormStartPosition.CenterScreen
            FormMoveFunctionality(Me)

            ' The folder already ends in a backslash and the file name adds another one, so
            ' GetFullPath normalizes the doubled separator before loading.
            strSplashScreen = Application.StartupPath & "\images\"
            picSplash.Image = Image.FromFile(IO.Path.GetFullPath(strSplashScreen & "\splashscreen.jpg"))
            picSplash.Visible = True

            ' A period of Timeout.Infinite makes the timer fire only once, 1000 ms after load.
            m_timer = New System.Threading.Timer(AddressOf OnTimerElapsed, Nothing, 1000, Timeout.Infinite)

        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Private Sub SetCompatiblity(ByVal state As Object)
        Dim oKey As RegistryKey
        Dim dNet As Double
        Dim strProcArch As String
        Dim strNetKey() As String

        Try
            lblSP.Text = Environment.OSVersion.ServicePack
            strProcArch = GetEnvironmentVariable("PROCESSOR_ARCHITECTURE")

            lblOS.Text = My.Computer.Info.OSFullName
            ' TotalPhysicalMemory is in bytes, and dividing twice by 1024 gives MB. For example,
            ' 8589934592 bytes is shown as "8192 MB".
            lblRAM.Text = (My.Computer.Info.TotalPhysicalMemory / 1024 / 1024).ToString("0") & " MB"

            oKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP")
            strNetKey = oKey.GetSubKeyNames()
            oKey.Close()
            ' The last subkey name returned has its first character removed and is parsed with
            ' invariant culture, so "v4.0" becomes 4.0. A name that is not a plain number, such as
            ' "v4.0.30319", makes Convert throw, and the Catch then logs it, leaving the processor
            ' label unset.
            dNet = Convert.ToDouble(strNetKey(strNetKey.Length - 1).Remove(0, 1), CultureInfo.InvariantCulture)
            lblNet.Text = dNet

            lblProcessor.Text = SendBackProcessorName()
            ' The processor architecture from the environment variable is appended after a space.
            lblProcessor.Text = lblProcessor.Text & " " & strProcArch

        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

End Class
