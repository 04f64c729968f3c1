Partial Class frmMainWnd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainWnd))
        Me.picProdLogo = New System.Windows.Forms.PictureBox()
        Me.picCompLogo = New System.Windows.Forms.PictureBox()
        Me.picClose = New System.Windows.Forms.PictureBox()
        Me.picMin = New System.Windows.Forms.PictureBox()
        Me.pnlInvest = New System.Windows.Forms.Panel()
        Me.picHelpdesk = New System.Windows.Forms.PictureBox()
        Me.picResearch = New System.Windows.Forms.PictureBox()
        Me.picOnlineBkOff = New System.Windows.Forms.PictureBox()
        Me.picOnlineTrdg = New System.Windows.Forms.PictureBox()
        Me.lblHelpdesk = New System.Windows.Forms.Label()
        Me.lblResearch = New System.Windows.Forms.Label()
        Me.lblOnlineBkOff = New System.Windows.Forms.Label()
        Me.lblOnlineTrdg = New System.Windows.Forms.Label()
        Me.lblInvest1 = New System.Windows.Forms.Label()
        Me.lblInvest = New System.Windows.Forms.Label()
        Me.pnlLogin = New System.Windows.Forms.Panel()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.chkRem = New System.Windows.Forms.CheckBox()
        Me.txtClientCode = New System.Windows.Forms.TextBox()
        Me.lblClientCode = New System.Windows.Forms.Label()
        Me.lblClientLogin = New System.Windows.Forms.Label()
        Me.pnlPromo = New System.Windows.Forms.Panel()
        Me.pnlLearn = New System.Windows.Forms.Panel()
        Me.picInvstHelp = New System.Windows.Forms.PictureBox()
        Me.picTaxSvgGuide = New System.Windows.Forms.PictureBox()
        Me.picInvstBasics = New System.Windows.Forms.PictureBox()
        Me.picProd = New System.Windows.Forms.PictureBox()
        Me.lblInvstHelp = New System.Windows.Forms.Label()
        Me.lblTaxSvgGuide = New System.Windows.Forms.Label()
        Me.lblInvstBasics = New System.Windows.Forms.Label()
        Me.lblProd = New System.Windows.Forms.Label()
        Me.lblLearnAbt = New System.Windows.Forms.Label()
        Me.pnlSysReq = New System.Windows.Forms.Panel()
        Me.lblSysReq = New System.Windows.Forms.Label()
        Me.lblQuickLinks = New System.Windows.Forms.Label()
        Me.pnlQuickLinks = New System.Windows.Forms.Panel()
        Me.pnlLastUpd = New System.Windows.Forms.Panel()
        Me.lblLastUpd = New System.Windows.Forms.Label()
        Me.picQuickLinks = New System.Windows.Forms.PictureBox()
        Me.lblHiClient = New System.Windows.Forms.Label()
        Me.pnlMsgBox = New System.Windows.Forms.Panel()
        Me.lblLoginMessages = New System.Windows.Forms.Label()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.tabProgress = New System.Windows.Forms.TabControl()
        Me.tpgOthers = New System.Windows.Forms.TabPage()
        Me.lblProcessor = New System.Windows.Forms.Label()
        Me.lblSP = New System.Windows.Forms.Label()
        Me.lblNet = New System.Windows.Forms.Label()
        Me.lblRAM = New System.Windows.Forms.Label()
        Me.lblOS = New System.Windows.Forms.Label()
        Me.lblProc1 = New System.Windows.Forms.Label()
        Me.lblSP1 = New System.Windows.Forms.Label()
        Me.lblNet1 = New System.Windows.Forms.Label()
        Me.lblRAM1 = New System.Windows.Forms.Label()
        Me.lblOS1 = New System.Windows.Forms.Label()
        Me.tpgClUtility = New System.Windows.Forms.TabPage()
        Me.tabClUtil = New System.Windows.Forms.TabControl()
        Me.tpgFeedServer = New System.Windows.Forms.TabPage()
        Me.lblSBSReg = New System.Windows.Forms.Label()
        Me.btnSBS3 = New System.Windows.Forms.Button()
        Me.btnSBS2 = New System.Windows.Forms.Button()
        Me.btnSBS1 = New System.Windows.Forms.Button()
        Me.tpgUpdProf = New System.Windows.Forms.TabPage()
        Me.lblUpdProfile = New System.Windows.Forms.Label()
        Me.btnUpdProfile = New System.Windows.Forms.Button()
        Me.tpgOthSWare = New System.Windows.Forms.TabPage()
        Me.tpgClLogin = New System.Windows.Forms.TabPage()
        Me.lblKbps = New System.Windows.Forms.Label()
        Me.lblChkFilesStatus = New System.Windows.Forms.Label()
        Me.lblLaunch = New System.Windows.Forms.Label()
        Me.lblConfFiles = New System.Windows.Forms.Label()
        Me.lblLaunchStatus = New System.Windows.Forms.Label()
        Me.lblConfFilesStatus = New System.Windows.Forms.Label()
        Me.lblChkConfigStatus = New System.Windows.Forms.Label()
        Me.lblChkConfig = New System.Windows.Forms.Label()
        Me.lblChkFiles = New System.Windows.Forms.Label()
        Me.cfgProgress = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgblank = New System.Windows.Forms.TabPage()
        Me.lblBlank = New System.Windows.Forms.Label()
        Me.pnlReg = New System.Windows.Forms.Panel()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlQuickLinkMenu = New System.Windows.Forms.Panel()
        Me.lblUninstall = New System.Windows.Forms.Label()
        Me.lblBWidthNotif = New System.Windows.Forms.Label()
        Me.lblCPUUtil = New System.Windows.Forms.Label()
        Me.lblChkCompat = New System.Windows.Forms.Label()
        Me.lblTestConn = New System.Windows.Forms.Label()
        Me.picSplash = New System.Windows.Forms.PictureBox()
        CType(Me.picProdLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCompLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInvest.SuspendLayout()
        CType(Me.picHelpdesk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picResearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOnlineBkOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOnlineTrdg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLogin.SuspendLayout()
        Me.pnlLearn.SuspendLayout()
        CType(Me.picInvstHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTaxSvgGuide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picInvstBasics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picProd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSysReq.SuspendLayout()
        Me.pnlQuickLinks.SuspendLayout()
        Me.pnlLastUpd.SuspendLayout()
        CType(Me.picQuickLinks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMsgBox.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.tabProgress.SuspendLayout()
        Me.tpgOthers.SuspendLayout()
        Me.tpgClUtility.SuspendLayout()
        Me.tabClUtil.SuspendLayout()
        Me.tpgFeedServer.SuspendLayout()
        Me.tpgUpdProf.SuspendLayout()
        Me.tpgClLogin.SuspendLayout()
        CType(Me.cfgProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgblank.SuspendLayout()
        Me.pnlReg.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlQuickLinkMenu.SuspendLayout()
        CType(Me.picSplash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picProdLogo
        '
        Me.picProdLogo.Location = New System.Drawing.Point(2, 0)
        Me.picProdLogo.Name = "picProdLogo"
        Me.picProdLogo.Size = New System.Drawing.Size(266, 90)
        Me.picProdLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picProdLogo.TabIndex = 0
        Me.picProdLogo.TabStop = False
        '
        'picCompLogo
        '
        Me.picCompLogo.Location = New System.Drawing.Point(0, 0)
        Me.picCompLogo.Name = "picCompLogo"
        Me.picCompLogo.Size = New System.Drawing.Size(251, 84)
        Me.picCompLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCompLogo.TabIndex = 1
        Me.picCompLogo.TabStop = False
        '
        'picClose
        '
        Me.picClose.Location = New System.Drawing.Point(866, 10)
        Me.picClose.Name = "picClose"
        Me.picClose.Size = New System.Drawing.Size(21, 21)
        Me.picClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picClose.TabIndex = 2
        Me.picClose.TabStop = False
        '
        'picMin
        '
        Me.picMin.Location = New System.Drawing.Point(843, 10)
        Me.picMin.Name = "picMin"
        Me.picMin.Size = New System.Drawing.Size(21, 21)
        Me.picMin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picMin.TabIndex = 3
        Me.picMin.TabStop = False
        '
        'pnlInvest
        '
        Me.pnlInvest.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.pnlInvest.Controls.Add(Me.picHelpdesk)
        Me.pnlInvest.Controls.Add(Me.picResearch)
        Me.pnlInvest.Controls.Add(Me.picOnlineBkOff)
        Me.pnlInvest.Controls.Add(Me.picOnlineTrdg)
        Me.pnlInvest.Controls.Add(Me.lblHelpdesk)
        Me.pnlInvest.Controls.Add(Me.lblResearch)
        Me.pnlInvest.Controls.Add(Me.lblOnlineBkOff)
        Me.pnlInvest.Controls.Add(Me.lblOnlineTrdg)
        Me.pnlInvest.Controls.Add(Me.lblInvest1)
        Me.pnlInvest.Controls.Add(Me.lblInvest)
        Me.pnlInvest.Location = New System.Drawing.Point(17, 114)
        Me.pnlInvest.Name = "pnlInvest"
        Me.pnlInvest.Size = New System.Drawing.Size(372, 259)
        Me.pnlInvest.TabIndex = 4
        '
        'picHelpdesk
        '
        Me.picHelpdesk.Location = New System.Drawing.Point(16, 201)
        Me.picHelpdesk.Name = "picHelpdesk"
        Me.picHelpdesk.Size = New System.Drawing.Size(45, 45)
        Me.picHelpdesk.TabIndex = 2
        Me.picHelpdesk.TabStop = False
        '
        'picResearch
        '
        Me.picResearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picResearch.Location = New System.Drawing.Point(16, 150)
        Me.picResearch.Name = "picResearch"
        Me.picResearch.Size = New System.Drawing.Size(45, 45)
        Me.picResearch.TabIndex = 2
        Me.picResearch.TabStop = False
        '
        'picOnlineBkOff
        '
        Me.picOnlineBkOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picOnlineBkOff.Location = New System.Drawing.Point(16, 100)
        Me.picOnlineBkOff.Name = "picOnlineBkOff"
        Me.picOnlineBkOff.Size = New System.Drawing.Size(45, 45)
        Me.picOnlineBkOff.TabIndex = 2
        Me.picOnlineBkOff.TabStop = False
        '
        'picOnlineTrdg
        '
        Me.picOnlineTrdg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picOnlineTrdg.Location = New System.Drawing.Point(16, 49)
        Me.picOnlineTrdg.Name = "picOnlineTrdg"
        Me.picOnlineTrdg.Size = New System.Drawing.Size(45, 45)
        Me.picOnlineTrdg.TabIndex = 2
        Me.picOnlineTrdg.TabStop = False
        '
        'lblHelpdesk
        '
        Me.lblHelpdesk.AutoSize = True
        Me.lblHelpdesk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblHelpdesk.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpdesk.ForeColor = System.Drawing.Color.White
        Me.lblHelpdesk.Location = New System.Drawing.Point(64, 215)
        Me.lblHelpdesk.Name = "lblHelpdesk"
        Me.lblHelpdesk.Size = New System.Drawing.Size(98, 24)
        Me.lblHelpdesk.TabIndex = 1
        Me.lblHelpdesk.Text = "Helpdesk"
        '
        'lblResearch
        '
        Me.lblResearch.AutoSize = True
        Me.lblResearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblResearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResearch.ForeColor = System.Drawing.Color.White
        Me.lblResearch.Location = New System.Drawing.Point(64, 164)
        Me.lblResearch.Name = "lblResearch"
        Me.lblResearch.Size = New System.Drawing.Size(99, 24)
        Me.lblResearch.TabIndex = 1
        Me.lblResearch.Text = "Research"
        '
        'lblOnlineBkOff
        '
        Me.lblOnlineBkOff.AutoSize = True
        Me.lblOnlineBkOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOnlineBkOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnlineBkOff.ForeColor = System.Drawing.Color.White
        Me.lblOnlineBkOff.Location = New System.Drawing.Point(63, 113)
        Me.lblOnlineBkOff.Name = "lblOnlineBkOff"
        Me.lblOnlineBkOff.Size = New System.Drawing.Size(173, 24)
        Me.lblOnlineBkOff.TabIndex = 1
        Me.lblOnlineBkOff.Text = "Online Backoffice"
        '
        'lblOnlineTrdg
        '
        Me.lblOnlineTrdg.AutoSize = True
        Me.lblOnlineTrdg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOnlineTrdg.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnlineTrdg.ForeColor = System.Drawing.Color.White
        Me.lblOnlineTrdg.Location = New System.Drawing.Point(63, 62)
        Me.lblOnlineTrdg.Name = "lblOnlineTrdg"
        Me.lblOnlineTrdg.Size = New System.Drawing.Size(150, 24)
        Me.lblOnlineTrdg.TabIndex = 1
        Me.lblOnlineTrdg.Text = "Online Trading"
        '
        'lblInvest1
        '
        Me.lblInvest1.AutoSize = True
        Me.lblInvest1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvest1.ForeColor = System.Drawing.Color.White
        Me.lblInvest1.Location = New System.Drawing.Point(97, 15)
        Me.lblInvest1.Name = "lblInvest1"
        Me.lblInvest1.Size = New System.Drawing.Size(202, 24)
        Me.lblInvest1.TabIndex = 0
        Me.lblInvest1.Text = "WITH CONFIDENCE"
        '
        'lblInvest
        '
        Me.lblInvest.AutoSize = True
        Me.lblInvest.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvest.ForeColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lblInvest.Location = New System.Drawing.Point(18, 15)
        Me.lblInvest.Name = "lblInvest"
        Me.lblInvest.Size = New System.Drawing.Size(84, 24)
        Me.lblInvest.TabIndex = 0
        Me.lblInvest.Text = "INVEST"
        '
        'pnlLogin
        '
        Me.pnlLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(93, Byte), Integer))
        Me.pnlLogin.Controls.Add(Me.btnLogin)
        Me.pnlLogin.Controls.Add(Me.chkRem)
        Me.pnlLogin.Controls.Add(Me.txtClientCode)
        Me.pnlLogin.Controls.Add(Me.lblClientCode)
        Me.pnlLogin.Controls.Add(Me.lblClientLogin)
        Me.pnlLogin.Location = New System.Drawing.Point(398, 114)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(266, 259)
        Me.pnlLogin.TabIndex = 5
        '
        'btnLogin
        '
        Me.btnLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnLogin.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnLogin.FlatAppearance.BorderSize = 0
        Me.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogin.ForeColor = System.Drawing.Color.White
        Me.btnLogin.Location = New System.Drawing.Point(18, 169)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(230, 32)
        Me.btnLogin.TabIndex = 4
        Me.btnLogin.Text = "LOG IN"
        Me.btnLogin.UseVisualStyleBackColor = False
        '
        'chkRem
        '
        Me.chkRem.AutoSize = True
        Me.chkRem.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRem.ForeColor = System.Drawing.Color.White
        Me.chkRem.Location = New System.Drawing.Point(18, 133)
        Me.chkRem.Name = "chkRem"
        Me.chkRem.Size = New System.Drawing.Size(126, 22)
        Me.chkRem.TabIndex = 3
        Me.chkRem.Text = "Remember Me"
        Me.chkRem.UseVisualStyleBackColor = True
        '
        'txtClientCode
        '
        Me.txtClientCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClientCode.Location = New System.Drawing.Point(18, 101)
        Me.txtClientCode.Name = "txtClientCode"
        Me.txtClientCode.Size = New System.Drawing.Size(230, 26)
        Me.txtClientCode.TabIndex = 2
        '
        'lblClientCode
        '
        Me.lblClientCode.AutoSize = True
        Me.lblClientCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientCode.ForeColor = System.Drawing.Color.White
        Me.lblClientCode.Location = New System.Drawing.Point(14, 78)
        Me.lblClientCode.Name = "lblClientCode"
        Me.lblClientCode.Size = New System.Drawing.Size(102, 20)
        Me.lblClientCode.TabIndex = 1
        Me.lblClientCode.Text = "Client Code"
        '
        'lblClientLogin
        '
        Me.lblClientLogin.AutoSize = True
        Me.lblClientLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientLogin.ForeColor = System.Drawing.Color.White
        Me.lblClientLogin.Location = New System.Drawing.Point(18, 19)
        Me.lblClientLogin.Name = "lblClientLogin"
        Me.lblClientLogin.Size = New System.Drawing.Size(246, 24)
        Me.lblClientLogin.TabIndex = 0
        Me.lblClientLogin.Text = "RALLETIX CLIENT LOGIN"
        '
        'pnlPromo
        '
        Me.pnlPromo.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnlPromo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPromo.Location = New System.Drawing.Point(673, 114)
        Me.pnlPromo.Name = "pnlPromo"
        Me.pnlPromo.Size = New System.Drawing.Size(209, 197)
        Me.pnlPromo.TabIndex = 6
        '
        'pnlLearn
        '
        Me.pnlLearn.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnlLearn.Controls.Add(Me.picInvstHelp)
        Me.pnlLearn.Controls.Add(Me.picTaxSvgGuide)
        Me.pnlLearn.Controls.Add(Me.picInvstBasics)
        Me.pnlLearn.Controls.Add(Me.picProd)
        Me.pnlLearn.Controls.Add(Me.lblInvstHelp)
        Me.pnlLearn.Controls.Add(Me.lblTaxSvgGuide)
        Me.pnlLearn.Controls.Add(Me.lblInvstBasics)
        Me.pnlLearn.Controls.Add(Me.lblProd)
        Me.pnlLearn.Controls.Add(Me.lblLearnAbt)
        Me.pnlLearn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLearn.Location = New System.Drawing.Point(673, 317)
        Me.pnlLearn.Name = "pnlLearn"
        Me.pnlLearn.Size = New System.Drawing.Size(209, 176)
        Me.pnlLearn.TabIndex = 7
        '
        'picInvstHelp
        '
        Me.picInvstHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picInvstHelp.Location = New System.Drawing.Point(9, 135)
        Me.picInvstHelp.Name = "picInvstHelp"
        Me.picInvstHelp.Size = New System.Drawing.Size(35, 35)
        Me.picInvstHelp.TabIndex = 5
        Me.picInvstHelp.TabStop = False
        '
        'picTaxSvgGuide
        '
        Me.picTaxSvgGuide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTaxSvgGuide.Location = New System.Drawing.Point(9, 101)
        Me.picTaxSvgGuide.Name = "picTaxSvgGuide"
        Me.picTaxSvgGuide.Size = New System.Drawing.Size(35, 35)
        Me.picTaxSvgGuide.TabIndex = 4
        Me.picTaxSvgGuide.TabStop = False
        '
        'picInvstBasics
        '
        Me.picInvstBasics.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picInvstBasics.Location = New System.Drawing.Point(9, 67)
        Me.picInvstBasics.Name = "picInvstBasics"
        Me.picInvstBasics.Size = New System.Drawing.Size(35, 35)
        Me.picInvstBasics.TabIndex = 3
        Me.picInvstBasics.TabStop = False
        '
        'picProd
        '
        Me.picProd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picProd.Location = New System.Drawing.Point(9, 33)
        Me.picProd.Name = "picProd"
        Me.picProd.Size = New System.Drawing.Size(35, 35)
        Me.picProd.TabIndex = 3
        Me.picProd.TabStop = False
        '
        'lblInvstHelp
        '
        Me.lblInvstHelp.AutoSize = True
        Me.lblInvstHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInvstHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvstHelp.ForeColor = System.Drawing.Color.White
        Me.lblInvstHelp.Location = New System.Drawing.Point(40, 143)
        Me.lblInvstHelp.Name = "lblInvstHelp"
        Me.lblInvstHelp.Size = New System.Drawing.Size(119, 16)
        Me.lblInvstHelp.TabIndex = 2
        Me.lblInvstHelp.Text = "Investment Help"
        '
        'lblTaxSvgGuide
        '
        Me.lblTaxSvgGuide.AutoSize = True
        Me.lblTaxSvgGuide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTaxSvgGuide.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxSvgGuide.ForeColor = System.Drawing.Color.White
        Me.lblTaxSvgGuide.Location = New System.Drawing.Point(40, 109)
        Me.lblTaxSvgGuide.Name = "lblTaxSvgGuide"
        Me.lblTaxSvgGuide.Size = New System.Drawing.Size(131, 16)
        Me.lblTaxSvgGuide.TabIndex = 2
        Me.lblTaxSvgGuide.Text = "Tax Saving Guide"
        '
        'lblInvstBasics
        '
        Me.lblInvstBasics.AutoSize = True
        Me.lblInvstBasics.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInvstBasics.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvstBasics.ForeColor = System.Drawing.Color.White
        Me.lblInvstBasics.Location = New System.Drawing.Point(40, 75)
        Me.lblInvstBasics.Name = "lblInvstBasics"
        Me.lblInvstBasics.Size = New System.Drawing.Size(121, 16)
        Me.lblInvstBasics.TabIndex = 2
        Me.lblInvstBasics.Text = "Investing Basics"
        '
        'lblProd
        '
        Me.lblProd.AutoSize = True
        Me.lblProd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProd.ForeColor = System.Drawing.Color.White
        Me.lblProd.Location = New System.Drawing.Point(40, 41)
        Me.lblProd.Name = "lblProd"
        Me.lblProd.Size = New System.Drawing.Size(176, 16)
        Me.lblProd.TabIndex = 2
        Me.lblProd.Text = "Our Products && Services"
        '
        'lblLearnAbt
        '
        Me.lblLearnAbt.AutoSize = True
        Me.lblLearnAbt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearnAbt.ForeColor = System.Drawing.Color.White
        Me.lblLearnAbt.Location = New System.Drawing.Point(17, 11)
        Me.lblLearnAbt.Name = "lblLearnAbt"
        Me.lblLearnAbt.Size = New System.Drawing.Size(123, 18)
        Me.lblLearnAbt.TabIndex = 2
        Me.lblLearnAbt.Text = "LEARN ABOUT"
        '
        'pnlSysReq
        '
        Me.pnlSysReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(93, Byte), Integer))
        Me.pnlSysReq.Controls.Add(Me.lblSysReq)
        Me.pnlSysReq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSysReq.Location = New System.Drawing.Point(17, 379)
        Me.pnlSysReq.Name = "pnlSysReq"
        Me.pnlSysReq.Size = New System.Drawing.Size(647, 114)
        Me.pnlSysReq.TabIndex = 8
        '
        'lblSysReq
        '
        Me.lblSysReq.AutoSize = True
        Me.lblSysReq.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysReq.ForeColor = System.Drawing.Color.White
        Me.lblSysReq.Location = New System.Drawing.Point(12, 10)
        Me.lblSysReq.Name = "lblSysReq"
        Me.lblSysReq.Size = New System.Drawing.Size(262, 24)
        Me.lblSysReq.TabIndex = 3
        Me.lblSysReq.Text = "SYSTEM REQUIREMENTS"
        '
        'lblQuickLinks
        '
        Me.lblQuickLinks.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.lblQuickLinks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblQuickLinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuickLinks.ForeColor = System.Drawing.Color.White
        Me.lblQuickLinks.Location = New System.Drawing.Point(2, 2)
        Me.lblQuickLinks.Name = "lblQuickLinks"
        Me.lblQuickLinks.Size = New System.Drawing.Size(125, 26)
        Me.lblQuickLinks.TabIndex = 9
        Me.lblQuickLinks.Text = " QUICK LINKS "
        Me.lblQuickLinks.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlQuickLinks
        '
        Me.pnlQuickLinks.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnlQuickLinks.Controls.Add(Me.lblQuickLinks)
        Me.pnlQuickLinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlQuickLinks.Location = New System.Drawing.Point(718, 62)
        Me.pnlQuickLinks.Name = "pnlQuickLinks"
        Me.pnlQuickLinks.Size = New System.Drawing.Size(131, 29)
        Me.pnlQuickLinks.TabIndex = 10
        '
        'pnlLastUpd
        '
        Me.pnlLastUpd.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnlLastUpd.Controls.Add(Me.lblLastUpd)
        Me.pnlLastUpd.Location = New System.Drawing.Point(601, 43)
        Me.pnlLastUpd.Name = "pnlLastUpd"
        Me.pnlLastUpd.Size = New System.Drawing.Size(263, 40)
        Me.pnlLastUpd.TabIndex = 11
        '
        'lblLastUpd
        '
        Me.lblLastUpd.AutoSize = True
        Me.lblLastUpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUpd.ForeColor = System.Drawing.Color.White
        Me.lblLastUpd.Location = New System.Drawing.Point(3, 12)
        Me.lblLastUpd.Name = "lblLastUpd"
        Me.lblLastUpd.Size = New System.Drawing.Size(105, 15)
        Me.lblLastUpd.TabIndex = 0
        Me.lblLastUpd.Text = "Last Updated - "
        '
        'picQuickLinks
        '
        Me.picQuickLinks.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.picQuickLinks.Location = New System.Drawing.Point(846, 62)
        Me.picQuickLinks.Name = "picQuickLinks"
        Me.picQuickLinks.Size = New System.Drawing.Size(21, 29)
        Me.picQuickLinks.TabIndex = 12
        Me.picQuickLinks.TabStop = False
        '
        'lblHiClient
        '
        Me.lblHiClient.AutoSize = True
        Me.lblHiClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHiClient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.lblHiClient.Location = New System.Drawing.Point(398, 14)
        Me.lblHiClient.Name = "lblHiClient"
        Me.lblHiClient.Size = New System.Drawing.Size(60, 24)
        Me.lblHiClient.TabIndex = 13
        Me.lblHiClient.Text = "Hi ...!"
        Me.lblHiClient.Visible = False
        '
        'pnlMsgBox
        '
        Me.pnlMsgBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlMsgBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMsgBox.Controls.Add(Me.lblLoginMessages)
        Me.pnlMsgBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlMsgBox.Location = New System.Drawing.Point(164, 294)
        Me.pnlMsgBox.Name = "pnlMsgBox"
        Me.pnlMsgBox.Size = New System.Drawing.Size(696, 21)
        Me.pnlMsgBox.TabIndex = 34
        Me.pnlMsgBox.Visible = False
        '
        'lblLoginMessages
        '
        Me.lblLoginMessages.BackColor = System.Drawing.Color.Transparent
        Me.lblLoginMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoginMessages.ForeColor = System.Drawing.Color.Black
        Me.lblLoginMessages.Location = New System.Drawing.Point(4, 8)
        Me.lblLoginMessages.Name = "lblLoginMessages"
        Me.lblLoginMessages.Size = New System.Drawing.Size(696, 20)
        Me.lblLoginMessages.TabIndex = 30
        '
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.pnlProgress.Controls.Add(Me.tabProgress)
        Me.pnlProgress.Location = New System.Drawing.Point(17, 114)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(647, 379)
        Me.pnlProgress.TabIndex = 36
        Me.pnlProgress.Visible = False
        '
        'tabProgress
        '
        Me.tabProgress.Controls.Add(Me.tpgClLogin)
        Me.tabProgress.Controls.Add(Me.tpgOthers)
        Me.tabProgress.Controls.Add(Me.tpgClUtility)
        Me.tabProgress.Controls.Add(Me.tpgblank)
        Me.tabProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabProgress.Font = New System.Drawing.Font("Segoe UI", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabProgress.Location = New System.Drawing.Point(0, 0)
        Me.tabProgress.Name = "tabProgress"
        Me.tabProgress.SelectedIndex = 0
        Me.tabProgress.Size = New System.Drawing.Size(647, 379)
        Me.tabProgress.TabIndex = 0
        '
        'tpgOthers
        '
        Me.tpgOthers.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.tpgOthers.Controls.Add(Me.lblProcessor)
        Me.tpgOthers.Controls.Add(Me.lblSP)
        Me.tpgOthers.Controls.Add(Me.lblNet)
        Me.tpgOthers.Controls.Add(Me.lblRAM)
        Me.tpgOthers.Controls.Add(Me.lblOS)
        Me.tpgOthers.Controls.Add(Me.lblProc1)
        Me.tpgOthers.Controls.Add(Me.lblSP1)
        Me.tpgOthers.Controls.Add(Me.lblNet1)
        Me.tpgOthers.Controls.Add(Me.lblRAM1)
        Me.tpgOthers.Controls.Add(Me.lblOS1)
        Me.tpgOthers.Location = New System.Drawing.Point(4, 32)
        Me.tpgOthers.Name = "tpgOthers"
        Me.tpgOthers.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOthers.Size = New System.Drawing.Size(639, 343)
        Me.tpgOthers.TabIndex = 2
        Me.tpgOthers.Text = "        Others        "
        '
        'lblProcessor
        '
        Me.lblProcessor.AutoSize = True
        Me.lblProcessor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessor.ForeColor = System.Drawing.Color.White
        Me.lblProcessor.Location = New System.Drawing.Point(238, 244)
        Me.lblProcessor.Name = "lblProcessor"
        Me.lblProcessor.Size = New System.Drawing.Size(0, 20)
        Me.lblProcessor.TabIndex = 22
        '
        'lblSP
        '
        Me.lblSP.AutoSize = True
        Me.lblSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSP.ForeColor = System.Drawing.Color.White
        Me.lblSP.Location = New System.Drawing.Point(238, 94)
        Me.lblSP.Name = "lblSP"
        Me.lblSP.Size = New System.Drawing.Size(0, 20)
        Me.lblSP.TabIndex = 21
        '
        'lblNet
        '
        Me.lblNet.AutoSize = True
        Me.lblNet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNet.ForeColor = System.Drawing.Color.White
        Me.lblNet.Location = New System.Drawing.Point(238, 140)
        Me.lblNet.Name = "lblNet"
        Me.lblNet.Size = New System.Drawing.Size(0, 20)
        Me.lblNet.TabIndex = 20
        '
        'lblRAM
        '
        Me.lblRAM.AutoSize = True
        Me.lblRAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRAM.ForeColor = System.Drawing.Color.White
        Me.lblRAM.Location = New System.Drawing.Point(238, 194)
        Me.lblRAM.Name = "lblRAM"
        Me.lblRAM.Size = New System.Drawing.Size(0, 20)
        Me.lblRAM.TabIndex = 19
        '
        'lblOS
        '
        Me.lblOS.AutoSize = True
        Me.lblOS.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOS.ForeColor = System.Drawing.Color.White
        Me.lblOS.Location = New System.Drawing.Point(238, 44)
        Me.lblOS.Name = "lblOS"
        Me.lblOS.Size = New System.Drawing.Size(0, 20)
        Me.lblOS.TabIndex = 18
        '
        'lblProc1
        '
        Me.lblProc1.AutoSize = True
        Me.lblProc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProc1.ForeColor = System.Drawing.Color.White
        Me.lblProc1.Location = New System.Drawing.Point(38, 244)
        Me.lblProc1.Name = "lblProc1"
        Me.lblProc1.Size = New System.Drawing.Size(95, 20)
        Me.lblProc1.TabIndex = 17
        Me.lblProc1.Text = "Processor"
        '
        'lblSP1
        '
        Me.lblSP1.AutoSize = True
        Me.lblSP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSP1.ForeColor = System.Drawing.Color.White
        Me.lblSP1.Location = New System.Drawing.Point(38, 94)
        Me.lblSP1.Name = "lblSP1"
        Me.lblSP1.Size = New System.Drawing.Size(33, 20)
        Me.lblSP1.TabIndex = 16
        Me.lblSP1.Text = "SP"
        '
        'lblNet1
        '
        Me.lblNet1.AutoSize = True
        Me.lblNet1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNet1.ForeColor = System.Drawing.Color.White
        Me.lblNet1.Location = New System.Drawing.Point(38, 144)
        Me.lblNet1.Name = "lblNet1"
        Me.lblNet1.Size = New System.Drawing.Size(113, 20)
        Me.lblNet1.TabIndex = 15
        Me.lblNet1.Text = ".Net Version"
        '
        'lblRAM1
        '
        Me.lblRAM1.AutoSize = True
        Me.lblRAM1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRAM1.ForeColor = System.Drawing.Color.White
        Me.lblRAM1.Location = New System.Drawing.Point(38, 194)
        Me.lblRAM1.Name = "lblRAM1"
        Me.lblRAM1.Size = New System.Drawing.Size(49, 20)
        Me.lblRAM1.TabIndex = 14
        Me.lblRAM1.Text = "RAM"
        '
        'lblOS1
        '
        Me.lblOS1.AutoSize = True
        Me.lblOS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOS1.ForeColor = System.Drawing.Color.White
        Me.lblOS1.Location = New System.Drawing.Point(38, 44)
        Me.lblOS1.Name = "lblOS1"
        Me.lblOS1.Size = New System.Drawing.Size(35, 20)
        Me.lblOS1.TabIndex = 13
        Me.lblOS1.Text = "OS"
        '
        'tpgClUtility
        '
        Me.tpgClUtility.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.tpgClUtility.Controls.Add(Me.tabClUtil)
        Me.tpgClUtility.Location = New System.Drawing.Point(4, 32)
        Me.tpgClUtility.Name = "tpgClUtility"
        Me.tpgClUtility.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgClUtility.Size = New System.Drawing.Size(639, 343)
        Me.tpgClUtility.TabIndex = 1
        Me.tpgClUtility.Text = "      Client Utility      "
        '
        'tabClUtil
        '
        Me.tabClUtil.Controls.Add(Me.tpgFeedServer)
        Me.tabClUtil.Controls.Add(Me.tpgUpdProf)
        Me.tabClUtil.Controls.Add(Me.tpgOthSWare)
        Me.tabClUtil.Location = New System.Drawing.Point(35, 37)
        Me.tabClUtil.Multiline = True
        Me.tabClUtil.Name = "tabClUtil"
        Me.tabClUtil.SelectedIndex = 0
        Me.tabClUtil.Size = New System.Drawing.Size(580, 270)
        Me.tabClUtil.TabIndex = 0
        '
        'tpgFeedServer
        '
        Me.tpgFeedServer.BackColor = System.Drawing.SystemColors.Control
        Me.tpgFeedServer.Controls.Add(Me.lblSBSReg)
        Me.tpgFeedServer.Controls.Add(Me.btnSBS3)
        Me.tpgFeedServer.Controls.Add(Me.btnSBS2)
        Me.tpgFeedServer.Controls.Add(Me.btnSBS1)
        Me.tpgFeedServer.Location = New System.Drawing.Point(4, 32)
        Me.tpgFeedServer.Name = "tpgFeedServer"
        Me.tpgFeedServer.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFeedServer.Size = New System.Drawing.Size(572, 234)
        Me.tpgFeedServer.TabIndex = 1
        Me.tpgFeedServer.Text = "  Feed Server  "
        '
        'lblSBSReg
        '
        Me.lblSBSReg.AutoSize = True
        Me.lblSBSReg.Location = New System.Drawing.Point(168, 141)
        Me.lblSBSReg.Name = "lblSBSReg"
        Me.lblSBSReg.Size = New System.Drawing.Size(0, 25)
        Me.lblSBSReg.TabIndex = 1
        '
        'btnSBS3
        '
        Me.btnSBS3.Location = New System.Drawing.Point(378, 37)
        Me.btnSBS3.Name = "btnSBS3"
        Me.btnSBS3.Size = New System.Drawing.Size(133, 45)
        Me.btnSBS3.TabIndex = 0
        Me.btnSBS3.Text = "SBS3"
        Me.btnSBS3.UseVisualStyleBackColor = True
        '
        'btnSBS2
        '
        Me.btnSBS2.Location = New System.Drawing.Point(214, 37)
        Me.btnSBS2.Name = "btnSBS2"
        Me.btnSBS2.Size = New System.Drawing.Size(133, 45)
        Me.btnSBS2.TabIndex = 0
        Me.btnSBS2.Text = "SBS2"
        Me.btnSBS2.UseVisualStyleBackColor = True
        '
        'btnSBS1
        '
        Me.btnSBS1.Location = New System.Drawing.Point(50, 37)
        Me.btnSBS1.Name = "btnSBS1"
        Me.btnSBS1.Size = New System.Drawing.Size(133, 45)
        Me.btnSBS1.TabIndex = 0
        Me.btnSBS1.Text = "SBS1"
        Me.btnSBS1.UseVisualStyleBackColor = True
        '
        'tpgUpdProf
        '
        Me.tpgUpdProf.BackColor = System.Drawing.SystemColors.Control
        Me.tpgUpdProf.Controls.Add(Me.lblUpdProfile)
        Me.tpgUpdProf.Controls.Add(Me.btnUpdProfile)
        Me.tpgUpdProf.Location = New System.Drawing.Point(4, 32)
        Me.tpgUpdProf.Name = "tpgUpdProf"
        Me.tpgUpdProf.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgUpdProf.Size = New System.Drawing.Size(572, 234)
        Me.tpgUpdProf.TabIndex = 0
        Me.tpgUpdProf.Text = "  Update Profile  "
        '
        'lblUpdProfile
        '
        Me.lblUpdProfile.AutoSize = True
        Me.lblUpdProfile.Location = New System.Drawing.Point(141, 126)
        Me.lblUpdProfile.Name = "lblUpdProfile"
        Me.lblUpdProfile.Size = New System.Drawing.Size(0, 25)
        Me.lblUpdProfile.TabIndex = 2
        '
        'btnUpdProfile
        '
        Me.btnUpdProfile.Location = New System.Drawing.Point(199, 40)
        Me.btnUpdProfile.Name = "btnUpdProfile"
        Me.btnUpdProfile.Size = New System.Drawing.Size(174, 45)
        Me.btnUpdProfile.TabIndex = 1
        Me.btnUpdProfile.Text = "Update Profile"
        Me.btnUpdProfile.UseVisualStyleBackColor = True
        '
        'tpgOthSWare
        '
        Me.tpgOthSWare.Location = New System.Drawing.Point(4, 32)
        Me.tpgOthSWare.Name = "tpgOthSWare"
        Me.tpgOthSWare.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOthSWare.Size = New System.Drawing.Size(572, 234)
        Me.tpgOthSWare.TabIndex = 2
        Me.tpgOthSWare.Text = "  Other Software  "
        '
        'tpgClLogin
        '
        Me.tpgClLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.tpgClLogin.Controls.Add(Me.lblKbps)
        Me.tpgClLogin.Controls.Add(Me.lblChkFilesStatus)
        Me.tpgClLogin.Controls.Add(Me.lblLaunch)
        Me.tpgClLogin.Controls.Add(Me.lblConfFiles)
        Me.tpgClLogin.Controls.Add(Me.lblLaunchStatus)
        Me.tpgClLogin.Controls.Add(Me.lblConfFilesStatus)
        Me.tpgClLogin.Controls.Add(Me.lblChkConfigStatus)
        Me.tpgClLogin.Controls.Add(Me.lblChkConfig)
        Me.tpgClLogin.Controls.Add(Me.lblChkFiles)
        Me.tpgClLogin.Controls.Add(Me.cfgProgress)
        Me.tpgClLogin.Location = New System.Drawing.Point(4, 32)
        Me.tpgClLogin.Name = "tpgClLogin"
        Me.tpgClLogin.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgClLogin.Size = New System.Drawing.Size(639, 343)
        Me.tpgClLogin.TabIndex = 0
        Me.tpgClLogin.Text = "      Client Login      "
        '
        'lblKbps
        '
        Me.lblKbps.AutoSize = True
        Me.lblKbps.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKbps.ForeColor = System.Drawing.Color.White
        Me.lblKbps.Location = New System.Drawing.Point(37, 238)
        Me.lblKbps.Name = "lblKbps"
        Me.lblKbps.Size = New System.Drawing.Size(40, 18)
        Me.lblKbps.TabIndex = 7
        Me.lblKbps.Text = "kbps"
        '
        'lblChkFilesStatus
        '
        Me.lblChkFilesStatus.AutoSize = True
        Me.lblChkFilesStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChkFilesStatus.ForeColor = System.Drawing.Color.White
        Me.lblChkFilesStatus.Location = New System.Drawing.Point(332, 68)
        Me.lblChkFilesStatus.Name = "lblChkFilesStatus"
        Me.lblChkFilesStatus.Size = New System.Drawing.Size(0, 20)
        Me.lblChkFilesStatus.TabIndex = 6
        '
        'lblLaunch
        '
        Me.lblLaunch.AutoSize = True
        Me.lblLaunch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLaunch.ForeColor = System.Drawing.Color.White
        Me.lblLaunch.Location = New System.Drawing.Point(16, 314)
        Me.lblLaunch.Name = "lblLaunch"
        Me.lblLaunch.Size = New System.Drawing.Size(169, 20)
        Me.lblLaunch.TabIndex = 3
        Me.lblLaunch.Text = "Launching Software"
        '
        'lblConfFiles
        '
        Me.lblConfFiles.AutoSize = True
        Me.lblConfFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfFiles.ForeColor = System.Drawing.Color.White
        Me.lblConfFiles.Location = New System.Drawing.Point(16, 267)
        Me.lblConfFiles.Name = "lblConfFiles"
        Me.lblConfFiles.Size = New System.Drawing.Size(213, 20)
        Me.lblConfFiles.TabIndex = 3
        Me.lblConfFiles.Text = "Configuring Support Files"
        '
        'lblLaunchStatus
        '
        Me.lblLaunchStatus.AutoSize = True
        Me.lblLaunchStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLaunchStatus.ForeColor = System.Drawing.Color.White
        Me.lblLaunchStatus.Location = New System.Drawing.Point(342, 316)
        Me.lblLaunchStatus.Name = "lblLaunchStatus"
        Me.lblLaunchStatus.Size = New System.Drawing.Size(0, 20)
        Me.lblLaunchStatus.TabIndex = 2
        '
        'lblConfFilesStatus
        '
        Me.lblConfFilesStatus.AutoSize = True
        Me.lblConfFilesStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfFilesStatus.ForeColor = System.Drawing.Color.White
        Me.lblConfFilesStatus.Location = New System.Drawing.Point(342, 269)
        Me.lblConfFilesStatus.Name = "lblConfFilesStatus"
        Me.lblConfFilesStatus.Size = New System.Drawing.Size(0, 20)
        Me.lblConfFilesStatus.TabIndex = 2
        '
        'lblChkConfigStatus
        '
        Me.lblChkConfigStatus.AutoSize = True
        Me.lblChkConfigStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChkConfigStatus.ForeColor = System.Drawing.Color.White
        Me.lblChkConfigStatus.Location = New System.Drawing.Point(332, 23)
        Me.lblChkConfigStatus.Name = "lblChkConfigStatus"
        Me.lblChkConfigStatus.Size = New System.Drawing.Size(0, 20)
        Me.lblChkConfigStatus.TabIndex = 2
        '
        'lblChkConfig
        '
        Me.lblChkConfig.AutoSize = True
        Me.lblChkConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChkConfig.ForeColor = System.Drawing.Color.White
        Me.lblChkConfig.Location = New System.Drawing.Point(16, 23)
        Me.lblChkConfig.Name = "lblChkConfig"
        Me.lblChkConfig.Size = New System.Drawing.Size(196, 20)
        Me.lblChkConfig.TabIndex = 2
        Me.lblChkConfig.Text = "Checking Configuration"
        '
        'lblChkFiles
        '
        Me.lblChkFiles.AutoSize = True
        Me.lblChkFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChkFiles.ForeColor = System.Drawing.Color.White
        Me.lblChkFiles.Location = New System.Drawing.Point(16, 68)
        Me.lblChkFiles.Name = "lblChkFiles"
        Me.lblChkFiles.Size = New System.Drawing.Size(195, 20)
        Me.lblChkFiles.TabIndex = 2
        Me.lblChkFiles.Text = "Checking Support Files"
        '
        'cfgProgress
        '
        Me.cfgProgress.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.cfgProgress.AllowEditing = False
        Me.cfgProgress.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.cfgProgress.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfgProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cfgProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.cfgProgress.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.cfgProgress.ColumnInfo = "3,0,0,0,0,105,Columns:1{Width:90;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.cfgProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.cfgProgress.ExtendLastCol = True
        Me.cfgProgress.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.cfgProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cfgProgress.ForeColor = System.Drawing.Color.White
        Me.cfgProgress.Location = New System.Drawing.Point(41, 103)
        Me.cfgProgress.Name = "cfgProgress"
        Me.cfgProgress.Rows.Count = 0
        Me.cfgProgress.Rows.DefaultSize = 21
        Me.cfgProgress.Rows.Fixed = 0
        Me.cfgProgress.Size = New System.Drawing.Size(584, 119)
        Me.cfgProgress.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("cfgProgress.Styles"))
        Me.cfgProgress.TabIndex = 5
        '
        'tpgblank
        '
        Me.tpgblank.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(93, Byte), Integer))
        Me.tpgblank.Controls.Add(Me.lblBlank)
        Me.tpgblank.Location = New System.Drawing.Point(4, 32)
        Me.tpgblank.Name = "tpgblank"
        Me.tpgblank.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgblank.Size = New System.Drawing.Size(639, 343)
        Me.tpgblank.TabIndex = 3
        Me.tpgblank.Text = "                        "
        '
        'lblBlank
        '
        Me.lblBlank.AutoSize = True
        Me.lblBlank.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlank.ForeColor = System.Drawing.Color.White
        Me.lblBlank.Location = New System.Drawing.Point(84, 81)
        Me.lblBlank.Name = "lblBlank"
        Me.lblBlank.Size = New System.Drawing.Size(35, 20)
        Me.lblBlank.TabIndex = 14
        Me.lblBlank.Text = "OS"
        '
        'pnlReg
        '
        Me.pnlReg.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.pnlReg.Controls.Add(Me.lblReg)
        Me.pnlReg.Controls.Add(Me.btnBack)
        Me.pnlReg.Controls.Add(Me.btnApply)
        Me.pnlReg.Location = New System.Drawing.Point(17, 114)
        Me.pnlReg.Name = "pnlReg"
        Me.pnlReg.Size = New System.Drawing.Size(647, 379)
        Me.pnlReg.TabIndex = 37
        Me.pnlReg.Visible = False
        '
        'lblReg
        '
        Me.lblReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReg.ForeColor = System.Drawing.Color.White
        Me.lblReg.Location = New System.Drawing.Point(63, 70)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(613, 173)
        Me.lblReg.TabIndex = 3
        Me.lblReg.Text = "Dear Client" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It is mandatory to register your Email ID if you are interested to use Onlin" & _
            "e/ Mobile Trading application." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To Register click on Apply " & _
            "button." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(303, 275)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(230, 32)
        Me.btnBack.TabIndex = 6
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.ForeColor = System.Drawing.Color.White
        Me.btnApply.Location = New System.Drawing.Point(67, 275)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(230, 32)
        Me.btnApply.TabIndex = 5
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.lblHiClient)
        Me.pnlTop.Controls.Add(Me.picQuickLinks)
        Me.pnlTop.Controls.Add(Me.pnlQuickLinks)
        Me.pnlTop.Controls.Add(Me.picProdLogo)
        Me.pnlTop.Location = New System.Drawing.Point(17, 17)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(866, 91)
        Me.pnlTop.TabIndex = 38
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.pnlBottom.Controls.Add(Me.picCompLogo)
        Me.pnlBottom.Controls.Add(Me.pnlLastUpd)
        Me.pnlBottom.ForeColor = System.Drawing.Color.Yellow
        Me.pnlBottom.Location = New System.Drawing.Point(16, 500)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(865, 84)
        Me.pnlBottom.TabIndex = 39
        '
        'pnlQuickLinkMenu
        '
        Me.pnlQuickLinkMenu.BackColor = System.Drawing.Color.Gray
        Me.pnlQuickLinkMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlQuickLinkMenu.Controls.Add(Me.lblUninstall)
        Me.pnlQuickLinkMenu.Controls.Add(Me.lblBWidthNotif)
        Me.pnlQuickLinkMenu.Controls.Add(Me.lblCPUUtil)
        Me.pnlQuickLinkMenu.Controls.Add(Me.lblChkCompat)
        Me.pnlQuickLinkMenu.Controls.Add(Me.lblTestConn)
        Me.pnlQuickLinkMenu.Location = New System.Drawing.Point(699, 108)
        Me.pnlQuickLinkMenu.Name = "pnlQuickLinkMenu"
        Me.pnlQuickLinkMenu.Size = New System.Drawing.Size(185, 138)
        Me.pnlQuickLinkMenu.TabIndex = 14
        Me.pnlQuickLinkMenu.Visible = False
        '
        'lblUninstall
        '
        Me.lblUninstall.AutoSize = True
        Me.lblUninstall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUninstall.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUninstall.ForeColor = System.Drawing.Color.White
        Me.lblUninstall.Location = New System.Drawing.Point(11, 110)
        Me.lblUninstall.Name = "lblUninstall"
        Me.lblUninstall.Size = New System.Drawing.Size(68, 16)
        Me.lblUninstall.TabIndex = 0
        Me.lblUninstall.Text = "Uninstall"
        '
        'lblBWidthNotif
        '
        Me.lblBWidthNotif.AutoSize = True
        Me.lblBWidthNotif.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBWidthNotif.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBWidthNotif.ForeColor = System.Drawing.Color.White
        Me.lblBWidthNotif.Location = New System.Drawing.Point(11, 84)
        Me.lblBWidthNotif.Name = "lblBWidthNotif"
        Me.lblBWidthNotif.Size = New System.Drawing.Size(161, 16)
        Me.lblBWidthNotif.TabIndex = 0
        Me.lblBWidthNotif.Text = "Bandwidth Notification"
        '
        'lblCPUUtil
        '
        Me.lblCPUUtil.AutoSize = True
        Me.lblCPUUtil.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCPUUtil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCPUUtil.ForeColor = System.Drawing.Color.White
        Me.lblCPUUtil.Location = New System.Drawing.Point(11, 58)
        Me.lblCPUUtil.Name = "lblCPUUtil"
        Me.lblCPUUtil.Size = New System.Drawing.Size(111, 16)
        Me.lblCPUUtil.TabIndex = 0
        Me.lblCPUUtil.Text = "CPU Utilization"
        '
        'lblChkCompat
        '
        Me.lblChkCompat.AutoSize = True
        Me.lblChkCompat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblChkCompat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChkCompat.ForeColor = System.Drawing.Color.White
        Me.lblChkCompat.Location = New System.Drawing.Point(11, 32)
        Me.lblChkCompat.Name = "lblChkCompat"
        Me.lblChkCompat.Size = New System.Drawing.Size(145, 16)
        Me.lblChkCompat.TabIndex = 0
        Me.lblChkCompat.Text = "Check Compatibility"
        '
        'lblTestConn
        '
        Me.lblTestConn.AutoSize = True
        Me.lblTestConn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTestConn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestConn.ForeColor = System.Drawing.Color.White
        Me.lblTestConn.Location = New System.Drawing.Point(11, 5)
        Me.lblTestConn.Name = "lblTestConn"
        Me.lblTestConn.Size = New System.Drawing.Size(120, 16)
        Me.lblTestConn.TabIndex = 0
        Me.lblTestConn.Text = "Test Connection"
        '
        'picSplash
        '
        Me.picSplash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSplash.Location = New System.Drawing.Point(0, 0)
        Me.picSplash.Name = "picSplash"
        Me.picSplash.Size = New System.Drawing.Size(900, 600)
        Me.picSplash.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSplash.TabIndex = 40
        Me.picSplash.TabStop = False
        '
        'frmMainWnd
        '
        Me.AcceptButton = Me.btnLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.picSplash)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.pnlInvest)
        Me.Controls.Add(Me.pnlQuickLinkMenu)
        Me.Controls.Add(Me.pnlSysReq)
        Me.Controls.Add(Me.picMin)
        Me.Controls.Add(Me.picClose)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlPromo)
        Me.Controls.Add(Me.pnlLearn)
        Me.Controls.Add(Me.pnlMsgBox)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlReg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMainWnd"
        Me.Text = "Calmevia-Trade Manager"
        CType(Me.picProdLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCompLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInvest.ResumeLayout(False)
        Me.pnlInvest.PerformLayout()
        CType(Me.picHelpdesk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picResearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOnlineBkOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOnlineTrdg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLogin.ResumeLayout(False)
        Me.pnlLogin.PerformLayout()
        Me.pnlLearn.ResumeLayout(False)
        Me.pnlLearn.PerformLayout()
        CType(Me.picInvstHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTaxSvgGuide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInvstBasics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picProd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSysReq.ResumeLayout(False)
        Me.pnlSysReq.PerformLayout()
        Me.pnlQuickLinks.ResumeLayout(False)
        Me.pnlLastUpd.ResumeLayout(False)
        Me.pnlLastUpd.PerformLayout()
        CType(Me.picQuickLinks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMsgBox.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.tabProgress.ResumeLayout(False)
        Me.tpgOthers.ResumeLayout(False)
        Me.tpgOthers.PerformLayout()
        Me.tpgClUtility.ResumeLayout(False)
        Me.tabClUtil.ResumeLayout(False)
        Me.tpgFeedServer.ResumeLayout(False)
        Me.tpgFeedServer.PerformLayout()
        Me.tpgUpdProf.ResumeLayout(False)
        Me.tpgUpdProf.PerformLayout()
        Me.tpgClLogin.ResumeLayout(False)
        Me.tpgClLogin.PerformLayout()
        CType(Me.cfgProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgblank.ResumeLayout(False)
        Me.tpgblank.PerformLayout()
        Me.pnlReg.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlQuickLinkMenu.ResumeLayout(False)
        Me.pnlQuickLinkMenu.PerformLayout()
        CType(Me.picSplash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
