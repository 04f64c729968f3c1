' Declares the main window form. Its controls (labels, buttons, panels, tab pages, a picture box
' and a flex grid) are declared WithEvents, so any Handles clauses attach when the fields are
' assigned. Private fields hold mouse state, progress entries, a start time, a sent-all flag, a
' timer and per-file download status. The constructor runs InitializeComponent so the controls
' exist before other code uses them. Dispose releases the components container before the base
' form cleans up. Controls are Friend and reachable from the whole assembly, while the state
' fields are Private to the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainWnd
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblLaunch As System.Windows.Forms.Label
    Friend WithEvents lblConfFiles As System.Windows.Forms.Label
    Friend WithEvents lblLaunchStatus As System.Windows.Forms.Label
    Friend WithEvents lblConfFilesStatus As System.Windows.Forms.Label
    Friend WithEvents cfgProgress As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblChkFilesStatus As System.Windows.Forms.Label
    Friend WithEvents pnlReg As System.Windows.Forms.Panel
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents tpgblank As System.Windows.Forms.TabPage
    Friend WithEvents pnlQuickLinkMenu As System.Windows.Forms.Panel
    Friend WithEvents lblUninstall As System.Windows.Forms.Label
    Friend WithEvents lblBWidthNotif As System.Windows.Forms.Label
    Friend WithEvents lblCPUUtil As System.Windows.Forms.Label
    Friend WithEvents lblChkCompat As System.Windows.Forms.Label
    Friend WithEvents lblTestConn As System.Windows.Forms.Label
    Friend WithEvents lblProcessor As System.Windows.Forms.Label
    Friend WithEvents lblSP As System.Windows.Forms.Label
    Friend WithEvents lblNet As System.Windows.Forms.Label
    Friend WithEvents lblRAM As System.Windows.Forms.Label
    Friend WithEvents lblOS As System.Windows.Forms.Label
    Friend WithEvents lblProc1 As System.Windows.Forms.Label
    Friend WithEvents lblSP1 As System.Windows.Forms.Label
    Friend WithEvents lblNet1 As System.Windows.Forms.Label
    Friend WithEvents lblRAM1 As System.Windows.Forms.Label
    Friend WithEvents lblOS1 As System.Windows.Forms.Label
    Friend WithEvents lblBlank As System.Windows.Forms.Label
    Friend WithEvents tabClUtil As System.Windows.Forms.TabControl
    Friend WithEvents tpgUpdProf As System.Windows.Forms.TabPage
    Friend WithEvents tpgFeedServer As System.Windows.Forms.TabPage
    Friend WithEvents tpgOthSWare As System.Windows.Forms.TabPage
    Friend WithEvents lblSBSReg As System.Windows.Forms.Label
    Friend WithEvents btnSBS3 As System.Windows.Forms.Button
    Friend WithEvents btnSBS2 As System.Windows.Forms.Button
    Friend WithEvents btnSBS1 As System.Windows.Forms.Button
    Friend WithEvents lblUpdProfile As System.Windows.Forms.Label
    Friend WithEvents btnUpdProfile As System.Windows.Forms.Button
    Friend WithEvents picSplash As System.Windows.Forms.PictureBox
    Friend WithEvents lblKbps As System.Windows.Forms.Label

#Region "Windows API"
    ''' <summary>
    ''' These start as False and 0 until code assigns them.
    ''' </summary>
    Private m_bDrag As Boolean
    Private m_MouseX As Integer
    Private m_MouseY As Integer
#End Region
#Region "Member Variables"
    ''' <summary>
    ''' Field initializers run before the constructor body, so this collection and the
    ''' download-status hashtable already exist when InitializeComponent runs and stay non-Nothing
    ''' unless reassigned.
    ''' </summary>
    Private m_ProgBars           As New Collection
    ''' <summary>
    ''' Holds DateTime.MinValue until assigned, so any elapsed-time arithmetic needs it set first.
    ''' </summary>
    Private m_stTime             As DateTime
    ''' <summary>
    ''' The explicit False matches the Boolean default, so a new form always starts with this flag
    ''' cleared.
    ''' </summary>
    Private m_bSentAllFiles      As Boolean       = False
    'Timer for publishing information
    Private m_timer              As System.Threading.Timer
    Private m_htFileDwnldStatus  As New Hashtable
#End Region
#Region " Server "

#Region " Start/Stop Listening "
#End Region
#End Region

    ''' <summary>
    ''' InitializeComponent must come first so every WithEvents control field is populated before it
    ''' is read.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The disposing check limits this to an explicit Dispose call rather than
            ' finalization, and the Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still releases its resources even if disposing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
