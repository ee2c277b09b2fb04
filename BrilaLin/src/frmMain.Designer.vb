Imports Infragistics.Win.UltraWinTabControl
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab16 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab17 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(True)
        Dim UltraTab15 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.iGridDirect = New EvteRio.Windows.iGridLib.iGrid()
        Me.cmDirect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDirectCheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDirectUnCheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle()
        Me.ImageList24 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdSlideShow = New System.Windows.Forms.Button()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.IGridStats = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle1 = New EvteRio.Windows.iGridLib.iGColHdrStyle()
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.IGridGameOutline = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle2 = New EvteRio.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle2 = New EvteRio.Windows.iGridLib.iGColHdrStyle()
        Me.UltraTabPageControl14 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.IGridMusic = New EvteRio.Windows.iGridLib.iGrid()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblTextAnswers = New System.Windows.Forms.PictureBox()
        Me.pnlPreviewBig = New System.Windows.Forms.Panel()
        Me.cmdPeek = New Infragistics.Win.Misc.UltraButton()
        Me.lblTextQuestion = New System.Windows.Forms.Label()
        Me.pnlSolution = New System.Windows.Forms.Panel()
        Me.rbTextSolution = New System.Windows.Forms.RichTextBox()
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.iGridAnswers = New EvteRio.Windows.iGridLib.iGrid()
        Me.UltraTabPageControl12 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.iGridWinners = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle3 = New EvteRio.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle3 = New EvteRio.Windows.iGridLib.iGColHdrStyle()
        Me.pnlWinners = New System.Windows.Forms.Panel()
        Me.btShowWinners = New Infragistics.Win.Misc.UltraButton()
        Me.btShowStandings = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.iGridBonus = New EvteRio.Windows.iGridLib.iGrid()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btAudioReset = New System.Windows.Forms.Button()
        Me.btSoundCheck = New System.Windows.Forms.Button()
        Me.TavernIcon = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbLegacy800 = New System.Windows.Forms.RadioButton()
        Me.rbNative = New System.Windows.Forms.RadioButton()
        Me.lblStageInfo = New System.Windows.Forms.Label()
        Me.lblStage = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.bResetScreen = New System.Windows.Forms.Button()
        Me.cmdUseWired = New System.Windows.Forms.Button()
        Me.cmdUnlockGame = New System.Windows.Forms.Button()
        Me.cmdResetWindow = New System.Windows.Forms.Button()
        Me.UltraTabPageControl13 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Peek = New System.Windows.Forms.WebBrowser()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCommands = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNextAction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFastKeys = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnableTouchScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SkipPlaySongToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomateSlidesOnHostButtonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseMusicInGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRefreshAds = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsTeams = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolScores = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManageScreensToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HTMLPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetGameScreensToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectHTMLBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.VerifyMusicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblRapidOutput = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCurtainText = New System.Windows.Forms.Label()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.btmLeaderBoard = New Infragistics.Win.Misc.UltraButton()
        Me.btnPlaySong = New Infragistics.Win.Misc.UltraButton()
        Me.cmPlayButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRestartSong = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStopSong = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNextSong = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTimersClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTimersClearRemaining = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkShowTimer = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblRapidEntry = New System.Windows.Forms.Label()
        Me.txtRapidEntry = New System.Windows.Forms.TextBox()
        Me.cmdChangeTeams = New Infragistics.Win.Misc.UltraButton()
        Me.cmdNext = New Infragistics.Win.Misc.UltraButton()
        Me.cmBigButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuScreenActions = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.lblRemainingLabel = New System.Windows.Forms.Label()
        Me.lblElapsedLabel = New System.Windows.Forms.Label()
        Me.lblTimeRemaining = New System.Windows.Forms.Label()
        Me.lblTimeElapsed = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.sbHost = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbVenue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbGame = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbTeams = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbPlayers = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.uTabsLeft = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.uTabsRight = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.tmrClock = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPeek = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSlideShow = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerResetLock = New System.Windows.Forms.Timer(Me.components)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle2 = New EvteRio.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle3 = New EvteRio.Windows.iGridLib.iGCellStyle()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.iGridDirect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmDirect.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.IGridStats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl11.SuspendLayout()
        CType(Me.IGridGameOutline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl14.SuspendLayout()
        CType(Me.IGridMusic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.lblTextAnswers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSolution.SuspendLayout()
        Me.UltraTabPageControl10.SuspendLayout()
        CType(Me.iGridAnswers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl12.SuspendLayout()
        CType(Me.iGridWinners, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWinners.SuspendLayout()
        Me.UltraTabPageControl9.SuspendLayout()
        CType(Me.iGridBonus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TavernIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.UltraTabPageControl13.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.cmPlayButton.SuspendLayout()
        CType(Me.chkShowTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmBigButton.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.uTabsLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uTabsLeft.SuspendLayout()
        CType(Me.uTabsRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uTabsRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.iGridDirect)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdSlideShow)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 45)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(412, 526)
        '
        'iGridDirect
        '
        Me.iGridDirect.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.[Default]
        Me.iGridDirect.ContextMenuStrip = Me.cmDirect
        Me.iGridDirect.DefaultAutoGroupRow.Height = 24
        Me.iGridDirect.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGridDirect.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGridDirect.DefaultRow.Height = 24
        Me.iGridDirect.DefaultRow.NormalCellHeight = 24
        Me.iGridDirect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridDirect.Header.Height = 41
        Me.iGridDirect.ImageList = Me.ImageList24
        Me.iGridDirect.Location = New System.Drawing.Point(0, 0)
        Me.iGridDirect.Name = "iGridDirect"
        Me.iGridDirect.Size = New System.Drawing.Size(412, 483)
        Me.iGridDirect.TabIndex = 3
        '
        'cmDirect
        '
        Me.cmDirect.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmDirect.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmDirect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDirectCheckAll, Me.mnuDirectUnCheckAll})
        Me.cmDirect.Name = "cmDirect"
        Me.cmDirect.Size = New System.Drawing.Size(243, 92)
        '
        'mnuDirectCheckAll
        '
        Me.mnuDirectCheckAll.Name = "mnuDirectCheckAll"
        Me.mnuDirectCheckAll.Size = New System.Drawing.Size(242, 44)
        Me.mnuDirectCheckAll.Text = "Check All"
        '
        'mnuDirectUnCheckAll
        '
        Me.mnuDirectUnCheckAll.Name = "mnuDirectUnCheckAll"
        Me.mnuDirectUnCheckAll.Size = New System.Drawing.Size(242, 44)
        Me.mnuDirectUnCheckAll.Text = "Uncheck All"
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.IGrid1DefaultColHdrStyle.TextFormatFlags = EvteRio.Windows.iGridLib.iGStringFormatFlags.NoWrap
        '
        'ImageList24
        '
        Me.ImageList24.ImageStream = CType(resources.GetObject("ImageList24.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList24.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList24.Images.SetKeyName(0, "document_plain.png")
        Me.ImageList24.Images.SetKeyName(1, "document_gear.png")
        '
        'cmdSlideShow
        '
        Me.cmdSlideShow.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cmdSlideShow.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSlideShow.Location = New System.Drawing.Point(0, 483)
        Me.cmdSlideShow.Name = "cmdSlideShow"
        Me.cmdSlideShow.Size = New System.Drawing.Size(412, 43)
        Me.cmdSlideShow.TabIndex = 2
        Me.cmdSlideShow.Text = "Run Slide Show"
        Me.cmdSlideShow.UseVisualStyleBackColor = True
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.IGridStats)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(412, 526)
        '
        'IGridStats
        '
        Me.IGridStats.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.[Default]
        Me.IGridStats.DefaultAutoGroupRow.Height = 24
        Me.IGridStats.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.IGridStats.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.IGridStats.DefaultRow.Height = 24
        Me.IGridStats.DefaultRow.NormalCellHeight = 24
        Me.IGridStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IGridStats.Header.Height = 41
        Me.IGridStats.Location = New System.Drawing.Point(0, 0)
        Me.IGridStats.Name = "IGridStats"
        Me.IGridStats.Size = New System.Drawing.Size(412, 526)
        Me.IGridStats.TabIndex = 0
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.IGridGameOutline)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(412, 526)
        '
        'IGridGameOutline
        '
        Me.IGridGameOutline.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.[Default]
        Me.IGridGameOutline.DefaultAutoGroupRow.Height = 24
        Me.IGridGameOutline.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.IGridGameOutline.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.IGridGameOutline.DefaultRow.Height = 24
        Me.IGridGameOutline.DefaultRow.NormalCellHeight = 24
        Me.IGridGameOutline.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IGridGameOutline.Header.Height = 41
        Me.IGridGameOutline.Location = New System.Drawing.Point(0, 0)
        Me.IGridGameOutline.Name = "IGridGameOutline"
        Me.IGridGameOutline.Size = New System.Drawing.Size(412, 526)
        Me.IGridGameOutline.TabIndex = 15
        '
        'UltraTabPageControl14
        '
        Me.UltraTabPageControl14.Controls.Add(Me.IGridMusic)
        Me.UltraTabPageControl14.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl14.Name = "UltraTabPageControl14"
        Me.UltraTabPageControl14.Size = New System.Drawing.Size(412, 526)
        '
        'IGridMusic
        '
        Me.IGridMusic.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.[Default]
        Me.IGridMusic.DefaultAutoGroupRow.Height = 24
        Me.IGridMusic.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.IGridMusic.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.IGridMusic.DefaultRow.Height = 24
        Me.IGridMusic.DefaultRow.NormalCellHeight = 24
        Me.IGridMusic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IGridMusic.Header.Height = 41
        Me.IGridMusic.Location = New System.Drawing.Point(0, 0)
        Me.IGridMusic.Name = "IGridMusic"
        Me.IGridMusic.Size = New System.Drawing.Size(412, 526)
        Me.IGridMusic.TabIndex = 15
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.lblTextAnswers)
        Me.UltraTabPageControl5.Controls.Add(Me.pnlPreviewBig)
        Me.UltraTabPageControl5.Controls.Add(Me.cmdPeek)
        Me.UltraTabPageControl5.Controls.Add(Me.lblTextQuestion)
        Me.UltraTabPageControl5.Controls.Add(Me.pnlSolution)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(990, 526)
        '
        'lblTextAnswers
        '
        Me.lblTextAnswers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTextAnswers.Location = New System.Drawing.Point(0, 110)
        Me.lblTextAnswers.Name = "lblTextAnswers"
        Me.lblTextAnswers.Size = New System.Drawing.Size(990, 214)
        Me.lblTextAnswers.TabIndex = 22
        Me.lblTextAnswers.TabStop = False
        '
        'pnlPreviewBig
        '
        Me.pnlPreviewBig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlPreviewBig.Location = New System.Drawing.Point(0, 0)
        Me.pnlPreviewBig.Name = "pnlPreviewBig"
        Me.pnlPreviewBig.Size = New System.Drawing.Size(200, 100)
        Me.pnlPreviewBig.TabIndex = 0
        '
        'cmdPeek
        '
        Me.cmdPeek.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cmdPeek.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPeek.Location = New System.Drawing.Point(0, 324)
        Me.cmdPeek.Name = "cmdPeek"
        Me.cmdPeek.Size = New System.Drawing.Size(990, 43)
        Me.cmdPeek.TabIndex = 16
        Me.cmdPeek.Text = "Peek"
        '
        'lblTextQuestion
        '
        Me.lblTextQuestion.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblTextQuestion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTextQuestion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTextQuestion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTextQuestion.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextQuestion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTextQuestion.Location = New System.Drawing.Point(0, 0)
        Me.lblTextQuestion.Name = "lblTextQuestion"
        Me.lblTextQuestion.Padding = New System.Windows.Forms.Padding(10)
        Me.lblTextQuestion.Size = New System.Drawing.Size(990, 110)
        Me.lblTextQuestion.TabIndex = 18
        Me.lblTextQuestion.Text = "lblTextQuestion"
        Me.lblTextQuestion.UseMnemonic = False
        '
        'pnlSolution
        '
        Me.pnlSolution.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSolution.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSolution.Controls.Add(Me.rbTextSolution)
        Me.pnlSolution.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSolution.Location = New System.Drawing.Point(0, 367)
        Me.pnlSolution.Name = "pnlSolution"
        Me.pnlSolution.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.pnlSolution.Size = New System.Drawing.Size(990, 159)
        Me.pnlSolution.TabIndex = 21
        '
        'rbTextSolution
        '
        Me.rbTextSolution.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rbTextSolution.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbTextSolution.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTextSolution.Location = New System.Drawing.Point(10, 10)
        Me.rbTextSolution.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.rbTextSolution.Name = "rbTextSolution"
        Me.rbTextSolution.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.rbTextSolution.Size = New System.Drawing.Size(978, 147)
        Me.rbTextSolution.TabIndex = 0
        Me.rbTextSolution.Text = ""
        '
        'UltraTabPageControl10
        '
        Me.UltraTabPageControl10.Controls.Add(Me.iGridAnswers)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(990, 526)
        '
        'iGridAnswers
        '
        Me.iGridAnswers.DefaultAutoGroupRow.Height = 24
        Me.iGridAnswers.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGridAnswers.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGridAnswers.DefaultRow.Height = 24
        Me.iGridAnswers.DefaultRow.NormalCellHeight = 24
        Me.iGridAnswers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridAnswers.Header.Height = 41
        Me.iGridAnswers.Location = New System.Drawing.Point(0, 0)
        Me.iGridAnswers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.iGridAnswers.Name = "iGridAnswers"
        Me.iGridAnswers.Size = New System.Drawing.Size(990, 526)
        Me.iGridAnswers.TabIndex = 3
        '
        'UltraTabPageControl12
        '
        Me.UltraTabPageControl12.Controls.Add(Me.iGridWinners)
        Me.UltraTabPageControl12.Controls.Add(Me.pnlWinners)
        Me.UltraTabPageControl12.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl12.Name = "UltraTabPageControl12"
        Me.UltraTabPageControl12.Size = New System.Drawing.Size(990, 526)
        '
        'iGridWinners
        '
        Me.iGridWinners.DefaultAutoGroupRow.Height = 24
        Me.iGridWinners.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle3
        Me.iGridWinners.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle3
        Me.iGridWinners.DefaultRow.Height = 24
        Me.iGridWinners.DefaultRow.NormalCellHeight = 24
        Me.iGridWinners.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridWinners.Header.Height = 41
        Me.iGridWinners.Location = New System.Drawing.Point(0, 86)
        Me.iGridWinners.Name = "iGridWinners"
        Me.iGridWinners.Size = New System.Drawing.Size(990, 440)
        Me.iGridWinners.TabIndex = 2
        '
        'pnlWinners
        '
        Me.pnlWinners.Controls.Add(Me.btShowWinners)
        Me.pnlWinners.Controls.Add(Me.btShowStandings)
        Me.pnlWinners.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlWinners.Location = New System.Drawing.Point(0, 0)
        Me.pnlWinners.Name = "pnlWinners"
        Me.pnlWinners.Size = New System.Drawing.Size(990, 86)
        Me.pnlWinners.TabIndex = 1
        '
        'btShowWinners
        '
        Me.btShowWinners.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btShowWinners.Location = New System.Drawing.Point(22, 8)
        Me.btShowWinners.Name = "btShowWinners"
        Me.btShowWinners.Size = New System.Drawing.Size(163, 72)
        Me.btShowWinners.TabIndex = 17
        Me.btShowWinners.Text = "Show Winners"
        '
        'btShowStandings
        '
        Me.btShowStandings.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btShowStandings.Location = New System.Drawing.Point(191, 8)
        Me.btShowStandings.Name = "btShowStandings"
        Me.btShowStandings.Size = New System.Drawing.Size(163, 72)
        Me.btShowStandings.TabIndex = 16
        Me.btShowStandings.Text = "Show Final Standings"
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.iGridBonus)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(990, 526)
        '
        'iGridBonus
        '
        Me.iGridBonus.DefaultAutoGroupRow.Height = 24
        Me.iGridBonus.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGridBonus.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGridBonus.DefaultRow.Height = 24
        Me.iGridBonus.DefaultRow.NormalCellHeight = 24
        Me.iGridBonus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridBonus.Header.Height = 41
        Me.iGridBonus.Location = New System.Drawing.Point(0, 0)
        Me.iGridBonus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.iGridBonus.Name = "iGridBonus"
        Me.iGridBonus.Size = New System.Drawing.Size(990, 526)
        Me.iGridBonus.TabIndex = 4
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl4.Controls.Add(Me.TavernIcon)
        Me.UltraTabPageControl4.Controls.Add(Me.Label1)
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(1, 45)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(990, 526)
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Azure
        Me.GroupBox3.Controls.Add(Me.btAudioReset)
        Me.GroupBox3.Controls.Add(Me.btSoundCheck)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 213)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(440, 158)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Audio Controls"
        '
        'btAudioReset
        '
        Me.btAudioReset.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAudioReset.Location = New System.Drawing.Point(22, 52)
        Me.btAudioReset.Name = "btAudioReset"
        Me.btAudioReset.Size = New System.Drawing.Size(104, 64)
        Me.btAudioReset.TabIndex = 1
        Me.btAudioReset.Text = "Audio Reset"
        Me.btAudioReset.UseVisualStyleBackColor = True
        '
        'btSoundCheck
        '
        Me.btSoundCheck.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSoundCheck.Location = New System.Drawing.Point(153, 52)
        Me.btSoundCheck.Name = "btSoundCheck"
        Me.btSoundCheck.Size = New System.Drawing.Size(104, 64)
        Me.btSoundCheck.TabIndex = 3
        Me.btSoundCheck.Text = "Sound Check"
        Me.btSoundCheck.UseVisualStyleBackColor = True
        '
        'TavernIcon
        '
        Me.TavernIcon.Location = New System.Drawing.Point(616, 260)
        Me.TavernIcon.Name = "TavernIcon"
        Me.TavernIcon.Size = New System.Drawing.Size(100, 50)
        Me.TavernIcon.TabIndex = 18
        Me.TavernIcon.TabStop = False
        Me.TavernIcon.Visible = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(129, 388)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(495, 51)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "WARNING:  When the wireless game screen is activated, Internet access from this ma" & _
    "chine may be unavailable."
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.rbLegacy800)
        Me.GroupBox1.Controls.Add(Me.rbNative)
        Me.GroupBox1.Controls.Add(Me.lblStageInfo)
        Me.GroupBox1.Controls.Add(Me.lblStage)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(488, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(213, 185)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Game Screen Resolution:"
        Me.GroupBox1.Visible = False
        '
        'rbLegacy800
        '
        Me.rbLegacy800.AutoSize = True
        Me.rbLegacy800.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbLegacy800.Location = New System.Drawing.Point(26, 148)
        Me.rbLegacy800.Name = "rbLegacy800"
        Me.rbLegacy800.Size = New System.Drawing.Size(270, 33)
        Me.rbLegacy800.TabIndex = 16
        Me.rbLegacy800.Text = "Legacy 800x600 (4:3)"
        Me.rbLegacy800.UseVisualStyleBackColor = True
        '
        'rbNative
        '
        Me.rbNative.AutoSize = True
        Me.rbNative.Checked = True
        Me.rbNative.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNative.Location = New System.Drawing.Point(26, 119)
        Me.rbNative.Name = "rbNative"
        Me.rbNative.Size = New System.Drawing.Size(143, 33)
        Me.rbNative.TabIndex = 14
        Me.rbNative.TabStop = True
        Me.rbNative.Text = "HD (16:9)"
        Me.rbNative.UseVisualStyleBackColor = True
        '
        'lblStageInfo
        '
        Me.lblStageInfo.AutoSize = True
        Me.lblStageInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblStageInfo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStageInfo.Location = New System.Drawing.Point(19, 31)
        Me.lblStageInfo.Name = "lblStageInfo"
        Me.lblStageInfo.Size = New System.Drawing.Size(403, 29)
        Me.lblStageInfo.TabIndex = 13
        Me.lblStageInfo.Text = "Trivia Resolution (Screen Resolution)"
        '
        'lblStage
        '
        Me.lblStage.AutoSize = True
        Me.lblStage.BackColor = System.Drawing.Color.Transparent
        Me.lblStage.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStage.Location = New System.Drawing.Point(19, 60)
        Me.lblStage.Name = "lblStage"
        Me.lblStage.Size = New System.Drawing.Size(73, 29)
        Me.lblStage.TabIndex = 12
        Me.lblStage.Text = "Stage"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Azure
        Me.GroupBox2.Controls.Add(Me.bResetScreen)
        Me.GroupBox2.Controls.Add(Me.cmdUseWired)
        Me.GroupBox2.Controls.Add(Me.cmdUnlockGame)
        Me.GroupBox2.Controls.Add(Me.cmdResetWindow)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 21)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 156)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Wired Game Screen"
        '
        'bResetScreen
        '
        Me.bResetScreen.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bResetScreen.Location = New System.Drawing.Point(283, 52)
        Me.bResetScreen.Name = "bResetScreen"
        Me.bResetScreen.Size = New System.Drawing.Size(114, 64)
        Me.bResetScreen.TabIndex = 4
        Me.bResetScreen.Text = "Refresh Game Screen"
        Me.bResetScreen.UseVisualStyleBackColor = True
        Me.bResetScreen.Visible = False
        '
        'cmdUseWired
        '
        Me.cmdUseWired.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUseWired.Location = New System.Drawing.Point(22, 52)
        Me.cmdUseWired.Name = "cmdUseWired"
        Me.cmdUseWired.Size = New System.Drawing.Size(104, 64)
        Me.cmdUseWired.TabIndex = 1
        Me.cmdUseWired.Text = "Close Game Screen"
        Me.cmdUseWired.UseVisualStyleBackColor = True
        '
        'cmdUnlockGame
        '
        Me.cmdUnlockGame.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnlockGame.Location = New System.Drawing.Point(153, 52)
        Me.cmdUnlockGame.Name = "cmdUnlockGame"
        Me.cmdUnlockGame.Size = New System.Drawing.Size(104, 64)
        Me.cmdUnlockGame.TabIndex = 3
        Me.cmdUnlockGame.Text = "Lock/Unlock"
        Me.cmdUnlockGame.UseVisualStyleBackColor = True
        '
        'cmdResetWindow
        '
        Me.cmdResetWindow.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResetWindow.Location = New System.Drawing.Point(283, 52)
        Me.cmdResetWindow.Name = "cmdResetWindow"
        Me.cmdResetWindow.Size = New System.Drawing.Size(92, 64)
        Me.cmdResetWindow.TabIndex = 2
        Me.cmdResetWindow.Text = "Reset Position"
        Me.cmdResetWindow.UseVisualStyleBackColor = True
        '
        'UltraTabPageControl13
        '
        Me.UltraTabPageControl13.Controls.Add(Me.Peek)
        Me.UltraTabPageControl13.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl13.Name = "UltraTabPageControl13"
        Me.UltraTabPageControl13.Size = New System.Drawing.Size(990, 526)
        '
        'Peek
        '
        Me.Peek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Peek.Location = New System.Drawing.Point(0, 0)
        Me.Peek.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Peek.Name = "Peek"
        Me.Peek.Size = New System.Drawing.Size(990, 526)
        Me.Peek.TabIndex = 0
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(845, 480)
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(845, 480)
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(727, 710)
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(727, 710)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuCommands, Me.mnuView, Me.mnuTools, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1414, 31)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(47, 27)
        Me.mnuFile.Text = "File"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(119, 30)
        Me.mnuFileExit.Text = "Exit"
        '
        'mnuCommands
        '
        Me.mnuCommands.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNextAction, Me.ToolStripSeparator3, Me.mnuFastKeys, Me.EnableTouchScreenToolStripMenuItem, Me.SkipPlaySongToolStripMenuItem, Me.AutomateSlidesOnHostButtonToolStripMenuItem, Me.UseMusicInGameToolStripMenuItem})
        Me.mnuCommands.Name = "mnuCommands"
        Me.mnuCommands.Size = New System.Drawing.Size(109, 27)
        Me.mnuCommands.Text = "Commands"
        '
        'mnuNextAction
        '
        Me.mnuNextAction.Name = "mnuNextAction"
        Me.mnuNextAction.Size = New System.Drawing.Size(429, 30)
        Me.mnuNextAction.Text = "Next Action"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(426, 6)
        '
        'mnuFastKeys
        '
        Me.mnuFastKeys.Name = "mnuFastKeys"
        Me.mnuFastKeys.Size = New System.Drawing.Size(429, 30)
        Me.mnuFastKeys.Text = "Enable Fast Keys (Right Arrow for Next Slide)"
        '
        'EnableTouchScreenToolStripMenuItem
        '
        Me.EnableTouchScreenToolStripMenuItem.Name = "EnableTouchScreenToolStripMenuItem"
        Me.EnableTouchScreenToolStripMenuItem.Size = New System.Drawing.Size(429, 30)
        Me.EnableTouchScreenToolStripMenuItem.Text = "Enable TouchScreen"
        '
        'SkipPlaySongToolStripMenuItem
        '
        Me.SkipPlaySongToolStripMenuItem.Name = "SkipPlaySongToolStripMenuItem"
        Me.SkipPlaySongToolStripMenuItem.Size = New System.Drawing.Size(429, 30)
        Me.SkipPlaySongToolStripMenuItem.Text = "Skip Play Song"
        '
        'AutomateSlidesOnHostButtonToolStripMenuItem
        '
        Me.AutomateSlidesOnHostButtonToolStripMenuItem.Name = "AutomateSlidesOnHostButtonToolStripMenuItem"
        Me.AutomateSlidesOnHostButtonToolStripMenuItem.Size = New System.Drawing.Size(429, 30)
        Me.AutomateSlidesOnHostButtonToolStripMenuItem.Text = "Automate Slides On Host Button"
        '
        'UseMusicInGameToolStripMenuItem
        '
        Me.UseMusicInGameToolStripMenuItem.Name = "UseMusicInGameToolStripMenuItem"
        Me.UseMusicInGameToolStripMenuItem.Size = New System.Drawing.Size(429, 30)
        Me.UseMusicInGameToolStripMenuItem.Text = "Use Music in Game"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewRefreshAds})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(58, 27)
        Me.mnuView.Text = "View"
        '
        'mnuViewRefreshAds
        '
        Me.mnuViewRefreshAds.Name = "mnuViewRefreshAds"
        Me.mnuViewRefreshAds.Size = New System.Drawing.Size(309, 30)
        Me.mnuViewRefreshAds.Text = "Refresh Direct-to-Screen List"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsTeams, Me.ToolStripSeparator1, Me.mnuToolScores, Me.ToolStripSeparator2, Me.ManageScreensToolStripMenuItem, Me.ToolStripSeparator6, Me.mnuToolsProperties, Me.DebugToolStripMenuItem, Me.HTMLPreviewToolStripMenuItem, Me.ResetGameScreensToolStripMenuItem, Me.SelectHTMLBrowserToolStripMenuItem, Me.ToolStripSeparator7, Me.VerifyMusicToolStripMenuItem})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(60, 27)
        Me.mnuTools.Text = "Tools"
        '
        'mnuToolsTeams
        '
        Me.mnuToolsTeams.Name = "mnuToolsTeams"
        Me.mnuToolsTeams.Size = New System.Drawing.Size(295, 30)
        Me.mnuToolsTeams.Text = "Manage Teams"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(292, 6)
        '
        'mnuToolScores
        '
        Me.mnuToolScores.Name = "mnuToolScores"
        Me.mnuToolScores.Size = New System.Drawing.Size(295, 30)
        Me.mnuToolScores.Text = "Manage Scores"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(292, 6)
        '
        'ManageScreensToolStripMenuItem
        '
        Me.ManageScreensToolStripMenuItem.Name = "ManageScreensToolStripMenuItem"
        Me.ManageScreensToolStripMenuItem.Size = New System.Drawing.Size(295, 30)
        Me.ManageScreensToolStripMenuItem.Text = "Manage Screens"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(292, 6)
        '
        'mnuToolsProperties
        '
        Me.mnuToolsProperties.Name = "mnuToolsProperties"
        Me.mnuToolsProperties.Size = New System.Drawing.Size(295, 30)
        Me.mnuToolsProperties.Text = "Properties"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(295, 30)
        Me.DebugToolStripMenuItem.Text = "Debug"
        '
        'HTMLPreviewToolStripMenuItem
        '
        Me.HTMLPreviewToolStripMenuItem.Name = "HTMLPreviewToolStripMenuItem"
        Me.HTMLPreviewToolStripMenuItem.Size = New System.Drawing.Size(295, 30)
        Me.HTMLPreviewToolStripMenuItem.Text = "HTML Preview"
        '
        'ResetGameScreensToolStripMenuItem
        '
        Me.ResetGameScreensToolStripMenuItem.Name = "ResetGameScreensToolStripMenuItem"
        Me.ResetGameScreensToolStripMenuItem.Size = New System.Drawing.Size(295, 30)
        Me.ResetGameScreensToolStripMenuItem.Text = "Reset HTML Game Screens"
        '
        'SelectHTMLBrowserToolStripMenuItem
        '
        Me.SelectHTMLBrowserToolStripMenuItem.Name = "SelectHTMLBrowserToolStripMenuItem"
        Me.SelectHTMLBrowserToolStripMenuItem.Size = New System.Drawing.Size(295, 30)
        Me.SelectHTMLBrowserToolStripMenuItem.Text = "Select HTML Browser"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(292, 6)
        '
        'VerifyMusicToolStripMenuItem
        '
        Me.VerifyMusicToolStripMenuItem.Name = "VerifyMusicToolStripMenuItem"
        Me.VerifyMusicToolStripMenuItem.Size = New System.Drawing.Size(295, 30)
        Me.VerifyMusicToolStripMenuItem.Text = "Verify Music"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(57, 27)
        Me.mnuHelp.Text = "Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(139, 30)
        Me.mnuHelpAbout.Text = "About"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlTop.Controls.Add(Me.lblRapidOutput)
        Me.pnlTop.Controls.Add(Me.Panel1)
        Me.pnlTop.Controls.Add(Me.btmLeaderBoard)
        Me.pnlTop.Controls.Add(Me.btnPlaySong)
        Me.pnlTop.Controls.Add(Me.chkShowTimer)
        Me.pnlTop.Controls.Add(Me.lblRapidEntry)
        Me.pnlTop.Controls.Add(Me.txtRapidEntry)
        Me.pnlTop.Controls.Add(Me.cmdChangeTeams)
        Me.pnlTop.Controls.Add(Me.cmdNext)
        Me.pnlTop.Controls.Add(Me.pnlInfo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 31)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1414, 81)
        Me.pnlTop.TabIndex = 1
        '
        'lblRapidOutput
        '
        Me.lblRapidOutput.AutoSize = True
        Me.lblRapidOutput.Location = New System.Drawing.Point(903, 62)
        Me.lblRapidOutput.Name = "lblRapidOutput"
        Me.lblRapidOutput.Size = New System.Drawing.Size(173, 24)
        Me.lblRapidOutput.TabIndex = 17
        Me.lblRapidOutput.Text = "Rapid Entry Ready"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.lblCurtainText)
        Me.Panel1.Controls.Add(Me.lblQuestion)
        Me.Panel1.Location = New System.Drawing.Point(381, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(258, 71)
        Me.Panel1.TabIndex = 16
        '
        'lblCurtainText
        '
        Me.lblCurtainText.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurtainText.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblCurtainText.Location = New System.Drawing.Point(3, 44)
        Me.lblCurtainText.Name = "lblCurtainText"
        Me.lblCurtainText.Size = New System.Drawing.Size(252, 20)
        Me.lblCurtainText.TabIndex = 6
        Me.lblCurtainText.Text = "Curtain Text"
        Me.lblCurtainText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQuestion
        '
        Me.lblQuestion.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestion.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblQuestion.Location = New System.Drawing.Point(3, 0)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(252, 44)
        Me.lblQuestion.TabIndex = 2
        Me.lblQuestion.Text = "Round 0, Question 0"
        Me.lblQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btmLeaderBoard
        '
        Me.btmLeaderBoard.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoftFlat
        Me.btmLeaderBoard.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btmLeaderBoard.Location = New System.Drawing.Point(818, 4)
        Me.btmLeaderBoard.Name = "btmLeaderBoard"
        Me.btmLeaderBoard.Size = New System.Drawing.Size(78, 72)
        Me.btmLeaderBoard.TabIndex = 15
        Me.btmLeaderBoard.Text = "Show Leader Board"
        '
        'btnPlaySong
        '
        Me.btnPlaySong.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoftFlat
        Me.btnPlaySong.ContextMenuStrip = Me.cmPlayButton
        Me.btnPlaySong.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlaySong.Location = New System.Drawing.Point(645, 4)
        Me.btnPlaySong.Name = "btnPlaySong"
        Me.btnPlaySong.Size = New System.Drawing.Size(87, 72)
        Me.btnPlaySong.TabIndex = 14
        Me.btnPlaySong.Text = "Player Functions"
        '
        'cmPlayButton
        '
        Me.cmPlayButton.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmPlayButton.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmPlayButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRestartSong, Me.mnuStopSong, Me.mnuNextSong, Me.ToolStripSeparator4, Me.mnuTimersClearAll, Me.ToolStripSeparator5, Me.mnuTimersClearRemaining})
        Me.cmPlayButton.Name = "cmPlayButton"
        Me.cmPlayButton.Size = New System.Drawing.Size(372, 236)
        '
        'mnuRestartSong
        '
        Me.mnuRestartSong.Name = "mnuRestartSong"
        Me.mnuRestartSong.Size = New System.Drawing.Size(371, 44)
        Me.mnuRestartSong.Text = "Restart Song"
        '
        'mnuStopSong
        '
        Me.mnuStopSong.Name = "mnuStopSong"
        Me.mnuStopSong.Size = New System.Drawing.Size(371, 44)
        Me.mnuStopSong.Text = "Stop Song"
        '
        'mnuNextSong
        '
        Me.mnuNextSong.Name = "mnuNextSong"
        Me.mnuNextSong.Size = New System.Drawing.Size(371, 44)
        Me.mnuNextSong.Text = "Next Song"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(368, 6)
        '
        'mnuTimersClearAll
        '
        Me.mnuTimersClearAll.Name = "mnuTimersClearAll"
        Me.mnuTimersClearAll.Size = New System.Drawing.Size(371, 44)
        Me.mnuTimersClearAll.Text = "Clear All Timers"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(368, 6)
        '
        'mnuTimersClearRemaining
        '
        Me.mnuTimersClearRemaining.Name = "mnuTimersClearRemaining"
        Me.mnuTimersClearRemaining.Size = New System.Drawing.Size(371, 44)
        Me.mnuTimersClearRemaining.Text = "Clear Time Remaining"
        '
        'chkShowTimer
        '
        Appearance1.FontData.Name = "Segoe UI"
        Appearance1.FontData.SizeInPoints = 12.0!
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkShowTimer.Appearance = Appearance1
        Me.chkShowTimer.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoftFlat
        Me.chkShowTimer.Location = New System.Drawing.Point(738, 4)
        Me.chkShowTimer.Name = "chkShowTimer"
        Me.chkShowTimer.Size = New System.Drawing.Size(74, 72)
        Me.chkShowTimer.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkShowTimer.TabIndex = 13
        Me.chkShowTimer.Text = "Timer"
        Me.chkShowTimer.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblRapidEntry
        '
        Me.lblRapidEntry.AutoSize = True
        Me.lblRapidEntry.Location = New System.Drawing.Point(903, 40)
        Me.lblRapidEntry.Name = "lblRapidEntry"
        Me.lblRapidEntry.Size = New System.Drawing.Size(119, 24)
        Me.lblRapidEntry.TabIndex = 11
        Me.lblRapidEntry.Text = "Rapid Entry:"
        '
        'txtRapidEntry
        '
        Me.txtRapidEntry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRapidEntry.Location = New System.Drawing.Point(987, 38)
        Me.txtRapidEntry.Name = "txtRapidEntry"
        Me.txtRapidEntry.Size = New System.Drawing.Size(77, 31)
        Me.txtRapidEntry.TabIndex = 0
        '
        'cmdChangeTeams
        '
        Me.cmdChangeTeams.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoftFlat
        Me.cmdChangeTeams.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeTeams.Location = New System.Drawing.Point(902, 4)
        Me.cmdChangeTeams.Name = "cmdChangeTeams"
        Me.cmdChangeTeams.Size = New System.Drawing.Size(162, 33)
        Me.cmdChangeTeams.TabIndex = 8
        Me.cmdChangeTeams.Text = "Manage Teams"
        '
        'cmdNext
        '
        Me.cmdNext.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoftFlat
        Me.cmdNext.ContextMenuStrip = Me.cmBigButton
        Me.cmdNext.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNext.Location = New System.Drawing.Point(212, 4)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(163, 72)
        Me.cmdNext.TabIndex = 6
        Me.cmdNext.Text = "Next"
        '
        'cmBigButton
        '
        Me.cmBigButton.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmBigButton.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmBigButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuScreenActions})
        Me.cmBigButton.Name = "cmBigButton"
        Me.cmBigButton.Size = New System.Drawing.Size(308, 54)
        '
        'mnuScreenActions
        '
        Me.mnuScreenActions.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuScreenActions.Name = "mnuScreenActions"
        Me.mnuScreenActions.Size = New System.Drawing.Size(307, 50)
        Me.mnuScreenActions.Text = "Screen Actions"
        '
        'pnlInfo
        '
        Me.pnlInfo.BackColor = System.Drawing.Color.Black
        Me.pnlInfo.Controls.Add(Me.lblRemainingLabel)
        Me.pnlInfo.Controls.Add(Me.lblElapsedLabel)
        Me.pnlInfo.Controls.Add(Me.lblTimeRemaining)
        Me.pnlInfo.Controls.Add(Me.lblTimeElapsed)
        Me.pnlInfo.Location = New System.Drawing.Point(3, 4)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(203, 71)
        Me.pnlInfo.TabIndex = 5
        '
        'lblRemainingLabel
        '
        Me.lblRemainingLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainingLabel.ForeColor = System.Drawing.Color.LightPink
        Me.lblRemainingLabel.Location = New System.Drawing.Point(125, 39)
        Me.lblRemainingLabel.Name = "lblRemainingLabel"
        Me.lblRemainingLabel.Size = New System.Drawing.Size(66, 24)
        Me.lblRemainingLabel.TabIndex = 5
        Me.lblRemainingLabel.Text = "remaining"
        Me.lblRemainingLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblElapsedLabel
        '
        Me.lblElapsedLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElapsedLabel.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblElapsedLabel.Location = New System.Drawing.Point(125, 14)
        Me.lblElapsedLabel.Name = "lblElapsedLabel"
        Me.lblElapsedLabel.Size = New System.Drawing.Size(66, 21)
        Me.lblElapsedLabel.TabIndex = 4
        Me.lblElapsedLabel.Text = "elapsed"
        Me.lblElapsedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTimeRemaining
        '
        Me.lblTimeRemaining.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeRemaining.ForeColor = System.Drawing.Color.LightPink
        Me.lblTimeRemaining.Location = New System.Drawing.Point(4, 33)
        Me.lblTimeRemaining.Name = "lblTimeRemaining"
        Me.lblTimeRemaining.Size = New System.Drawing.Size(115, 32)
        Me.lblTimeRemaining.TabIndex = 3
        Me.lblTimeRemaining.Text = "0:00"
        Me.lblTimeRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTimeElapsed
        '
        Me.lblTimeElapsed.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeElapsed.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblTimeElapsed.Location = New System.Drawing.Point(4, 3)
        Me.lblTimeElapsed.Name = "lblTimeElapsed"
        Me.lblTimeElapsed.Size = New System.Drawing.Size(115, 32)
        Me.lblTimeElapsed.TabIndex = 0
        Me.lblTimeElapsed.Text = "0:00"
        Me.lblTimeElapsed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbHost, Me.sbVenue, Me.sbGame, Me.sbTeams, Me.sbPlayers})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 686)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1414, 30)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'sbHost
        '
        Me.sbHost.Name = "sbHost"
        Me.sbHost.Size = New System.Drawing.Size(54, 25)
        Me.sbHost.Text = "Host:"
        '
        'sbVenue
        '
        Me.sbVenue.Name = "sbVenue"
        Me.sbVenue.Size = New System.Drawing.Size(64, 25)
        Me.sbVenue.Text = "Venue:"
        '
        'sbGame
        '
        Me.sbGame.Name = "sbGame"
        Me.sbGame.Size = New System.Drawing.Size(62, 25)
        Me.sbGame.Text = "Game:"
        '
        'sbTeams
        '
        Me.sbTeams.Name = "sbTeams"
        Me.sbTeams.Size = New System.Drawing.Size(65, 25)
        Me.sbTeams.Text = "Teams:"
        '
        'sbPlayers
        '
        Me.sbPlayers.Name = "sbPlayers"
        Me.sbPlayers.Size = New System.Drawing.Size(71, 25)
        Me.sbPlayers.Text = "Players:"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 112)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.uTabsLeft)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.uTabsRight)
        Me.SplitContainer1.Size = New System.Drawing.Size(1414, 574)
        Me.SplitContainer1.SplitterDistance = 416
        Me.SplitContainer1.TabIndex = 3
        '
        'uTabsLeft
        '
        Me.uTabsLeft.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.uTabsLeft.Controls.Add(Me.UltraTabPageControl1)
        Me.uTabsLeft.Controls.Add(Me.UltraTabPageControl2)
        Me.uTabsLeft.Controls.Add(Me.UltraTabPageControl11)
        Me.uTabsLeft.Controls.Add(Me.UltraTabPageControl14)
        Me.uTabsLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uTabsLeft.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uTabsLeft.Location = New System.Drawing.Point(0, 0)
        Me.uTabsLeft.Name = "uTabsLeft"
        Me.uTabsLeft.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.uTabsLeft.Size = New System.Drawing.Size(416, 574)
        Appearance2.FontData.Name = "Segoe UI"
        Me.uTabsLeft.TabHeaderAreaAppearance = Appearance2
        Me.uTabsLeft.TabIndex = 0
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Direct to Screen"
        UltraTab7.TabPage = Me.UltraTabPageControl2
        UltraTab7.Text = "Stats"
        UltraTab6.TabPage = Me.UltraTabPageControl11
        UltraTab6.Text = "Progress"
        UltraTab2.TabPage = Me.UltraTabPageControl14
        UltraTab2.Text = "Music"
        Me.uTabsLeft.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab7, UltraTab6, UltraTab2})
        Me.uTabsLeft.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(412, 526)
        '
        'uTabsRight
        '
        Me.uTabsRight.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.uTabsRight.Controls.Add(Me.UltraTabPageControl4)
        Me.uTabsRight.Controls.Add(Me.UltraTabPageControl5)
        Me.uTabsRight.Controls.Add(Me.UltraTabPageControl9)
        Me.uTabsRight.Controls.Add(Me.UltraTabPageControl10)
        Me.uTabsRight.Controls.Add(Me.UltraTabPageControl12)
        Me.uTabsRight.Controls.Add(Me.UltraTabPageControl13)
        Me.uTabsRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uTabsRight.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uTabsRight.Location = New System.Drawing.Point(0, 0)
        Me.uTabsRight.Name = "uTabsRight"
        Me.uTabsRight.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.uTabsRight.Size = New System.Drawing.Size(994, 574)
        Appearance3.FontData.Name = "Segoe UI"
        Me.uTabsRight.TabHeaderAreaAppearance = Appearance3
        Me.uTabsRight.TabIndex = 0
        UltraTab12.TabPage = Me.UltraTabPageControl5
        UltraTab12.Text = "DJ Trivia"
        UltraTab16.Key = "Answers"
        UltraTab16.TabPage = Me.UltraTabPageControl10
        UltraTab16.Text = "Answers"
        UltraTab10.Key = "Winners"
        UltraTab10.TabPage = Me.UltraTabPageControl12
        UltraTab10.Text = "Winners"
        UltraTab13.TabPage = Me.UltraTabPageControl9
        UltraTab13.Text = "Bonus/Correct Score"
        UltraTab17.TabPage = Me.UltraTabPageControl4
        UltraTab17.Text = "Game Screen"
        UltraTab15.TabPage = Me.UltraTabPageControl13
        UltraTab15.Text = "Peek"
        UltraTab15.Visible = False
        Me.uTabsRight.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab12, UltraTab16, UltraTab10, UltraTab13, UltraTab17, UltraTab15})
        Me.uTabsRight.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(990, 526)
        '
        'tmrClock
        '
        Me.tmrClock.Interval = 1000
        '
        'tmrPeek
        '
        Me.tmrPeek.Interval = 1000
        '
        'tmrSlideShow
        '
        Me.tmrSlideShow.Interval = 10000
        '
        'ImageList16
        '
        Me.ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList16.Images.SetKeyName(0, "blank.png")
        Me.ImageList16.Images.SetKeyName(1, "goblet_gold.png")
        Me.ImageList16.Images.SetKeyName(2, "goblet_silver.png")
        Me.ImageList16.Images.SetKeyName(3, "goblet_bronze.png")
        Me.ImageList16.Images.SetKeyName(4, "blank.png")
        '
        'TimerResetLock
        '
        Me.TimerResetLock.Interval = 15000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1414, 716)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "BrilaLin"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.iGridDirect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmDirect.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.IGridStats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl11.ResumeLayout(False)
        CType(Me.IGridGameOutline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl14.ResumeLayout(False)
        CType(Me.IGridMusic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        CType(Me.lblTextAnswers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSolution.ResumeLayout(False)
        Me.UltraTabPageControl10.ResumeLayout(False)
        CType(Me.iGridAnswers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl12.ResumeLayout(False)
        CType(Me.iGridWinners, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWinners.ResumeLayout(False)
        Me.UltraTabPageControl9.ResumeLayout(False)
        CType(Me.iGridBonus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.TavernIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.UltraTabPageControl13.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.cmPlayButton.ResumeLayout(False)
        CType(Me.chkShowTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmBigButton.ResumeLayout(False)
        Me.pnlInfo.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.uTabsLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uTabsLeft.ResumeLayout(False)
        CType(Me.uTabsRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uTabsRight.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
