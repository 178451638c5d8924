Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lblZOCROffset = New System.Windows.Forms.Label()
		Me.btnMoveIn = New System.Windows.Forms.Button()
		Me.btnMoveOut = New System.Windows.Forms.Button()
		Me.btnMoveRight = New System.Windows.Forms.Button()
		Me.btnMoveLeft = New System.Windows.Forms.Button()
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuBarType = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewBar = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOpenBarFile = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnuBarSave_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnuBarSave_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuBarSetup = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSN = New System.Windows.Forms.ToolStripMenuItem()
		Me.Tray = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTrayNew = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTrayOpen1 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnuTraySave_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnuTraySave_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSep2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuTraySetup = New System.Windows.Forms.ToolStripMenuItem()
		Me.Tester = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTester = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTesterAlignment = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPadSeek = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPxAlign = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProbeCardGroup = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProbeCard = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProbeMaintenance = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuStressProbe = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProbeProfiler = New System.Windows.Forms.ToolStripMenuItem()
		Me.Diagnostics = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBarContDiag = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMtnCtrlDiag = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
		Me.btnVideo = New System.Windows.Forms.CheckBox()
		Me.tmrRefreshForm = New System.Windows.Forms.Timer(Me.components)
		Me.fmeEdge = New System.Windows.Forms.GroupBox()
		Me.cmdOPA = New System.Windows.Forms.Button()
		Me.cmdBump2ndEdge = New System.Windows.Forms.Button()
		Me.cmdBump1stEdge = New System.Windows.Forms.Button()
		Me.cmdOCR = New System.Windows.Forms.Button()
		Me.lblSliderPitchEff = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.lblCurOffset = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.lblLastEdge = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.chkVacuum = New System.Windows.Forms.CheckBox()
		Me.chkAlignMode = New System.Windows.Forms.CheckBox()
		Me._chkStatus_4 = New System.Windows.Forms.CheckBox()
		Me._chkStatus_2 = New System.Windows.Forms.CheckBox()
		Me._chkStatus_1 = New System.Windows.Forms.CheckBox()
		Me._chkStatus_8 = New System.Windows.Forms.CheckBox()
		Me._Label2_1 = New System.Windows.Forms.Label()
		Me.lblHDWNOTPRESENT = New System.Windows.Forms.Label()
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me._txtStep_4 = New System.Windows.Forms.TextBox()
		Me.btnLenseDown = New System.Windows.Forms.Button()
		Me.btnLenseUp = New System.Windows.Forms.Button()
		Me.cmbPosition = New System.Windows.Forms.ComboBox()
		Me.btnMoveUp = New System.Windows.Forms.Button()
		Me.btnMoveDown = New System.Windows.Forms.Button()
		Me._txtStep_3 = New System.Windows.Forms.TextBox()
		Me._txtStep_2 = New System.Windows.Forms.TextBox()
		Me._txtStep_1 = New System.Windows.Forms.TextBox()
		Me.txtEncoderDelay = New System.Windows.Forms.TextBox()
		Me.cmdPos = New System.Windows.Forms.Button()
		Me._lblPos_4 = New System.Windows.Forms.Label()
		Me._lblMoveStart_4 = New System.Windows.Forms.Label()
		Me._lblMoveStart_3 = New System.Windows.Forms.Label()
		Me._lblMoveStart_2 = New System.Windows.Forms.Label()
		Me._lblMoveStart_1 = New System.Windows.Forms.Label()
		Me._lblPos_3 = New System.Windows.Forms.Label()
		Me._lblPos_2 = New System.Windows.Forms.Label()
		Me._lblPos_1 = New System.Windows.Forms.Label()
		Me.sldY = New System.Windows.Forms.TrackBar()
		Me.tmrFlash = New System.Windows.Forms.Timer(Me.components)
		Me.cmdCloseForm = New System.Windows.Forms.Button()
		Me.frmNavigation = New System.Windows.Forms.GroupBox()
		Me._imgSlot_12 = New System.Windows.Forms.PictureBox()
		Me.Image1 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_11 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_10 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_9 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_8 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_7 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_6 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_5 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_4 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_3 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_0 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_2 = New System.Windows.Forms.PictureBox()
		Me._imgSlot_1 = New System.Windows.Forms.PictureBox()
		Me.chkBumpDuringPickup = New System.Windows.Forms.CheckBox()
		Me.cmbTestStress = New System.Windows.Forms.ComboBox()
		Me.cmdUnprobeAlign = New System.Windows.Forms.Button()
		Me.cmdUnprobe = New System.Windows.Forms.Button()
		Me.cmdHoldingHeight = New System.Windows.Forms.Button()
		Me.cmdProbe = New System.Windows.Forms.Button()
		Me.cmbSliderSelect = New System.Windows.Forms.ComboBox()
		Me.cmbTrayNum = New System.Windows.Forms.ComboBox()
		Me.cmbBarNum = New System.Windows.Forms.ComboBox()
		Me.cmdPrevSlider = New System.Windows.Forms.Button()
		Me.cmdNextSlider = New System.Windows.Forms.Button()
		Me.cmdMoveToSlider = New System.Windows.Forms.Button()
		Me.cmdPrevBar = New System.Windows.Forms.Button()
		Me.cmdNextBar = New System.Windows.Forms.Button()
		Me.cmdMoveToBAr = New System.Windows.Forms.Button()
		Me.cmdAbort = New System.Windows.Forms.Button()
		Me.cmdStart = New System.Windows.Forms.Button()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.sbStatusBar = New System.Windows.Forms.StatusStrip()
		Me._sbStatusBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ImageLst1 = New System.Windows.Forms.ImageList(Me.components)
		Me.shpAlignModeCancel = New BarContLib.LEDIndicator()
		Me.shpHardwarePresent = New BarContLib.LEDIndicator()
		Me.shpBarOnHolder = New BarContLib.LEDIndicator()
		Me.MainMenu1.SuspendLayout()
		Me.fmeEdge.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		CType(Me.sldY, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frmNavigation.SuspendLayout()
		CType(Me._imgSlot_12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._imgSlot_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.sbStatusBar.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblZOCROffset
		'
		Me.lblZOCROffset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblZOCROffset.Location = New System.Drawing.Point(308, 58)
		Me.lblZOCROffset.Name = "lblZOCROffset"
		Me.lblZOCROffset.Size = New System.Drawing.Size(48, 18)
		Me.lblZOCROffset.TabIndex = 61
		Me.lblZOCROffset.Text = "-"
		Me.lblZOCROffset.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.lblZOCROffset, "Double Click to Reset the OCR OFFSet")
		'
		'btnMoveIn
		'
		Me.btnMoveIn.AutoSize = True
		Me.btnMoveIn.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnMoveIn.Image = CType(resources.GetObject("btnMoveIn.Image"), System.Drawing.Image)
		Me.btnMoveIn.Location = New System.Drawing.Point(118, 73)
		Me.btnMoveIn.Name = "btnMoveIn"
		Me.btnMoveIn.Size = New System.Drawing.Size(38, 38)
		Me.btnMoveIn.TabIndex = 32
		Me.btnMoveIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnMoveIn, "Y")
		Me.btnMoveIn.UseVisualStyleBackColor = True
		'
		'btnMoveOut
		'
		Me.btnMoveOut.AutoSize = True
		Me.btnMoveOut.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnMoveOut.Image = CType(resources.GetObject("btnMoveOut.Image"), System.Drawing.Image)
		Me.btnMoveOut.Location = New System.Drawing.Point(80, 73)
		Me.btnMoveOut.Name = "btnMoveOut"
		Me.btnMoveOut.Size = New System.Drawing.Size(38, 38)
		Me.btnMoveOut.TabIndex = 31
		Me.btnMoveOut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnMoveOut, "Y")
		Me.btnMoveOut.UseVisualStyleBackColor = True
		'
		'btnMoveRight
		'
		Me.btnMoveRight.AutoSize = True
		Me.btnMoveRight.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnMoveRight.Image = CType(resources.GetObject("btnMoveRight.Image"), System.Drawing.Image)
		Me.btnMoveRight.Location = New System.Drawing.Point(118, 35)
		Me.btnMoveRight.Name = "btnMoveRight"
		Me.btnMoveRight.Size = New System.Drawing.Size(38, 38)
		Me.btnMoveRight.TabIndex = 30
		Me.btnMoveRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnMoveRight, "X")
		Me.btnMoveRight.UseVisualStyleBackColor = True
		'
		'btnMoveLeft
		'
		Me.btnMoveLeft.AutoSize = True
		Me.btnMoveLeft.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnMoveLeft.Image = CType(resources.GetObject("btnMoveLeft.Image"), System.Drawing.Image)
		Me.btnMoveLeft.Location = New System.Drawing.Point(80, 35)
		Me.btnMoveLeft.Name = "btnMoveLeft"
		Me.btnMoveLeft.Size = New System.Drawing.Size(38, 38)
		Me.btnMoveLeft.TabIndex = 29
		Me.btnMoveLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnMoveLeft, "X")
		Me.btnMoveLeft.UseVisualStyleBackColor = True
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBarType, Me.Tray, Me.Tester, Me.Diagnostics, Me.mnuHelp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(655, 24)
		Me.MainMenu1.TabIndex = 72
		'
		'mnuBarType
		'
		Me.mnuBarType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewBar, Me.mnuOpenBarFile, Me._mnuBarSave_0, Me._mnuBarSave_1, Me.mnuSep1, Me.mnuBarSetup, Me.mnuSN})
		Me.mnuBarType.Name = "mnuBarType"
		Me.mnuBarType.Size = New System.Drawing.Size(36, 20)
		Me.mnuBarType.Text = "&Bar"
		'
		'mnuNewBar
		'
		Me.mnuNewBar.Name = "mnuNewBar"
		Me.mnuNewBar.Size = New System.Drawing.Size(154, 22)
		Me.mnuNewBar.Text = "&New"
		'
		'mnuOpenBarFile
		'
		Me.mnuOpenBarFile.Name = "mnuOpenBarFile"
		Me.mnuOpenBarFile.Size = New System.Drawing.Size(154, 22)
		Me.mnuOpenBarFile.Text = "&Open"
		'
		'_mnuBarSave_0
		'
		Me._mnuBarSave_0.Name = "_mnuBarSave_0"
		Me._mnuBarSave_0.Size = New System.Drawing.Size(154, 22)
		Me._mnuBarSave_0.Text = "&Save"
		'
		'_mnuBarSave_1
		'
		Me._mnuBarSave_1.Name = "_mnuBarSave_1"
		Me._mnuBarSave_1.Size = New System.Drawing.Size(154, 22)
		Me._mnuBarSave_1.Text = "Save &As"
		'
		'mnuSep1
		'
		Me.mnuSep1.Name = "mnuSep1"
		Me.mnuSep1.Size = New System.Drawing.Size(151, 6)
		'
		'mnuBarSetup
		'
		Me.mnuBarSetup.Name = "mnuBarSetup"
		Me.mnuBarSetup.Size = New System.Drawing.Size(154, 22)
		Me.mnuBarSetup.Text = "&Setup"
		'
		'mnuSN
		'
		Me.mnuSN.Name = "mnuSN"
		Me.mnuSN.Size = New System.Drawing.Size(154, 22)
		Me.mnuSN.Text = "Serial &Numbers"
		'
		'Tray
		'
		Me.Tray.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTrayNew, Me.mnuTrayOpen1, Me._mnuTraySave_0, Me._mnuTraySave_1, Me.mnuSep2, Me.mnuTraySetup})
		Me.Tray.Name = "Tray"
		Me.Tray.Size = New System.Drawing.Size(42, 20)
		Me.Tray.Text = "&Tray"
		'
		'mnuTrayNew
		'
		Me.mnuTrayNew.Name = "mnuTrayNew"
		Me.mnuTrayNew.Size = New System.Drawing.Size(130, 22)
		Me.mnuTrayNew.Text = "&New"
		'
		'mnuTrayOpen1
		'
		Me.mnuTrayOpen1.Name = "mnuTrayOpen1"
		Me.mnuTrayOpen1.Size = New System.Drawing.Size(130, 22)
		Me.mnuTrayOpen1.Text = "&Open"
		'
		'_mnuTraySave_0
		'
		Me._mnuTraySave_0.Name = "_mnuTraySave_0"
		Me._mnuTraySave_0.Size = New System.Drawing.Size(130, 22)
		Me._mnuTraySave_0.Text = "&Save"
		'
		'_mnuTraySave_1
		'
		Me._mnuTraySave_1.Name = "_mnuTraySave_1"
		Me._mnuTraySave_1.Size = New System.Drawing.Size(130, 22)
		Me._mnuTraySave_1.Text = "Save &As"
		'
		'mnuSep2
		'
		Me.mnuSep2.Name = "mnuSep2"
		Me.mnuSep2.Size = New System.Drawing.Size(127, 6)
		'
		'mnuTraySetup
		'
		Me.mnuTraySetup.Name = "mnuTraySetup"
		Me.mnuTraySetup.Size = New System.Drawing.Size(130, 22)
		Me.mnuTraySetup.Text = "&Tray Setup"
		'
		'Tester
		'
		Me.Tester.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTester, Me.mnuTesterAlignment, Me.mnuPadSeek, Me.mnuPxAlign, Me.mnuProbeCardGroup})
		Me.Tester.Name = "Tester"
		Me.Tester.Size = New System.Drawing.Size(51, 20)
		Me.Tester.Text = "T&ester"
		'
		'mnuTester
		'
		Me.mnuTester.Name = "mnuTester"
		Me.mnuTester.Size = New System.Drawing.Size(155, 22)
		Me.mnuTester.Text = "&Options"
		'
		'mnuTesterAlignment
		'
		Me.mnuTesterAlignment.Name = "mnuTesterAlignment"
		Me.mnuTesterAlignment.Size = New System.Drawing.Size(155, 22)
		Me.mnuTesterAlignment.Text = "&Alignment"
		'
		'mnuPadSeek
		'
		Me.mnuPadSeek.Name = "mnuPadSeek"
		Me.mnuPadSeek.Size = New System.Drawing.Size(155, 22)
		Me.mnuPadSeek.Text = "&Edge Reference"
		'
		'mnuPxAlign
		'
		Me.mnuPxAlign.Name = "mnuPxAlign"
		Me.mnuPxAlign.Size = New System.Drawing.Size(155, 22)
		Me.mnuPxAlign.Text = "P&x Align"
		'
		'mnuProbeCardGroup
		'
		Me.mnuProbeCardGroup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProbeCard, Me.mnuProbeMaintenance, Me.mnuStressProbe, Me.mnuProbeProfiler})
		Me.mnuProbeCardGroup.Name = "mnuProbeCardGroup"
		Me.mnuProbeCardGroup.Size = New System.Drawing.Size(155, 22)
		Me.mnuProbeCardGroup.Text = "Probe &Card"
		'
		'mnuProbeCard
		'
		Me.mnuProbeCard.Name = "mnuProbeCard"
		Me.mnuProbeCard.Size = New System.Drawing.Size(155, 22)
		Me.mnuProbeCard.Text = "&Alignment"
		'
		'mnuProbeMaintenance
		'
		Me.mnuProbeMaintenance.Name = "mnuProbeMaintenance"
		Me.mnuProbeMaintenance.Size = New System.Drawing.Size(155, 22)
		Me.mnuProbeMaintenance.Text = "&Maintenance"
		'
		'mnuStressProbe
		'
		Me.mnuStressProbe.Name = "mnuStressProbe"
		Me.mnuStressProbe.Size = New System.Drawing.Size(155, 22)
		Me.mnuStressProbe.Text = "&Stress Positions"
		'
		'mnuProbeProfiler
		'
		Me.mnuProbeProfiler.Name = "mnuProbeProfiler"
		Me.mnuProbeProfiler.Size = New System.Drawing.Size(155, 22)
		Me.mnuProbeProfiler.Text = "&Profiler"
		'
		'Diagnostics
		'
		Me.Diagnostics.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBarContDiag, Me.mnuMtnCtrlDiag})
		Me.Diagnostics.Name = "Diagnostics"
		Me.Diagnostics.Size = New System.Drawing.Size(80, 20)
		Me.Diagnostics.Text = "&Diagnostics"
		'
		'mnuBarContDiag
		'
		Me.mnuBarContDiag.Name = "mnuBarContDiag"
		Me.mnuBarContDiag.Size = New System.Drawing.Size(156, 22)
		Me.mnuBarContDiag.Text = "&BarCont"
		'
		'mnuMtnCtrlDiag
		'
		Me.mnuMtnCtrlDiag.Name = "mnuMtnCtrlDiag"
		Me.mnuMtnCtrlDiag.Size = New System.Drawing.Size(156, 22)
		Me.mnuMtnCtrlDiag.Text = "&Motion Control"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuHelpContents})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
		Me.mnuHelp.Text = "&Help"
		'
		'mnuAbout
		'
		Me.mnuAbout.Name = "mnuAbout"
		Me.mnuAbout.Size = New System.Drawing.Size(122, 22)
		Me.mnuAbout.Text = "&About"
		'
		'mnuHelpContents
		'
		Me.mnuHelpContents.Name = "mnuHelpContents"
		Me.mnuHelpContents.Size = New System.Drawing.Size(122, 22)
		Me.mnuHelpContents.Text = "&Contents"
		Me.mnuHelpContents.Visible = False
		'
		'btnVideo
		'
		Me.btnVideo.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnVideo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnVideo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnVideo.Location = New System.Drawing.Point(564, 117)
		Me.btnVideo.Name = "btnVideo"
		Me.btnVideo.Size = New System.Drawing.Size(89, 29)
		Me.btnVideo.TabIndex = 71
		Me.btnVideo.Text = "VIDEO"
		Me.btnVideo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnVideo.UseVisualStyleBackColor = True
		'
		'fmeEdge
		'
		Me.fmeEdge.Controls.Add(Me.cmdOPA)
		Me.fmeEdge.Controls.Add(Me.cmdBump2ndEdge)
		Me.fmeEdge.Controls.Add(Me.cmdBump1stEdge)
		Me.fmeEdge.Controls.Add(Me.cmdOCR)
		Me.fmeEdge.Controls.Add(Me.lblSliderPitchEff)
		Me.fmeEdge.Controls.Add(Me.Label9)
		Me.fmeEdge.Controls.Add(Me.Label8)
		Me.fmeEdge.Controls.Add(Me.lblZOCROffset)
		Me.fmeEdge.Controls.Add(Me.lblCurOffset)
		Me.fmeEdge.Controls.Add(Me.Label6)
		Me.fmeEdge.Controls.Add(Me.lblLastEdge)
		Me.fmeEdge.Controls.Add(Me.Label5)
		Me.fmeEdge.Location = New System.Drawing.Point(280, 22)
		Me.fmeEdge.Name = "fmeEdge"
		Me.fmeEdge.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeEdge.Size = New System.Drawing.Size(365, 86)
		Me.fmeEdge.TabIndex = 52
		Me.fmeEdge.TabStop = False
		Me.fmeEdge.Text = "Bar Alignment"
		'
		'cmdOPA
		'
		Me.cmdOPA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOPA.Location = New System.Drawing.Point(114, 37)
		Me.cmdOPA.Name = "cmdOPA"
		Me.cmdOPA.Size = New System.Drawing.Size(103, 25)
		Me.cmdOPA.TabIndex = 54
		Me.cmdOPA.Text = "Optical Pad Align"
		Me.cmdOPA.UseVisualStyleBackColor = True
		'
		'cmdBump2ndEdge
		'
		Me.cmdBump2ndEdge.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBump2ndEdge.Location = New System.Drawing.Point(6, 37)
		Me.cmdBump2ndEdge.Name = "cmdBump2ndEdge"
		Me.cmdBump2ndEdge.Size = New System.Drawing.Size(103, 25)
		Me.cmdBump2ndEdge.TabIndex = 53
		Me.cmdBump2ndEdge.Text = "Bump 2nd Edge"
		Me.cmdBump2ndEdge.UseVisualStyleBackColor = True
		'
		'cmdBump1stEdge
		'
		Me.cmdBump1stEdge.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBump1stEdge.Location = New System.Drawing.Point(6, 13)
		Me.cmdBump1stEdge.Name = "cmdBump1stEdge"
		Me.cmdBump1stEdge.Size = New System.Drawing.Size(103, 25)
		Me.cmdBump1stEdge.TabIndex = 56
		Me.cmdBump1stEdge.Text = "Bump 1st Edge"
		Me.cmdBump1stEdge.UseVisualStyleBackColor = True
		'
		'cmdOCR
		'
		Me.cmdOCR.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOCR.Location = New System.Drawing.Point(114, 13)
		Me.cmdOCR.Name = "cmdOCR"
		Me.cmdOCR.Size = New System.Drawing.Size(103, 25)
		Me.cmdOCR.TabIndex = 55
		Me.cmdOCR.Text = "OCR"
		Me.cmdOCR.UseVisualStyleBackColor = True
		'
		'lblSliderPitchEff
		'
		Me.lblSliderPitchEff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblSliderPitchEff.Location = New System.Drawing.Point(308, 35)
		Me.lblSliderPitchEff.Name = "lblSliderPitchEff"
		Me.lblSliderPitchEff.Size = New System.Drawing.Size(48, 18)
		Me.lblSliderPitchEff.TabIndex = 64
		Me.lblSliderPitchEff.Text = "-"
		Me.lblSliderPitchEff.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(225, 37)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(75, 13)
		Me.Label9.TabIndex = 63
		Me.Label9.Text = "Y Scale Effect"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(227, 59)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(71, 13)
		Me.Label8.TabIndex = 62
		Me.Label8.Text = "Z OCR Offset"
		'
		'lblCurOffset
		'
		Me.lblCurOffset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblCurOffset.Location = New System.Drawing.Point(308, 13)
		Me.lblCurOffset.Name = "lblCurOffset"
		Me.lblCurOffset.Size = New System.Drawing.Size(48, 18)
		Me.lblCurOffset.TabIndex = 60
		Me.lblCurOffset.Text = "-"
		Me.lblCurOffset.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(253, 17)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(45, 13)
		Me.Label6.TabIndex = 59
		Me.Label6.Text = "Y Offset"
		'
		'lblLastEdge
		'
		Me.lblLastEdge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblLastEdge.Location = New System.Drawing.Point(60, 65)
		Me.lblLastEdge.Name = "lblLastEdge"
		Me.lblLastEdge.Size = New System.Drawing.Size(49, 16)
		Me.lblLastEdge.TabIndex = 58
		Me.lblLastEdge.Text = "-"
		Me.lblLastEdge.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(6, 67)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(55, 13)
		Me.Label5.TabIndex = 57
		Me.Label5.Text = "Last Edge"
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.chkVacuum)
		Me.Frame1.Controls.Add(Me.chkAlignMode)
		Me.Frame1.Controls.Add(Me._chkStatus_4)
		Me.Frame1.Controls.Add(Me._chkStatus_2)
		Me.Frame1.Controls.Add(Me._chkStatus_1)
		Me.Frame1.Controls.Add(Me._chkStatus_8)
		Me.Frame1.Controls.Add(Me._Label2_1)
		Me.Frame1.Controls.Add(Me.lblHDWNOTPRESENT)
		Me.Frame1.Controls.Add(Me.shpAlignModeCancel)
		Me.Frame1.Controls.Add(Me.shpHardwarePresent)
		Me.Frame1.Controls.Add(Me.shpBarOnHolder)
		Me.Frame1.Location = New System.Drawing.Point(448, 111)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.Size = New System.Drawing.Size(111, 168)
		Me.Frame1.TabIndex = 43
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Status"
		'
		'chkVacuum
		'
		Me.chkVacuum.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkVacuum.Enabled = False
		Me.chkVacuum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkVacuum.Location = New System.Drawing.Point(4, 143)
		Me.chkVacuum.Name = "chkVacuum"
		Me.chkVacuum.Size = New System.Drawing.Size(73, 19)
		Me.chkVacuum.TabIndex = 51
		Me.chkVacuum.Text = "Vacuum"
		Me.chkVacuum.UseVisualStyleBackColor = False
		'
		'chkAlignMode
		'
		Me.chkAlignMode.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkAlignMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAlignMode.Location = New System.Drawing.Point(6, 43)
		Me.chkAlignMode.Name = "chkAlignMode"
		Me.chkAlignMode.Size = New System.Drawing.Size(91, 19)
		Me.chkAlignMode.TabIndex = 50
		Me.chkAlignMode.Text = "Alignment"
		Me.chkAlignMode.UseVisualStyleBackColor = False
		'
		'_chkStatus_4
		'
		Me._chkStatus_4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkStatus_4.Enabled = False
		Me._chkStatus_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkStatus_4.Location = New System.Drawing.Point(6, 97)
		Me._chkStatus_4.Name = "_chkStatus_4"
		Me._chkStatus_4.Size = New System.Drawing.Size(91, 16)
		Me._chkStatus_4.TabIndex = 47
		Me._chkStatus_4.Text = "Probing"
		Me._chkStatus_4.UseVisualStyleBackColor = False
		'
		'_chkStatus_2
		'
		Me._chkStatus_2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkStatus_2.Enabled = False
		Me._chkStatus_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkStatus_2.Location = New System.Drawing.Point(6, 82)
		Me._chkStatus_2.Name = "_chkStatus_2"
		Me._chkStatus_2.Size = New System.Drawing.Size(91, 16)
		Me._chkStatus_2.TabIndex = 46
		Me._chkStatus_2.Text = "Holding"
		Me._chkStatus_2.UseVisualStyleBackColor = False
		'
		'_chkStatus_1
		'
		Me._chkStatus_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkStatus_1.Enabled = False
		Me._chkStatus_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkStatus_1.Location = New System.Drawing.Point(6, 67)
		Me._chkStatus_1.Name = "_chkStatus_1"
		Me._chkStatus_1.Size = New System.Drawing.Size(91, 16)
		Me._chkStatus_1.TabIndex = 45
		Me._chkStatus_1.Text = "Loaded"
		Me._chkStatus_1.UseVisualStyleBackColor = False
		'
		'_chkStatus_8
		'
		Me._chkStatus_8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkStatus_8.Enabled = False
		Me._chkStatus_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkStatus_8.Location = New System.Drawing.Point(6, 111)
		Me._chkStatus_8.Name = "_chkStatus_8"
		Me._chkStatus_8.Size = New System.Drawing.Size(91, 16)
		Me._chkStatus_8.TabIndex = 44
		Me._chkStatus_8.Text = "Stress"
		Me._chkStatus_8.UseVisualStyleBackColor = False
		'
		'_Label2_1
		'
		Me._Label2_1.AutoSize = True
		Me._Label2_1.BackColor = System.Drawing.Color.Transparent
		Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label2_1.Location = New System.Drawing.Point(6, 19)
		Me._Label2_1.Name = "_Label2_1"
		Me._Label2_1.Size = New System.Drawing.Size(53, 13)
		Me._Label2_1.TabIndex = 49
		Me._Label2_1.Text = "Hardware"
		'
		'lblHDWNOTPRESENT
		'
		Me.lblHDWNOTPRESENT.AutoSize = True
		Me.lblHDWNOTPRESENT.BackColor = System.Drawing.Color.Transparent
		Me.lblHDWNOTPRESENT.Location = New System.Drawing.Point(6, 17)
		Me.lblHDWNOTPRESENT.Name = "lblHDWNOTPRESENT"
		Me.lblHDWNOTPRESENT.Size = New System.Drawing.Size(0, 13)
		Me.lblHDWNOTPRESENT.TabIndex = 48
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me._txtStep_4)
		Me.Frame2.Controls.Add(Me.btnLenseDown)
		Me.Frame2.Controls.Add(Me.btnLenseUp)
		Me.Frame2.Controls.Add(Me.cmbPosition)
		Me.Frame2.Controls.Add(Me.btnMoveUp)
		Me.Frame2.Controls.Add(Me.btnMoveDown)
		Me.Frame2.Controls.Add(Me.btnMoveIn)
		Me.Frame2.Controls.Add(Me.btnMoveOut)
		Me.Frame2.Controls.Add(Me.btnMoveRight)
		Me.Frame2.Controls.Add(Me.btnMoveLeft)
		Me.Frame2.Controls.Add(Me._txtStep_3)
		Me.Frame2.Controls.Add(Me._txtStep_2)
		Me.Frame2.Controls.Add(Me._txtStep_1)
		Me.Frame2.Controls.Add(Me.txtEncoderDelay)
		Me.Frame2.Controls.Add(Me.cmdPos)
		Me.Frame2.Controls.Add(Me._lblPos_4)
		Me.Frame2.Controls.Add(Me._lblMoveStart_4)
		Me.Frame2.Controls.Add(Me._lblMoveStart_3)
		Me.Frame2.Controls.Add(Me._lblMoveStart_2)
		Me.Frame2.Controls.Add(Me._lblMoveStart_1)
		Me.Frame2.Controls.Add(Me._lblPos_3)
		Me.Frame2.Controls.Add(Me._lblPos_2)
		Me.Frame2.Controls.Add(Me._lblPos_1)
		Me.Frame2.Location = New System.Drawing.Point(282, 111)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.Size = New System.Drawing.Size(161, 217)
		Me.Frame2.TabIndex = 23
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Manual Move"
		'
		'_txtStep_4
		'
		Me._txtStep_4.AcceptsReturn = True
		Me._txtStep_4.Location = New System.Drawing.Point(26, 149)
		Me._txtStep_4.MaxLength = 0
		Me._txtStep_4.Name = "_txtStep_4"
		Me._txtStep_4.Size = New System.Drawing.Size(43, 20)
		Me._txtStep_4.TabIndex = 67
		Me._txtStep_4.Text = "10"
		Me._txtStep_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'btnLenseDown
		'
		Me.btnLenseDown.AutoSize = True
		Me.btnLenseDown.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnLenseDown.Image = CType(resources.GetObject("btnLenseDown.Image"), System.Drawing.Image)
		Me.btnLenseDown.Location = New System.Drawing.Point(80, 149)
		Me.btnLenseDown.Name = "btnLenseDown"
		Me.btnLenseDown.Size = New System.Drawing.Size(38, 38)
		Me.btnLenseDown.TabIndex = 66
		Me.btnLenseDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnLenseDown.UseVisualStyleBackColor = True
		'
		'btnLenseUp
		'
		Me.btnLenseUp.AutoSize = True
		Me.btnLenseUp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnLenseUp.Image = CType(resources.GetObject("btnLenseUp.Image"), System.Drawing.Image)
		Me.btnLenseUp.Location = New System.Drawing.Point(118, 149)
		Me.btnLenseUp.Name = "btnLenseUp"
		Me.btnLenseUp.Size = New System.Drawing.Size(38, 38)
		Me.btnLenseUp.TabIndex = 65
		Me.btnLenseUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnLenseUp.UseVisualStyleBackColor = True
		'
		'cmbPosition
		'
		Me.cmbPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPosition.Items.AddRange(New Object() {"Relative", "Absolute", "Encoder", "EncoderDist", "Steps", "OCR_Bar", "EncoderErr"})
		Me.cmbPosition.Location = New System.Drawing.Point(4, 13)
		Me.cmbPosition.Name = "cmbPosition"
		Me.cmbPosition.Size = New System.Drawing.Size(109, 21)
		Me.cmbPosition.TabIndex = 35
		'
		'btnMoveUp
		'
		Me.btnMoveUp.AutoSize = True
		Me.btnMoveUp.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
		Me.btnMoveUp.Location = New System.Drawing.Point(118, 111)
		Me.btnMoveUp.Name = "btnMoveUp"
		Me.btnMoveUp.Size = New System.Drawing.Size(38, 38)
		Me.btnMoveUp.TabIndex = 34
		Me.btnMoveUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnMoveUp.UseVisualStyleBackColor = True
		'
		'btnMoveDown
		'
		Me.btnMoveDown.AutoSize = True
		Me.btnMoveDown.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
		Me.btnMoveDown.Location = New System.Drawing.Point(80, 111)
		Me.btnMoveDown.Name = "btnMoveDown"
		Me.btnMoveDown.Size = New System.Drawing.Size(38, 38)
		Me.btnMoveDown.TabIndex = 33
		Me.btnMoveDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnMoveDown.UseVisualStyleBackColor = True
		'
		'_txtStep_3
		'
		Me._txtStep_3.AcceptsReturn = True
		Me._txtStep_3.Location = New System.Drawing.Point(26, 111)
		Me._txtStep_3.MaxLength = 0
		Me._txtStep_3.Name = "_txtStep_3"
		Me._txtStep_3.Size = New System.Drawing.Size(43, 20)
		Me._txtStep_3.TabIndex = 28
		Me._txtStep_3.Text = "10"
		Me._txtStep_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtStep_2
		'
		Me._txtStep_2.AcceptsReturn = True
		Me._txtStep_2.Location = New System.Drawing.Point(26, 73)
		Me._txtStep_2.MaxLength = 0
		Me._txtStep_2.Name = "_txtStep_2"
		Me._txtStep_2.Size = New System.Drawing.Size(43, 20)
		Me._txtStep_2.TabIndex = 27
		Me._txtStep_2.Text = "10"
		Me._txtStep_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtStep_1
		'
		Me._txtStep_1.AcceptsReturn = True
		Me._txtStep_1.Location = New System.Drawing.Point(26, 35)
		Me._txtStep_1.MaxLength = 0
		Me._txtStep_1.Name = "_txtStep_1"
		Me._txtStep_1.Size = New System.Drawing.Size(43, 20)
		Me._txtStep_1.TabIndex = 26
		Me._txtStep_1.Text = "10"
		Me._txtStep_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtEncoderDelay
		'
		Me.txtEncoderDelay.AcceptsReturn = True
		Me.txtEncoderDelay.Location = New System.Drawing.Point(114, 13)
		Me.txtEncoderDelay.MaxLength = 0
		Me.txtEncoderDelay.Name = "txtEncoderDelay"
		Me.txtEncoderDelay.Size = New System.Drawing.Size(41, 20)
		Me.txtEncoderDelay.TabIndex = 24
		Me.txtEncoderDelay.Text = "0"
		Me.txtEncoderDelay.Visible = False
		'
		'cmdPos
		'
		Me.cmdPos.Location = New System.Drawing.Point(4, 191)
		Me.cmdPos.Name = "cmdPos"
		Me.cmdPos.Size = New System.Drawing.Size(151, 23)
		Me.cmdPos.TabIndex = 36
		Me.cmdPos.TabStop = False
		Me.cmdPos.Text = "REFRESH COUNTER"
		Me.cmdPos.UseVisualStyleBackColor = True
		'
		'_lblPos_4
		'
		Me._lblPos_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblPos_4.Location = New System.Drawing.Point(4, 168)
		Me._lblPos_4.Name = "_lblPos_4"
		Me._lblPos_4.Size = New System.Drawing.Size(65, 16)
		Me._lblPos_4.TabIndex = 69
		Me._lblPos_4.Text = "8888888"
		Me._lblPos_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblMoveStart_4
		'
		Me._lblMoveStart_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblMoveStart_4.Location = New System.Drawing.Point(4, 149)
		Me._lblMoveStart_4.Name = "_lblMoveStart_4"
		Me._lblMoveStart_4.Size = New System.Drawing.Size(21, 18)
		Me._lblMoveStart_4.TabIndex = 68
		Me._lblMoveStart_4.Text = "Lz"
		Me._lblMoveStart_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMoveStart_3
		'
		Me._lblMoveStart_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblMoveStart_3.Location = New System.Drawing.Point(4, 111)
		Me._lblMoveStart_3.Name = "_lblMoveStart_3"
		Me._lblMoveStart_3.Size = New System.Drawing.Size(21, 18)
		Me._lblMoveStart_3.TabIndex = 42
		Me._lblMoveStart_3.Text = "Z"
		Me._lblMoveStart_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMoveStart_2
		'
		Me._lblMoveStart_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblMoveStart_2.Location = New System.Drawing.Point(4, 73)
		Me._lblMoveStart_2.Name = "_lblMoveStart_2"
		Me._lblMoveStart_2.Size = New System.Drawing.Size(21, 18)
		Me._lblMoveStart_2.TabIndex = 41
		Me._lblMoveStart_2.Text = "Y"
		Me._lblMoveStart_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMoveStart_1
		'
		Me._lblMoveStart_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblMoveStart_1.Location = New System.Drawing.Point(4, 35)
		Me._lblMoveStart_1.Name = "_lblMoveStart_1"
		Me._lblMoveStart_1.Size = New System.Drawing.Size(21, 18)
		Me._lblMoveStart_1.TabIndex = 40
		Me._lblMoveStart_1.Text = "X"
		Me._lblMoveStart_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblPos_3
		'
		Me._lblPos_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblPos_3.Location = New System.Drawing.Point(4, 129)
		Me._lblPos_3.Name = "_lblPos_3"
		Me._lblPos_3.Size = New System.Drawing.Size(65, 16)
		Me._lblPos_3.TabIndex = 39
		Me._lblPos_3.Text = "8888888"
		Me._lblPos_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblPos_2
		'
		Me._lblPos_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblPos_2.Location = New System.Drawing.Point(4, 91)
		Me._lblPos_2.Name = "_lblPos_2"
		Me._lblPos_2.Size = New System.Drawing.Size(65, 16)
		Me._lblPos_2.TabIndex = 38
		Me._lblPos_2.Text = "8888888"
		Me._lblPos_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblPos_1
		'
		Me._lblPos_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblPos_1.Location = New System.Drawing.Point(4, 54)
		Me._lblPos_1.Name = "_lblPos_1"
		Me._lblPos_1.Size = New System.Drawing.Size(65, 16)
		Me._lblPos_1.TabIndex = 37
		Me._lblPos_1.Text = "8888888"
		Me._lblPos_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'sldY
		'
		Me.sldY.Location = New System.Drawing.Point(494, 289)
		Me.sldY.Maximum = 100
		Me.sldY.Minimum = -100
		Me.sldY.Name = "sldY"
		Me.sldY.Size = New System.Drawing.Size(151, 45)
		Me.sldY.TabIndex = 25
		Me.sldY.Visible = False
		'
		'tmrFlash
		'
		Me.tmrFlash.Interval = 500
		'
		'cmdCloseForm
		'
		Me.cmdCloseForm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCloseForm.Location = New System.Drawing.Point(564, 251)
		Me.cmdCloseForm.Name = "cmdCloseForm"
		Me.cmdCloseForm.Size = New System.Drawing.Size(89, 29)
		Me.cmdCloseForm.TabIndex = 3
		Me.cmdCloseForm.Text = "Close"
		Me.cmdCloseForm.UseVisualStyleBackColor = True
		'
		'frmNavigation
		'
		Me.frmNavigation.Controls.Add(Me._imgSlot_12)
		Me.frmNavigation.Controls.Add(Me.Image1)
		Me.frmNavigation.Controls.Add(Me._imgSlot_11)
		Me.frmNavigation.Controls.Add(Me._imgSlot_10)
		Me.frmNavigation.Controls.Add(Me._imgSlot_9)
		Me.frmNavigation.Controls.Add(Me._imgSlot_8)
		Me.frmNavigation.Controls.Add(Me._imgSlot_7)
		Me.frmNavigation.Controls.Add(Me._imgSlot_6)
		Me.frmNavigation.Controls.Add(Me._imgSlot_5)
		Me.frmNavigation.Controls.Add(Me._imgSlot_4)
		Me.frmNavigation.Controls.Add(Me._imgSlot_3)
		Me.frmNavigation.Controls.Add(Me._imgSlot_0)
		Me.frmNavigation.Controls.Add(Me._imgSlot_2)
		Me.frmNavigation.Controls.Add(Me._imgSlot_1)
		Me.frmNavigation.Controls.Add(Me.chkBumpDuringPickup)
		Me.frmNavigation.Controls.Add(Me.cmbTestStress)
		Me.frmNavigation.Controls.Add(Me.cmdUnprobeAlign)
		Me.frmNavigation.Controls.Add(Me.cmdUnprobe)
		Me.frmNavigation.Controls.Add(Me.cmdHoldingHeight)
		Me.frmNavigation.Controls.Add(Me.cmdProbe)
		Me.frmNavigation.Controls.Add(Me.cmbSliderSelect)
		Me.frmNavigation.Controls.Add(Me.cmbTrayNum)
		Me.frmNavigation.Controls.Add(Me.cmbBarNum)
		Me.frmNavigation.Controls.Add(Me.cmdPrevSlider)
		Me.frmNavigation.Controls.Add(Me.cmdNextSlider)
		Me.frmNavigation.Controls.Add(Me.cmdMoveToSlider)
		Me.frmNavigation.Controls.Add(Me.cmdPrevBar)
		Me.frmNavigation.Controls.Add(Me.cmdNextBar)
		Me.frmNavigation.Controls.Add(Me.cmdMoveToBAr)
		Me.frmNavigation.Controls.Add(Me.cmdAbort)
		Me.frmNavigation.Controls.Add(Me.cmdStart)
		Me.frmNavigation.Controls.Add(Me.Label1)
		Me.frmNavigation.Controls.Add(Me.Label3)
		Me.frmNavigation.Controls.Add(Me.Label4)
		Me.frmNavigation.Location = New System.Drawing.Point(4, 22)
		Me.frmNavigation.Name = "frmNavigation"
		Me.frmNavigation.Padding = New System.Windows.Forms.Padding(0)
		Me.frmNavigation.Size = New System.Drawing.Size(271, 306)
		Me.frmNavigation.TabIndex = 0
		Me.frmNavigation.TabStop = False
		Me.frmNavigation.Text = "Navigator"
		'
		'_imgSlot_12
		'
		Me._imgSlot_12.Location = New System.Drawing.Point(172, 17)
		Me._imgSlot_12.Name = "_imgSlot_12"
		Me._imgSlot_12.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_12.TabIndex = 51
		Me._imgSlot_12.TabStop = False
		'
		'Image1
		'
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(130, 10)
		Me.Image1.Margin = New System.Windows.Forms.Padding(0)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(7, 6)
		Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.Image1.TabIndex = 52
		Me.Image1.TabStop = False
		'
		'_imgSlot_11
		'
		Me._imgSlot_11.Location = New System.Drawing.Point(165, 17)
		Me._imgSlot_11.Name = "_imgSlot_11"
		Me._imgSlot_11.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_11.TabIndex = 53
		Me._imgSlot_11.TabStop = False
		'
		'_imgSlot_10
		'
		Me._imgSlot_10.Location = New System.Drawing.Point(158, 17)
		Me._imgSlot_10.Name = "_imgSlot_10"
		Me._imgSlot_10.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_10.TabIndex = 54
		Me._imgSlot_10.TabStop = False
		'
		'_imgSlot_9
		'
		Me._imgSlot_9.Location = New System.Drawing.Point(151, 17)
		Me._imgSlot_9.Name = "_imgSlot_9"
		Me._imgSlot_9.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_9.TabIndex = 55
		Me._imgSlot_9.TabStop = False
		'
		'_imgSlot_8
		'
		Me._imgSlot_8.Location = New System.Drawing.Point(144, 17)
		Me._imgSlot_8.Name = "_imgSlot_8"
		Me._imgSlot_8.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_8.TabIndex = 56
		Me._imgSlot_8.TabStop = False
		'
		'_imgSlot_7
		'
		Me._imgSlot_7.Location = New System.Drawing.Point(137, 17)
		Me._imgSlot_7.Name = "_imgSlot_7"
		Me._imgSlot_7.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_7.TabIndex = 57
		Me._imgSlot_7.TabStop = False
		'
		'_imgSlot_6
		'
		Me._imgSlot_6.Location = New System.Drawing.Point(130, 17)
		Me._imgSlot_6.Name = "_imgSlot_6"
		Me._imgSlot_6.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_6.TabIndex = 58
		Me._imgSlot_6.TabStop = False
		'
		'_imgSlot_5
		'
		Me._imgSlot_5.Location = New System.Drawing.Point(123, 17)
		Me._imgSlot_5.Name = "_imgSlot_5"
		Me._imgSlot_5.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_5.TabIndex = 59
		Me._imgSlot_5.TabStop = False
		'
		'_imgSlot_4
		'
		Me._imgSlot_4.Location = New System.Drawing.Point(116, 17)
		Me._imgSlot_4.Name = "_imgSlot_4"
		Me._imgSlot_4.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_4.TabIndex = 60
		Me._imgSlot_4.TabStop = False
		'
		'_imgSlot_3
		'
		Me._imgSlot_3.Location = New System.Drawing.Point(109, 17)
		Me._imgSlot_3.Name = "_imgSlot_3"
		Me._imgSlot_3.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_3.TabIndex = 61
		Me._imgSlot_3.TabStop = False
		'
		'_imgSlot_0
		'
		Me._imgSlot_0.Location = New System.Drawing.Point(88, 17)
		Me._imgSlot_0.Name = "_imgSlot_0"
		Me._imgSlot_0.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_0.TabIndex = 62
		Me._imgSlot_0.TabStop = False
		'
		'_imgSlot_2
		'
		Me._imgSlot_2.Location = New System.Drawing.Point(102, 17)
		Me._imgSlot_2.Name = "_imgSlot_2"
		Me._imgSlot_2.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_2.TabIndex = 63
		Me._imgSlot_2.TabStop = False
		'
		'_imgSlot_1
		'
		Me._imgSlot_1.Location = New System.Drawing.Point(95, 17)
		Me._imgSlot_1.Name = "_imgSlot_1"
		Me._imgSlot_1.Size = New System.Drawing.Size(7, 19)
		Me._imgSlot_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me._imgSlot_1.TabIndex = 64
		Me._imgSlot_1.TabStop = False
		'
		'chkBumpDuringPickup
		'
		Me.chkBumpDuringPickup.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkBumpDuringPickup.Checked = True
		Me.chkBumpDuringPickup.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkBumpDuringPickup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBumpDuringPickup.Location = New System.Drawing.Point(8, 115)
		Me.chkBumpDuringPickup.Name = "chkBumpDuringPickup"
		Me.chkBumpDuringPickup.Size = New System.Drawing.Size(171, 18)
		Me.chkBumpDuringPickup.TabIndex = 22
		Me.chkBumpDuringPickup.Text = "Bump in Pick UP / Put DN"
		Me.chkBumpDuringPickup.UseVisualStyleBackColor = False
		'
		'cmbTestStress
		'
		Me.cmbTestStress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTestStress.Items.AddRange(New Object() {"Test", "Stress"})
		Me.cmbTestStress.Location = New System.Drawing.Point(62, 160)
		Me.cmbTestStress.Name = "cmbTestStress"
		Me.cmbTestStress.Size = New System.Drawing.Size(103, 21)
		Me.cmbTestStress.TabIndex = 21
		'
		'cmdUnprobeAlign
		'
		Me.cmdUnprobeAlign.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUnprobeAlign.Location = New System.Drawing.Point(172, 183)
		Me.cmdUnprobeAlign.Name = "cmdUnprobeAlign"
		Me.cmdUnprobeAlign.Size = New System.Drawing.Size(91, 23)
		Me.cmdUnprobeAlign.TabIndex = 20
		Me.cmdUnprobeAlign.Text = "Unprobe Align"
		Me.cmdUnprobeAlign.UseVisualStyleBackColor = True
		'
		'cmdUnprobe
		'
		Me.cmdUnprobe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUnprobe.Location = New System.Drawing.Point(172, 208)
		Me.cmdUnprobe.Name = "cmdUnprobe"
		Me.cmdUnprobe.Size = New System.Drawing.Size(91, 23)
		Me.cmdUnprobe.TabIndex = 19
		Me.cmdUnprobe.Text = "Unprobe"
		Me.cmdUnprobe.UseVisualStyleBackColor = True
		'
		'cmdHoldingHeight
		'
		Me.cmdHoldingHeight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHoldingHeight.Location = New System.Drawing.Point(172, 233)
		Me.cmdHoldingHeight.Name = "cmdHoldingHeight"
		Me.cmdHoldingHeight.Size = New System.Drawing.Size(91, 23)
		Me.cmdHoldingHeight.TabIndex = 18
		Me.cmdHoldingHeight.Text = "Holding Height"
		Me.cmdHoldingHeight.UseVisualStyleBackColor = True
		'
		'cmdProbe
		'
		Me.cmdProbe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProbe.Location = New System.Drawing.Point(172, 158)
		Me.cmdProbe.Name = "cmdProbe"
		Me.cmdProbe.Size = New System.Drawing.Size(91, 23)
		Me.cmdProbe.TabIndex = 17
		Me.cmdProbe.Text = "Probe"
		Me.cmdProbe.UseVisualStyleBackColor = True
		'
		'cmbSliderSelect
		'
		Me.cmbSliderSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSliderSelect.Location = New System.Drawing.Point(6, 181)
		Me.cmbSliderSelect.Name = "cmbSliderSelect"
		Me.cmbSliderSelect.Size = New System.Drawing.Size(159, 21)
		Me.cmbSliderSelect.TabIndex = 12
		'
		'cmbTrayNum
		'
		Me.cmbTrayNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTrayNum.Location = New System.Drawing.Point(6, 37)
		Me.cmbTrayNum.Name = "cmbTrayNum"
		Me.cmbTrayNum.Size = New System.Drawing.Size(45, 21)
		Me.cmbTrayNum.TabIndex = 8
		'
		'cmbBarNum
		'
		Me.cmbBarNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBarNum.Location = New System.Drawing.Point(57, 37)
		Me.cmbBarNum.Name = "cmbBarNum"
		Me.cmbBarNum.Size = New System.Drawing.Size(122, 21)
		Me.cmbBarNum.TabIndex = 5
		'
		'cmdPrevSlider
		'
		Me.cmdPrevSlider.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me.cmdPrevSlider.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrevSlider.Location = New System.Drawing.Point(6, 231)
		Me.cmdPrevSlider.Name = "cmdPrevSlider"
		Me.cmdPrevSlider.Size = New System.Drawing.Size(63, 25)
		Me.cmdPrevSlider.TabIndex = 15
		Me.cmdPrevSlider.Text = "×"
		Me.cmdPrevSlider.UseVisualStyleBackColor = True
		'
		'cmdNextSlider
		'
		Me.cmdNextSlider.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me.cmdNextSlider.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNextSlider.Location = New System.Drawing.Point(106, 229)
		Me.cmdNextSlider.Name = "cmdNextSlider"
		Me.cmdNextSlider.Size = New System.Drawing.Size(59, 25)
		Me.cmdNextSlider.TabIndex = 14
		Me.cmdNextSlider.Text = "Ø"
		Me.cmdNextSlider.UseVisualStyleBackColor = True
		'
		'cmdMoveToSlider
		'
		Me.cmdMoveToSlider.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMoveToSlider.Location = New System.Drawing.Point(6, 202)
		Me.cmdMoveToSlider.Name = "cmdMoveToSlider"
		Me.cmdMoveToSlider.Size = New System.Drawing.Size(159, 27)
		Me.cmdMoveToSlider.TabIndex = 13
		Me.cmdMoveToSlider.Text = "Move To Slider"
		Me.cmdMoveToSlider.UseVisualStyleBackColor = True
		'
		'cmdPrevBar
		'
		Me.cmdPrevBar.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me.cmdPrevBar.Location = New System.Drawing.Point(6, 89)
		Me.cmdPrevBar.Name = "cmdPrevBar"
		Me.cmdPrevBar.Size = New System.Drawing.Size(63, 25)
		Me.cmdPrevBar.TabIndex = 11
		Me.cmdPrevBar.Text = "ï"
		Me.cmdPrevBar.UseVisualStyleBackColor = True
		'
		'cmdNextBar
		'
		Me.cmdNextBar.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me.cmdNextBar.Location = New System.Drawing.Point(120, 89)
		Me.cmdNextBar.Name = "cmdNextBar"
		Me.cmdNextBar.Size = New System.Drawing.Size(59, 25)
		Me.cmdNextBar.TabIndex = 10
		Me.cmdNextBar.Text = "ð"
		Me.cmdNextBar.UseVisualStyleBackColor = True
		'
		'cmdMoveToBAr
		'
		Me.cmdMoveToBAr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMoveToBAr.Location = New System.Drawing.Point(6, 59)
		Me.cmdMoveToBAr.Name = "cmdMoveToBAr"
		Me.cmdMoveToBAr.Size = New System.Drawing.Size(173, 27)
		Me.cmdMoveToBAr.TabIndex = 9
		Me.cmdMoveToBAr.Text = "Move To Bar"
		Me.cmdMoveToBAr.UseVisualStyleBackColor = True
		'
		'cmdAbort
		'
		Me.cmdAbort.Image = CType(resources.GetObject("cmdAbort.Image"), System.Drawing.Image)
		Me.cmdAbort.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdAbort.Location = New System.Drawing.Point(185, 72)
		Me.cmdAbort.Name = "cmdAbort"
		Me.cmdAbort.Size = New System.Drawing.Size(78, 58)
		Me.cmdAbort.TabIndex = 4
		Me.cmdAbort.Text = "Put Down"
		Me.cmdAbort.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdAbort.UseVisualStyleBackColor = True
		'
		'cmdStart
		'
		Me.cmdStart.Image = CType(resources.GetObject("cmdStart.Image"), System.Drawing.Image)
		Me.cmdStart.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdStart.Location = New System.Drawing.Point(185, 11)
		Me.cmdStart.Name = "cmdStart"
		Me.cmdStart.Size = New System.Drawing.Size(78, 58)
		Me.cmdStart.TabIndex = 1
		Me.cmdStart.Text = "Pick Up"
		Me.cmdStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdStart.UseVisualStyleBackColor = True
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 162)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(33, 13)
		Me.Label1.TabIndex = 16
		Me.Label1.Text = "Slider"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(10, 19)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(28, 13)
		Me.Label3.TabIndex = 7
		Me.Label3.Text = "Tray"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(57, 19)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(26, 13)
		Me.Label4.TabIndex = 6
		Me.Label4.Text = "Bar "
		'
		'sbStatusBar
		'
		Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbStatusBar_Panel1})
		Me.sbStatusBar.Location = New System.Drawing.Point(0, 331)
		Me.sbStatusBar.Name = "sbStatusBar"
		Me.sbStatusBar.Size = New System.Drawing.Size(655, 22)
		Me.sbStatusBar.TabIndex = 2
		'
		'_sbStatusBar_Panel1
		'
		Me._sbStatusBar_Panel1.AutoSize = False
		Me._sbStatusBar_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._sbStatusBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me._sbStatusBar_Panel1.Name = "_sbStatusBar_Panel1"
		Me._sbStatusBar_Panel1.Size = New System.Drawing.Size(640, 22)
		Me._sbStatusBar_Panel1.Spring = True
		Me._sbStatusBar_Panel1.Text = "Status"
		Me._sbStatusBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ImageLst1
		'
		Me.ImageLst1.ImageStream = CType(resources.GetObject("ImageLst1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageLst1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImageLst1.Images.SetKeyName(0, "empty slot.bmp")
		Me.ImageLst1.Images.SetKeyName(1, "full slot.bmp")
		Me.ImageLst1.Images.SetKeyName(2, "broken bar.bmp")
		Me.ImageLst1.Images.SetKeyName(3, "lefttray.bmp")
		Me.ImageLst1.Images.SetKeyName(4, "RightTray.bmp")
		'
		'shpAlignModeCancel
		'
		Me.shpAlignModeCancel.BackColor = System.Drawing.SystemColors.Menu
		Me.shpAlignModeCancel.Checked = True
		Me.shpAlignModeCancel.ForeColor = System.Drawing.Color.Yellow
		Me.shpAlignModeCancel.Location = New System.Drawing.Point(65, 16)
		Me.shpAlignModeCancel.Name = "shpAlignModeCancel"
		Me.shpAlignModeCancel.Size = New System.Drawing.Size(18, 18)
		Me.shpAlignModeCancel.TabIndex = 52
		'
		'shpHardwarePresent
		'
		Me.shpHardwarePresent.BackColor = System.Drawing.SystemColors.Menu
		Me.shpHardwarePresent.Checked = True
		Me.shpHardwarePresent.ForeColor = System.Drawing.Color.Red
		Me.shpHardwarePresent.Location = New System.Drawing.Point(88, 16)
		Me.shpHardwarePresent.Name = "shpHardwarePresent"
		Me.shpHardwarePresent.Size = New System.Drawing.Size(18, 18)
		Me.shpHardwarePresent.TabIndex = 53
		'
		'shpBarOnHolder
		'
		Me.shpBarOnHolder.BackColor = System.Drawing.SystemColors.Menu
		Me.shpBarOnHolder.Checked = True
		Me.shpBarOnHolder.ForeColor = System.Drawing.Color.Lime
		Me.shpBarOnHolder.Location = New System.Drawing.Point(88, 144)
		Me.shpBarOnHolder.Name = "shpBarOnHolder"
		Me.shpBarOnHolder.Size = New System.Drawing.Size(18, 18)
		Me.shpBarOnHolder.TabIndex = 54
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(655, 353)
		Me.Controls.Add(Me.sldY)
		Me.Controls.Add(Me.btnVideo)
		Me.Controls.Add(Me.fmeEdge)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.cmdCloseForm)
		Me.Controls.Add(Me.frmNavigation)
		Me.Controls.Add(Me.sbStatusBar)
		Me.Controls.Add(Me.MainMenu1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmMain"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Orbis Bar Controller"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.fmeEdge.ResumeLayout(False)
		Me.fmeEdge.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		CType(Me.sldY, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frmNavigation.ResumeLayout(False)
		Me.frmNavigation.PerformLayout()
		CType(Me._imgSlot_12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._imgSlot_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.sbStatusBar.ResumeLayout(False)
		Me.sbStatusBar.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
