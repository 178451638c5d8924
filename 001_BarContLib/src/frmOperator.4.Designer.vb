Partial Class frmOperator
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOperator))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSetTotalBars = New System.Windows.Forms.Button()
        Me.cmdSelectOneType = New System.Windows.Forms.Button()
        Me.btnVideo = New System.Windows.Forms.CheckBox()
        Me.tmrPxAlign = New System.Windows.Forms.Timer(Me.components)
        Me.tmrFlash = New System.Windows.Forms.Timer(Me.components)
        Me.tmrUpdateForm = New System.Windows.Forms.Timer(Me.components)
        Me.sbOperator = New System.Windows.Forms.StatusStrip()
        Me._sbOperator_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbTray = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbOperator_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbBar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.chkPxAlign = New System.Windows.Forms.CheckBox()
        Me.fmePxAlign = New System.Windows.Forms.GroupBox()
        Me.cmdSavePxAlignTarget = New System.Windows.Forms.Button()
        Me.btnLenseUp = New System.Windows.Forms.Button()
        Me.btnLenseDown = New System.Windows.Forms.Button()
        Me._lblCapPxAlignResult_2 = New System.Windows.Forms.Label()
        Me.lblPxAlignResult = New System.Windows.Forms.Label()
        Me.cmdGroundingClean = New System.Windows.Forms.Button()
        Me.tmrForceInit = New System.Windows.Forms.Timer(Me.components)
        Me.cmbStartType = New System.Windows.Forms.ComboBox()
        Me.cmbTestOutcome = New System.Windows.Forms.ComboBox()
        Me._cmbTrayNum_2 = New System.Windows.Forms.ComboBox()
        Me.chkAlignProbeCard = New System.Windows.Forms.CheckBox()
        Me.fmeProbeAlign = New System.Windows.Forms.GroupBox()
        Me.sldProbeAlignStep = New System.Windows.Forms.TrackBar()
        Me.cmdProbeMoveOut0 = New System.Windows.Forms.Button()
        Me.cmdProbeMoveIn0 = New System.Windows.Forms.Button()
        Me.cmdPadSeek = New System.Windows.Forms.Button()
        Me.cmdRestart = New System.Windows.Forms.Button()
        Me.cmdDetectProbes = New System.Windows.Forms.Button()
        Me.cmdAcceptProbeAlign = New System.Windows.Forms.Button()
        Me.cmdSelectSliderPair = New System.Windows.Forms.Button()
        Me._lblYStepSize_0 = New System.Windows.Forms.Label()
        Me._lblMoveStart_0 = New System.Windows.Forms.Label()
        Me._lblCHRes_1 = New System.Windows.Forms.Label()
        Me._lblCHRes_0 = New System.Windows.Forms.Label()
        Me._lblCHSlider_0 = New System.Windows.Forms.Label()
        Me._lblCHSlider_1 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbldZ = New System.Windows.Forms.Label()
        Me.shpProbeAlignCH0 = New BarContLib.LEDIndicator()
        Me.shpProbeAlignCH1 = New BarContLib.LEDIndicator()
        Me._cmbBarNum_0 = New System.Windows.Forms.ComboBox()
        Me._cmbTrayNum_0 = New System.Windows.Forms.ComboBox()
        Me.chkBrokenBar = New System.Windows.Forms.CheckBox()
        Me.fmeBrokenBar = New System.Windows.Forms.GroupBox()
        Me.cmdProbeMoveOut1 = New System.Windows.Forms.Button()
        Me.cmdProbeMoveIn1 = New System.Windows.Forms.Button()
        Me.txtEnd = New System.Windows.Forms.TextBox()
        Me.txtSliderNumber = New System.Windows.Forms.TextBox()
        Me._cmbTrayNum_1 = New System.Windows.Forms.ComboBox()
        Me._cmbBarNum_1 = New System.Windows.Forms.ComboBox()
        Me.sldBBStep = New System.Windows.Forms.TrackBar()
        Me.cmdManualUnload = New System.Windows.Forms.Button()
        Me.cmdManualLoad = New System.Windows.Forms.Button()
        Me.cmdLIFTEROUT = New System.Windows.Forms.Button()
        Me.cmdManualStart = New System.Windows.Forms.Button()
        Me._lblYStepSize_1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me._Label6_0 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me._lblMoveStart_1 = New System.Windows.Forms.Label()
        Me.fmeSource = New System.Windows.Forms.GroupBox()
        Me.cmdAbortReplacement = New System.Windows.Forms.Button()
        Me.CMDResort = New System.Windows.Forms.Button()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me._Label6_2 = New System.Windows.Forms.Label()
        Me.lblSlidersSort = New System.Windows.Forms.Label()
        Me.txtTotalBArs = New System.Windows.Forms.TextBox()
        Me.lstStatus = New System.Windows.Forms.ListBox()
        Me.cmdViewSliderMap = New System.Windows.Forms.Button()
        Me.cmdMoveToBAr = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTotalNumberOfBars = New System.Windows.Forms.Label()
        Me.lblTotalBars = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTotalSliders = New System.Windows.Forms.Label()
        Me.lblTimeLeftS = New System.Windows.Forms.Label()
        Me.cmbBarLengthType = New System.Windows.Forms.ComboBox()
        Me.cmbBarType = New System.Windows.Forms.ComboBox()
        Me.cmdLoadTrays = New System.Windows.Forms.Button()
        Me.lblBarLength = New System.Windows.Forms.Label()
        Me.lblBarType = New System.Windows.Forms.Label()
        Me.TabMoreFeatures = New System.Windows.Forms.TabControl()
        Me.tbPNLoperator = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnOpenSetup = New System.Windows.Forms.Button()
        Me.cmdViewTrayMap = New System.Windows.Forms.Button()
        Me.cmdLogFile = New System.Windows.Forms.Button()
        Me.tbPNLSpecial = New System.Windows.Forms.TabPage()
        Me.tbPNLEng = New System.Windows.Forms.TabPage()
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdPrevBar = New System.Windows.Forms.Button()
        Me.cmdNextBar = New System.Windows.Forms.Button()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.cmdAbort = New System.Windows.Forms.Button()
        Me.shpBarOnHolder = New BarContLib.LEDIndicator()
        Me.tbPNLService = New System.Windows.Forms.TabPage()
        Me.btnBias = New System.Windows.Forms.CheckBox()
        Me.cmdCalibration = New System.Windows.Forms.Button()
        Me.cmdQuasi97Tech = New System.Windows.Forms.Button()
        Me.cmdMainMenu = New System.Windows.Forms.Button()
        Me._tbPushPin_Button1 = New System.Windows.Forms.CheckBox()
        Me.shpAlignModeCancel = New BarContLib.LEDIndicator()
        Me.shpHardwarePresent = New BarContLib.LEDIndicator()
        Me.ImageLst1 = New System.Windows.Forms.ImageList(Me.components)
        Me.NID = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.sbOperator.SuspendLayout()
        Me.fmePxAlign.SuspendLayout()
        Me.fmeProbeAlign.SuspendLayout()
        CType(Me.sldProbeAlignStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeBrokenBar.SuspendLayout()
        CType(Me.sldBBStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeSource.SuspendLayout()
        Me.TabMoreFeatures.SuspendLayout()
        Me.tbPNLoperator.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbPNLSpecial.SuspendLayout()
        Me.tbPNLEng.SuspendLayout()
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
        Me.tbPNLService.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSetTotalBars
        '
        Me.cmdSetTotalBars.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetTotalBars.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetTotalBars.Location = New System.Drawing.Point(435, 59)
        Me.cmdSetTotalBars.Name = "cmdSetTotalBars"
        Me.cmdSetTotalBars.Size = New System.Drawing.Size(98, 25)
        Me.cmdSetTotalBars.TabIndex = 9
        Me.cmdSetTotalBars.Text = "QUICK SELECT"
        Me.ToolTip1.SetToolTip(Me.cmdSetTotalBars, "Legacy feature. Try using Bar Map instead.")
        Me.cmdSetTotalBars.UseVisualStyleBackColor = True
        '
        'cmdSelectOneType
        '
        Me.cmdSelectOneType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectOneType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectOneType.Location = New System.Drawing.Point(400, 102)
        Me.cmdSelectOneType.Name = "cmdSelectOneType"
        Me.cmdSelectOneType.Size = New System.Drawing.Size(133, 30)
        Me.cmdSelectOneType.TabIndex = 70
        Me.cmdSelectOneType.Text = "Select One Type"
        Me.ToolTip1.SetToolTip(Me.cmdSelectOneType, "Legacy feature. Try using Bar Map instead.")
        Me.cmdSelectOneType.UseVisualStyleBackColor = True
        '
        'btnVideo
        '
        Me.btnVideo.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnVideo.Location = New System.Drawing.Point(430, 2)
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.Size = New System.Drawing.Size(103, 29)
        Me.btnVideo.TabIndex = 96
        Me.btnVideo.Text = "VIDEO"
        Me.btnVideo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnVideo.UseVisualStyleBackColor = True
        '
        'tmrPxAlign
        '
        Me.tmrPxAlign.Interval = 250
        '
        'tmrFlash
        '
        Me.tmrFlash.Enabled = True
        Me.tmrFlash.Interval = 500
        '
        'tmrUpdateForm
        '
        Me.tmrUpdateForm.Enabled = True
        '
        'sbOperator
        '
        Me.sbOperator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbOperator_Panel1, Me.sbTray, Me._sbOperator_Panel3, Me.sbBar})
        Me.sbOperator.Location = New System.Drawing.Point(0, 255)
        Me.sbOperator.Name = "sbOperator"
        Me.sbOperator.Size = New System.Drawing.Size(558, 22)
        Me.sbOperator.TabIndex = 7
        '
        '_sbOperator_Panel1
        '
        Me._sbOperator_Panel1.AutoSize = False
        Me._sbOperator_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._sbOperator_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me._sbOperator_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._sbOperator_Panel1.Name = "_sbOperator_Panel1"
        Me._sbOperator_Panel1.Size = New System.Drawing.Size(41, 22)
        Me._sbOperator_Panel1.Text = "Tray:"
        Me._sbOperator_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._sbOperator_Panel1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'sbTray
        '
        Me.sbTray.AutoSize = False
        Me.sbTray.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbTray.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sbTray.Margin = New System.Windows.Forms.Padding(0)
        Me.sbTray.Name = "sbTray"
        Me.sbTray.Size = New System.Drawing.Size(230, 22)
        Me.sbTray.Spring = True
        Me.sbTray.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbOperator_Panel3
        '
        Me._sbOperator_Panel3.AutoSize = False
        Me._sbOperator_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._sbOperator_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me._sbOperator_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._sbOperator_Panel3.Name = "_sbOperator_Panel3"
        Me._sbOperator_Panel3.Size = New System.Drawing.Size(41, 22)
        Me._sbOperator_Panel3.Text = "Bar:"
        Me._sbOperator_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._sbOperator_Panel3.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'sbBar
        '
        Me.sbBar.AutoSize = False
        Me.sbBar.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbBar.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sbBar.Margin = New System.Windows.Forms.Padding(0)
        Me.sbBar.Name = "sbBar"
        Me.sbBar.Size = New System.Drawing.Size(230, 22)
        Me.sbBar.Spring = True
        Me.sbBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPxAlign
        '
        Me.chkPxAlign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPxAlign.Location = New System.Drawing.Point(217, 4)
        Me.chkPxAlign.Name = "chkPxAlign"
        Me.chkPxAlign.Size = New System.Drawing.Size(59, 16)
        Me.chkPxAlign.TabIndex = 91
        Me.chkPxAlign.Text = "Px Align"
        Me.chkPxAlign.UseVisualStyleBackColor = False
        '
        'fmePxAlign
        '
        Me.fmePxAlign.Controls.Add(Me.cmdSavePxAlignTarget)
        Me.fmePxAlign.Controls.Add(Me.btnLenseUp)
        Me.fmePxAlign.Controls.Add(Me.btnLenseDown)
        Me.fmePxAlign.Controls.Add(Me._lblCapPxAlignResult_2)
        Me.fmePxAlign.Controls.Add(Me.lblPxAlignResult)
        Me.fmePxAlign.Location = New System.Drawing.Point(217, 18)
        Me.fmePxAlign.Name = "fmePxAlign"
        Me.fmePxAlign.Padding = New System.Windows.Forms.Padding(0)
        Me.fmePxAlign.Size = New System.Drawing.Size(73, 172)
        Me.fmePxAlign.TabIndex = 88
        Me.fmePxAlign.TabStop = False
        Me.fmePxAlign.Visible = False
        '
        'cmdSavePxAlignTarget
        '
        Me.cmdSavePxAlignTarget.Enabled = False
        Me.cmdSavePxAlignTarget.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSavePxAlignTarget.Location = New System.Drawing.Point(6, 125)
        Me.cmdSavePxAlignTarget.Name = "cmdSavePxAlignTarget"
        Me.cmdSavePxAlignTarget.Size = New System.Drawing.Size(61, 38)
        Me.cmdSavePxAlignTarget.TabIndex = 92
        Me.cmdSavePxAlignTarget.Text = "Set New Target"
        Me.cmdSavePxAlignTarget.UseVisualStyleBackColor = True
        '
        'btnLenseUp
        '
        Me.btnLenseUp.Enabled = False
        Me.btnLenseUp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLenseUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLenseUp.Image = CType(resources.GetObject("btnLenseUp.Image"), System.Drawing.Image)
        Me.btnLenseUp.Location = New System.Drawing.Point(18, 14)
        Me.btnLenseUp.Name = "btnLenseUp"
        Me.btnLenseUp.Size = New System.Drawing.Size(37, 34)
        Me.btnLenseUp.TabIndex = 90
        Me.btnLenseUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLenseUp.UseVisualStyleBackColor = True
        '
        'btnLenseDown
        '
        Me.btnLenseDown.Enabled = False
        Me.btnLenseDown.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLenseDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLenseDown.Image = CType(resources.GetObject("btnLenseDown.Image"), System.Drawing.Image)
        Me.btnLenseDown.Location = New System.Drawing.Point(18, 51)
        Me.btnLenseDown.Name = "btnLenseDown"
        Me.btnLenseDown.Size = New System.Drawing.Size(37, 34)
        Me.btnLenseDown.TabIndex = 89
        Me.btnLenseDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLenseDown.UseVisualStyleBackColor = True
        '
        '_lblCapPxAlignResult_2
        '
        Me._lblCapPxAlignResult_2.AutoSize = True
        Me._lblCapPxAlignResult_2.Location = New System.Drawing.Point(2, 90)
        Me._lblCapPxAlignResult_2.Name = "_lblCapPxAlignResult_2"
        Me._lblCapPxAlignResult_2.Size = New System.Drawing.Size(73, 13)
        Me._lblCapPxAlignResult_2.TabIndex = 94
        Me._lblCapPxAlignResult_2.Text = "Px Offset (um)"
        '
        'lblPxAlignResult
        '
        Me.lblPxAlignResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPxAlignResult.Location = New System.Drawing.Point(10, 103)
        Me.lblPxAlignResult.Name = "lblPxAlignResult"
        Me.lblPxAlignResult.Size = New System.Drawing.Size(47, 14)
        Me.lblPxAlignResult.TabIndex = 93
        Me.lblPxAlignResult.Text = "-"
        Me.lblPxAlignResult.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdGroundingClean
        '
        Me.cmdGroundingClean.Location = New System.Drawing.Point(473, 148)
        Me.cmdGroundingClean.Name = "cmdGroundingClean"
        Me.cmdGroundingClean.Size = New System.Drawing.Size(69, 42)
        Me.cmdGroundingClean.TabIndex = 77
        Me.cmdGroundingClean.Text = "Clean Arm Ground"
        Me.cmdGroundingClean.UseVisualStyleBackColor = True
        '
        'tmrForceInit
        '
        Me.tmrForceInit.Interval = 50
        '
        'cmbStartType
        '
        Me.cmbStartType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartType.Location = New System.Drawing.Point(282, 62)
        Me.cmbStartType.Name = "cmbStartType"
        Me.cmbStartType.Size = New System.Drawing.Size(112, 21)
        Me.cmbStartType.TabIndex = 68
        '
        'cmbTestOutcome
        '
        Me.cmbTestOutcome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTestOutcome.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTestOutcome.Location = New System.Drawing.Point(282, 89)
        Me.cmbTestOutcome.Name = "cmbTestOutcome"
        Me.cmbTestOutcome.Size = New System.Drawing.Size(112, 21)
        Me.cmbTestOutcome.TabIndex = 63
        '
        '_cmbTrayNum_2
        '
        Me._cmbTrayNum_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cmbTrayNum_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbTrayNum_2.Location = New System.Drawing.Point(282, 111)
        Me._cmbTrayNum_2.Name = "_cmbTrayNum_2"
        Me._cmbTrayNum_2.Size = New System.Drawing.Size(112, 21)
        Me._cmbTrayNum_2.TabIndex = 61
        '
        'chkAlignProbeCard
        '
        Me.chkAlignProbeCard.AutoSize = True
        Me.chkAlignProbeCard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAlignProbeCard.Location = New System.Drawing.Point(3, 4)
        Me.chkAlignProbeCard.Name = "chkAlignProbeCard"
        Me.chkAlignProbeCard.Size = New System.Drawing.Size(105, 17)
        Me.chkAlignProbeCard.TabIndex = 57
        Me.chkAlignProbeCard.Text = "Align Probe Card"
        Me.chkAlignProbeCard.UseVisualStyleBackColor = False
        '
        'fmeProbeAlign
        '
        Me.fmeProbeAlign.Controls.Add(Me.sldProbeAlignStep)
        Me.fmeProbeAlign.Controls.Add(Me.cmdProbeMoveOut0)
        Me.fmeProbeAlign.Controls.Add(Me.cmdProbeMoveIn0)
        Me.fmeProbeAlign.Controls.Add(Me.cmdPadSeek)
        Me.fmeProbeAlign.Controls.Add(Me.cmdRestart)
        Me.fmeProbeAlign.Controls.Add(Me.cmdDetectProbes)
        Me.fmeProbeAlign.Controls.Add(Me.cmdAcceptProbeAlign)
        Me.fmeProbeAlign.Controls.Add(Me.cmdSelectSliderPair)
        Me.fmeProbeAlign.Controls.Add(Me._lblYStepSize_0)
        Me.fmeProbeAlign.Controls.Add(Me._lblMoveStart_0)
        Me.fmeProbeAlign.Controls.Add(Me._lblCHRes_1)
        Me.fmeProbeAlign.Controls.Add(Me._lblCHRes_0)
        Me.fmeProbeAlign.Controls.Add(Me._lblCHSlider_0)
        Me.fmeProbeAlign.Controls.Add(Me._lblCHSlider_1)
        Me.fmeProbeAlign.Controls.Add(Me.Label14)
        Me.fmeProbeAlign.Controls.Add(Me.lbldZ)
        Me.fmeProbeAlign.Controls.Add(Me.shpProbeAlignCH0)
        Me.fmeProbeAlign.Controls.Add(Me.shpProbeAlignCH1)
        Me.fmeProbeAlign.Location = New System.Drawing.Point(3, 18)
        Me.fmeProbeAlign.Name = "fmeProbeAlign"
        Me.fmeProbeAlign.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeProbeAlign.Size = New System.Drawing.Size(211, 172)
        Me.fmeProbeAlign.TabIndex = 49
        Me.fmeProbeAlign.TabStop = False
        Me.fmeProbeAlign.Visible = False
        '
        'sldProbeAlignStep
        '
        Me.sldProbeAlignStep.Location = New System.Drawing.Point(154, 23)
        Me.sldProbeAlignStep.Maximum = 4
        Me.sldProbeAlignStep.Name = "sldProbeAlignStep"
        Me.sldProbeAlignStep.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.sldProbeAlignStep.Size = New System.Drawing.Size(45, 80)
        Me.sldProbeAlignStep.TabIndex = 81
        '
        'cmdProbeMoveOut0
        '
        Me.cmdProbeMoveOut0.AutoSize = True
        Me.cmdProbeMoveOut0.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProbeMoveOut0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProbeMoveOut0.Image = CType(resources.GetObject("cmdProbeMoveOut0.Image"), System.Drawing.Image)
        Me.cmdProbeMoveOut0.Location = New System.Drawing.Point(110, 61)
        Me.cmdProbeMoveOut0.Name = "cmdProbeMoveOut0"
        Me.cmdProbeMoveOut0.Size = New System.Drawing.Size(38, 42)
        Me.cmdProbeMoveOut0.TabIndex = 80
        Me.cmdProbeMoveOut0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProbeMoveOut0.UseVisualStyleBackColor = True
        '
        'cmdProbeMoveIn0
        '
        Me.cmdProbeMoveIn0.AutoSize = True
        Me.cmdProbeMoveIn0.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProbeMoveIn0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProbeMoveIn0.Image = CType(resources.GetObject("cmdProbeMoveIn0.Image"), System.Drawing.Image)
        Me.cmdProbeMoveIn0.Location = New System.Drawing.Point(110, 21)
        Me.cmdProbeMoveIn0.Name = "cmdProbeMoveIn0"
        Me.cmdProbeMoveIn0.Size = New System.Drawing.Size(38, 40)
        Me.cmdProbeMoveIn0.TabIndex = 79
        Me.cmdProbeMoveIn0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProbeMoveIn0.UseVisualStyleBackColor = True
        '
        'cmdPadSeek
        '
        Me.cmdPadSeek.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPadSeek.Location = New System.Drawing.Point(110, 140)
        Me.cmdPadSeek.Name = "cmdPadSeek"
        Me.cmdPadSeek.Size = New System.Drawing.Size(83, 23)
        Me.cmdPadSeek.TabIndex = 74
        Me.cmdPadSeek.Text = "Pad Seek"
        Me.cmdPadSeek.UseVisualStyleBackColor = True
        '
        'cmdRestart
        '
        Me.cmdRestart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRestart.Location = New System.Drawing.Point(0, 140)
        Me.cmdRestart.Name = "cmdRestart"
        Me.cmdRestart.Size = New System.Drawing.Size(105, 23)
        Me.cmdRestart.TabIndex = 72
        Me.cmdRestart.Text = "Back Down"
        Me.cmdRestart.UseVisualStyleBackColor = True
        '
        'cmdDetectProbes
        '
        Me.cmdDetectProbes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDetectProbes.Location = New System.Drawing.Point(0, 40)
        Me.cmdDetectProbes.Name = "cmdDetectProbes"
        Me.cmdDetectProbes.Size = New System.Drawing.Size(103, 23)
        Me.cmdDetectProbes.TabIndex = 52
        Me.cmdDetectProbes.Text = "Detect Z"
        Me.cmdDetectProbes.UseVisualStyleBackColor = True
        '
        'cmdAcceptProbeAlign
        '
        Me.cmdAcceptProbeAlign.Enabled = False
        Me.cmdAcceptProbeAlign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAcceptProbeAlign.Location = New System.Drawing.Point(0, 114)
        Me.cmdAcceptProbeAlign.Name = "cmdAcceptProbeAlign"
        Me.cmdAcceptProbeAlign.Size = New System.Drawing.Size(105, 23)
        Me.cmdAcceptProbeAlign.TabIndex = 51
        Me.cmdAcceptProbeAlign.Text = "Accept"
        Me.cmdAcceptProbeAlign.UseVisualStyleBackColor = True
        '
        'cmdSelectSliderPair
        '
        Me.cmdSelectSliderPair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectSliderPair.Location = New System.Drawing.Point(0, 16)
        Me.cmdSelectSliderPair.Name = "cmdSelectSliderPair"
        Me.cmdSelectSliderPair.Size = New System.Drawing.Size(103, 23)
        Me.cmdSelectSliderPair.TabIndex = 50
        Me.cmdSelectSliderPair.Text = "Slider Select"
        Me.cmdSelectSliderPair.UseVisualStyleBackColor = True
        '
        '_lblYStepSize_0
        '
        Me._lblYStepSize_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblYStepSize_0.Location = New System.Drawing.Point(112, 110)
        Me._lblYStepSize_0.Name = "_lblYStepSize_0"
        Me._lblYStepSize_0.Size = New System.Drawing.Size(61, 14)
        Me._lblYStepSize_0.TabIndex = 82
        Me._lblYStepSize_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblMoveStart_0
        '
        Me._lblMoveStart_0.Location = New System.Drawing.Point(108, 6)
        Me._lblMoveStart_0.Name = "_lblMoveStart_0"
        Me._lblMoveStart_0.Size = New System.Drawing.Size(85, 131)
        Me._lblMoveStart_0.TabIndex = 78
        Me._lblMoveStart_0.Text = "Y Position"
        '
        '_lblCHRes_1
        '
        Me._lblCHRes_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblCHRes_1.Location = New System.Drawing.Point(54, 77)
        Me._lblCHRes_1.Name = "_lblCHRes_1"
        Me._lblCHRes_1.Size = New System.Drawing.Size(47, 14)
        Me._lblCHRes_1.TabIndex = 76
        Me._lblCHRes_1.Text = "-"
        Me._lblCHRes_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblCHRes_0
        '
        Me._lblCHRes_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblCHRes_0.Location = New System.Drawing.Point(0, 77)
        Me._lblCHRes_0.Name = "_lblCHRes_0"
        Me._lblCHRes_0.Size = New System.Drawing.Size(47, 14)
        Me._lblCHRes_0.TabIndex = 75
        Me._lblCHRes_0.Text = "-"
        Me._lblCHRes_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblCHSlider_0
        '
        Me._lblCHSlider_0.Location = New System.Drawing.Point(0, 64)
        Me._lblCHSlider_0.Name = "_lblCHSlider_0"
        Me._lblCHSlider_0.Size = New System.Drawing.Size(57, 12)
        Me._lblCHSlider_0.TabIndex = 56
        Me._lblCHSlider_0.Text = "CH0 (00)"
        '
        '_lblCHSlider_1
        '
        Me._lblCHSlider_1.AutoSize = True
        Me._lblCHSlider_1.Location = New System.Drawing.Point(56, 64)
        Me._lblCHSlider_1.Name = "_lblCHSlider_1"
        Me._lblCHSlider_1.Size = New System.Drawing.Size(49, 13)
        Me._lblCHSlider_1.TabIndex = 55
        Me._lblCHSlider_1.Text = "CH1 (01)"
        Me._lblCHSlider_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(26, 93)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 15)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "dZ"
        '
        'lbldZ
        '
        Me.lbldZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbldZ.Location = New System.Drawing.Point(48, 94)
        Me.lbldZ.Name = "lbldZ"
        Me.lbldZ.Size = New System.Drawing.Size(27, 14)
        Me.lbldZ.TabIndex = 53
        Me.lbldZ.Text = "40"
        Me.lbldZ.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'shpProbeAlignCH0
        '
        Me.shpProbeAlignCH0.Checked = True
        Me.shpProbeAlignCH0.ForeColor = System.Drawing.Color.Lime
        Me.shpProbeAlignCH0.Location = New System.Drawing.Point(2, 94)
        Me.shpProbeAlignCH0.Name = "shpProbeAlignCH0"
        Me.shpProbeAlignCH0.Size = New System.Drawing.Size(18, 18)
        Me.shpProbeAlignCH0.TabIndex = 83
        '
        'shpProbeAlignCH1
        '
        Me.shpProbeAlignCH1.Checked = True
        Me.shpProbeAlignCH1.ForeColor = System.Drawing.Color.Lime
        Me.shpProbeAlignCH1.Location = New System.Drawing.Point(84, 94)
        Me.shpProbeAlignCH1.Name = "shpProbeAlignCH1"
        Me.shpProbeAlignCH1.Size = New System.Drawing.Size(18, 18)
        Me.shpProbeAlignCH1.TabIndex = 84
        '
        '_cmbBarNum_0
        '
        Me._cmbBarNum_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbBarNum_0.Location = New System.Drawing.Point(64, 33)
        Me._cmbBarNum_0.Name = "_cmbBarNum_0"
        Me._cmbBarNum_0.Size = New System.Drawing.Size(119, 21)
        Me._cmbBarNum_0.TabIndex = 38
        '
        '_cmbTrayNum_0
        '
        Me._cmbTrayNum_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbTrayNum_0.Location = New System.Drawing.Point(11, 33)
        Me._cmbTrayNum_0.Name = "_cmbTrayNum_0"
        Me._cmbTrayNum_0.Size = New System.Drawing.Size(48, 21)
        Me._cmbTrayNum_0.TabIndex = 37
        '
        'chkBrokenBar
        '
        Me.chkBrokenBar.AutoSize = True
        Me.chkBrokenBar.Location = New System.Drawing.Point(235, 12)
        Me.chkBrokenBar.Name = "chkBrokenBar"
        Me.chkBrokenBar.Size = New System.Drawing.Size(79, 17)
        Me.chkBrokenBar.TabIndex = 23
        Me.chkBrokenBar.Text = "Broken Bar"
        '
        'fmeBrokenBar
        '
        Me.fmeBrokenBar.Controls.Add(Me.cmdProbeMoveOut1)
        Me.fmeBrokenBar.Controls.Add(Me.cmdProbeMoveIn1)
        Me.fmeBrokenBar.Controls.Add(Me.txtEnd)
        Me.fmeBrokenBar.Controls.Add(Me.txtSliderNumber)
        Me.fmeBrokenBar.Controls.Add(Me._cmbTrayNum_1)
        Me.fmeBrokenBar.Controls.Add(Me._cmbBarNum_1)
        Me.fmeBrokenBar.Controls.Add(Me.sldBBStep)
        Me.fmeBrokenBar.Controls.Add(Me.cmdManualUnload)
        Me.fmeBrokenBar.Controls.Add(Me.cmdManualLoad)
        Me.fmeBrokenBar.Controls.Add(Me.cmdLIFTEROUT)
        Me.fmeBrokenBar.Controls.Add(Me.cmdManualStart)
        Me.fmeBrokenBar.Controls.Add(Me._lblYStepSize_1)
        Me.fmeBrokenBar.Controls.Add(Me.Label1)
        Me.fmeBrokenBar.Controls.Add(Me.Label10)
        Me.fmeBrokenBar.Controls.Add(Me._Label6_0)
        Me.fmeBrokenBar.Controls.Add(Me.Label7)
        Me.fmeBrokenBar.Controls.Add(Me._lblMoveStart_1)
        Me.fmeBrokenBar.Location = New System.Drawing.Point(235, 26)
        Me.fmeBrokenBar.Margin = New System.Windows.Forms.Padding(0)
        Me.fmeBrokenBar.Name = "fmeBrokenBar"
        Me.fmeBrokenBar.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeBrokenBar.Size = New System.Drawing.Size(291, 154)
        Me.fmeBrokenBar.TabIndex = 24
        Me.fmeBrokenBar.TabStop = False
        Me.fmeBrokenBar.Visible = False
        '
        'cmdProbeMoveOut1
        '
        Me.cmdProbeMoveOut1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProbeMoveOut1.Image = CType(resources.GetObject("cmdProbeMoveOut1.Image"), System.Drawing.Image)
        Me.cmdProbeMoveOut1.Location = New System.Drawing.Point(225, 97)
        Me.cmdProbeMoveOut1.Name = "cmdProbeMoveOut1"
        Me.cmdProbeMoveOut1.Size = New System.Drawing.Size(37, 31)
        Me.cmdProbeMoveOut1.TabIndex = 85
        Me.cmdProbeMoveOut1.Text = "^"
        Me.cmdProbeMoveOut1.UseVisualStyleBackColor = True
        '
        'cmdProbeMoveIn1
        '
        Me.cmdProbeMoveIn1.Image = CType(resources.GetObject("cmdProbeMoveIn1.Image"), System.Drawing.Image)
        Me.cmdProbeMoveIn1.Location = New System.Drawing.Point(225, 30)
        Me.cmdProbeMoveIn1.Name = "cmdProbeMoveIn1"
        Me.cmdProbeMoveIn1.Size = New System.Drawing.Size(37, 31)
        Me.cmdProbeMoveIn1.TabIndex = 84
        Me.cmdProbeMoveIn1.UseVisualStyleBackColor = True
        '
        'txtEnd
        '
        Me.txtEnd.AcceptsReturn = True
        Me.txtEnd.Location = New System.Drawing.Point(132, 102)
        Me.txtEnd.MaxLength = 0
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(33, 20)
        Me.txtEnd.TabIndex = 28
        Me.txtEnd.Text = "0"
        Me.txtEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSliderNumber
        '
        Me.txtSliderNumber.AcceptsReturn = True
        Me.txtSliderNumber.Location = New System.Drawing.Point(82, 102)
        Me.txtSliderNumber.MaxLength = 0
        Me.txtSliderNumber.Name = "txtSliderNumber"
        Me.txtSliderNumber.Size = New System.Drawing.Size(33, 20)
        Me.txtSliderNumber.TabIndex = 27
        Me.txtSliderNumber.Text = "0"
        Me.txtSliderNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_cmbTrayNum_1
        '
        Me._cmbTrayNum_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbTrayNum_1.Location = New System.Drawing.Point(10, 54)
        Me._cmbTrayNum_1.Name = "_cmbTrayNum_1"
        Me._cmbTrayNum_1.Size = New System.Drawing.Size(45, 21)
        Me._cmbTrayNum_1.TabIndex = 26
        '
        '_cmbBarNum_1
        '
        Me._cmbBarNum_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbBarNum_1.Location = New System.Drawing.Point(56, 54)
        Me._cmbBarNum_1.Name = "_cmbBarNum_1"
        Me._cmbBarNum_1.Size = New System.Drawing.Size(107, 21)
        Me._cmbBarNum_1.TabIndex = 25
        '
        'sldBBStep
        '
        Me.sldBBStep.Location = New System.Drawing.Point(174, 32)
        Me.sldBBStep.Maximum = 4
        Me.sldBBStep.Name = "sldBBStep"
        Me.sldBBStep.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.sldBBStep.Size = New System.Drawing.Size(45, 96)
        Me.sldBBStep.TabIndex = 86
        '
        'cmdManualUnload
        '
        Me.cmdManualUnload.Location = New System.Drawing.Point(86, 76)
        Me.cmdManualUnload.Name = "cmdManualUnload"
        Me.cmdManualUnload.Size = New System.Drawing.Size(77, 23)
        Me.cmdManualUnload.TabIndex = 29
        Me.cmdManualUnload.Text = "UNLOAD"
        Me.cmdManualUnload.UseVisualStyleBackColor = True
        '
        'cmdManualLoad
        '
        Me.cmdManualLoad.Location = New System.Drawing.Point(10, 76)
        Me.cmdManualLoad.Name = "cmdManualLoad"
        Me.cmdManualLoad.Size = New System.Drawing.Size(77, 23)
        Me.cmdManualLoad.TabIndex = 36
        Me.cmdManualLoad.Text = "LOAD"
        Me.cmdManualLoad.UseVisualStyleBackColor = True
        '
        'cmdLIFTEROUT
        '
        Me.cmdLIFTEROUT.Location = New System.Drawing.Point(10, 15)
        Me.cmdLIFTEROUT.Name = "cmdLIFTEROUT"
        Me.cmdLIFTEROUT.Size = New System.Drawing.Size(153, 23)
        Me.cmdLIFTEROUT.TabIndex = 35
        Me.cmdLIFTEROUT.Text = "PREPARE TO LOAD"
        Me.cmdLIFTEROUT.UseVisualStyleBackColor = True
        '
        'cmdManualStart
        '
        Me.cmdManualStart.Location = New System.Drawing.Point(6, 124)
        Me.cmdManualStart.Name = "cmdManualStart"
        Me.cmdManualStart.Size = New System.Drawing.Size(159, 25)
        Me.cmdManualStart.TabIndex = 33
        Me.cmdManualStart.Text = "Start Test"
        Me.cmdManualStart.UseVisualStyleBackColor = True
        '
        '_lblYStepSize_1
        '
        Me._lblYStepSize_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblYStepSize_1.Location = New System.Drawing.Point(174, 131)
        Me._lblYStepSize_1.Name = "_lblYStepSize_1"
        Me._lblYStepSize_1.Size = New System.Drawing.Size(45, 14)
        Me._lblYStepSize_1.TabIndex = 87
        Me._lblYStepSize_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Sliders to Test"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(120, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 13)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "--"
        '
        '_Label6_0
        '
        Me._Label6_0.AutoSize = True
        Me._Label6_0.Location = New System.Drawing.Point(12, 41)
        Me._Label6_0.Name = "_Label6_0"
        Me._Label6_0.Size = New System.Drawing.Size(28, 13)
        Me._Label6_0.TabIndex = 31
        Me._Label6_0.Text = "Tray"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(58, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Bar "
        '
        '_lblMoveStart_1
        '
        Me._lblMoveStart_1.Location = New System.Drawing.Point(168, 15)
        Me._lblMoveStart_1.Name = "_lblMoveStart_1"
        Me._lblMoveStart_1.Size = New System.Drawing.Size(101, 136)
        Me._lblMoveStart_1.TabIndex = 83
        Me._lblMoveStart_1.Text = "Y Position"
        '
        'fmeSource
        '
        Me.fmeSource.Controls.Add(Me.cmdAbortReplacement)
        Me.fmeSource.Controls.Add(Me.CMDResort)
        Me.fmeSource.Controls.Add(Me.cmdMap)
        Me.fmeSource.Controls.Add(Me._Label6_2)
        Me.fmeSource.Controls.Add(Me.lblSlidersSort)
        Me.fmeSource.Location = New System.Drawing.Point(10, 6)
        Me.fmeSource.Name = "fmeSource"
        Me.fmeSource.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeSource.Size = New System.Drawing.Size(222, 174)
        Me.fmeSource.TabIndex = 18
        Me.fmeSource.TabStop = False
        Me.fmeSource.Text = "IO Tray Sorting"
        '
        'cmdAbortReplacement
        '
        Me.cmdAbortReplacement.Enabled = False
        Me.cmdAbortReplacement.Location = New System.Drawing.Point(8, 117)
        Me.cmdAbortReplacement.Name = "cmdAbortReplacement"
        Me.cmdAbortReplacement.Size = New System.Drawing.Size(203, 32)
        Me.cmdAbortReplacement.TabIndex = 19
        Me.cmdAbortReplacement.Text = "ABORT REPLACEMENT"
        Me.cmdAbortReplacement.UseVisualStyleBackColor = True
        '
        'CMDResort
        '
        Me.CMDResort.Location = New System.Drawing.Point(8, 85)
        Me.CMDResort.Name = "CMDResort"
        Me.CMDResort.Size = New System.Drawing.Size(203, 32)
        Me.CMDResort.TabIndex = 20
        Me.CMDResort.Text = "REPLACE TO INPUT TRAY"
        Me.CMDResort.UseVisualStyleBackColor = True
        '
        'cmdMap
        '
        Me.cmdMap.Location = New System.Drawing.Point(8, 37)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(203, 34)
        Me.cmdMap.TabIndex = 70
        Me.cmdMap.Text = "   CHANGE SELECTION"
        Me.cmdMap.UseVisualStyleBackColor = True
        '
        '_Label6_2
        '
        Me._Label6_2.AutoSize = True
        Me._Label6_2.Location = New System.Drawing.Point(10, 15)
        Me._Label6_2.Name = "_Label6_2"
        Me._Label6_2.Size = New System.Drawing.Size(93, 13)
        Me._Label6_2.TabIndex = 22
        Me._Label6_2.Text = "Total Bars To Sort"
        '
        'lblSlidersSort
        '
        Me.lblSlidersSort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSlidersSort.Location = New System.Drawing.Point(170, 15)
        Me.lblSlidersSort.Name = "lblSlidersSort"
        Me.lblSlidersSort.Size = New System.Drawing.Size(41, 14)
        Me.lblSlidersSort.TabIndex = 21
        Me.lblSlidersSort.Text = "888888 "
        Me.lblSlidersSort.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotalBArs
        '
        Me.txtTotalBArs.AcceptsReturn = True
        Me.txtTotalBArs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalBArs.Location = New System.Drawing.Point(400, 62)
        Me.txtTotalBArs.MaxLength = 0
        Me.txtTotalBArs.Name = "txtTotalBArs"
        Me.txtTotalBArs.Size = New System.Drawing.Size(29, 20)
        Me.txtTotalBArs.TabIndex = 11
        Me.txtTotalBArs.Text = "01"
        Me.txtTotalBArs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lstStatus
        '
        Me.lstStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstStatus.Location = New System.Drawing.Point(3, 6)
        Me.lstStatus.Name = "lstStatus"
        Me.lstStatus.Size = New System.Drawing.Size(237, 186)
        Me.lstStatus.TabIndex = 10
        '
        'cmdViewSliderMap
        '
        Me.cmdViewSliderMap.Location = New System.Drawing.Point(11, 129)
        Me.cmdViewSliderMap.Name = "cmdViewSliderMap"
        Me.cmdViewSliderMap.Size = New System.Drawing.Size(173, 25)
        Me.cmdViewSliderMap.TabIndex = 71
        Me.cmdViewSliderMap.Text = "   View Slider Map"
        Me.cmdViewSliderMap.UseVisualStyleBackColor = True
        '
        'cmdMoveToBAr
        '
        Me.cmdMoveToBAr.Location = New System.Drawing.Point(11, 81)
        Me.cmdMoveToBAr.Name = "cmdMoveToBAr"
        Me.cmdMoveToBAr.Size = New System.Drawing.Size(173, 25)
        Me.cmdMoveToBAr.TabIndex = 45
        Me.cmdMoveToBAr.Text = "Move To Bar"
        Me.cmdMoveToBAr.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(400, 145)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(133, 29)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Start Test"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(247, 92)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 64
        Me.Label12.Text = "Type"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(245, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 13)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "Proxy"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "BAR SENSED"
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSerialNumber.Location = New System.Drawing.Point(54, 110)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(129, 16)
        Me.lblSerialNumber.TabIndex = 44
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 111)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 12)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Part ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Tray"
        '
        'lblTotalNumberOfBars
        '
        Me.lblTotalNumberOfBars.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalNumberOfBars.AutoSize = True
        Me.lblTotalNumberOfBars.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalNumberOfBars.Location = New System.Drawing.Point(59, 17)
        Me.lblTotalNumberOfBars.Name = "lblTotalNumberOfBars"
        Me.lblTotalNumberOfBars.Size = New System.Drawing.Size(36, 13)
        Me.lblTotalNumberOfBars.TabIndex = 17
        Me.lblTotalNumberOfBars.Text = "BARS"
        '
        'lblTotalBars
        '
        Me.lblTotalBars.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalBars.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalBars.Location = New System.Drawing.Point(101, 16)
        Me.lblTotalBars.Name = "lblTotalBars"
        Me.lblTotalBars.Size = New System.Drawing.Size(41, 14)
        Me.lblTotalBars.TabIndex = 16
        Me.lblTotalBars.Text = "888888 "
        Me.lblTotalBars.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(42, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "SLIDERS "
        '
        'lblTotalSliders
        '
        Me.lblTotalSliders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalSliders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalSliders.Location = New System.Drawing.Point(101, 31)
        Me.lblTotalSliders.Name = "lblTotalSliders"
        Me.lblTotalSliders.Size = New System.Drawing.Size(41, 14)
        Me.lblTotalSliders.TabIndex = 14
        Me.lblTotalSliders.Text = "888888 "
        Me.lblTotalSliders.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTimeLeftS
        '
        Me.lblTimeLeftS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimeLeftS.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeLeftS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimeLeftS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeLeftS.Location = New System.Drawing.Point(486, 179)
        Me.lblTimeLeftS.Name = "lblTimeLeftS"
        Me.lblTimeLeftS.Size = New System.Drawing.Size(47, 16)
        Me.lblTimeLeftS.TabIndex = 12
        Me.lblTimeLeftS.Text = "000.0"
        Me.lblTimeLeftS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbBarLengthType
        '
        Me.cmbBarLengthType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarLengthType.Location = New System.Drawing.Point(192, 7)
        Me.cmbBarLengthType.Name = "cmbBarLengthType"
        Me.cmbBarLengthType.Size = New System.Drawing.Size(87, 21)
        Me.cmbBarLengthType.TabIndex = 5
        '
        'cmbBarType
        '
        Me.cmbBarType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarType.Location = New System.Drawing.Point(71, 7)
        Me.cmbBarType.Name = "cmbBarType"
        Me.cmbBarType.Size = New System.Drawing.Size(69, 21)
        Me.cmbBarType.TabIndex = 2
        '
        'cmdLoadTrays
        '
        Me.cmdLoadTrays.Location = New System.Drawing.Point(349, 2)
        Me.cmdLoadTrays.Name = "cmdLoadTrays"
        Me.cmdLoadTrays.Size = New System.Drawing.Size(80, 29)
        Me.cmdLoadTrays.TabIndex = 0
        Me.cmdLoadTrays.Text = "Hide Arm"
        Me.cmdLoadTrays.UseVisualStyleBackColor = True
        '
        'lblBarLength
        '
        Me.lblBarLength.AutoSize = True
        Me.lblBarLength.Location = New System.Drawing.Point(146, 11)
        Me.lblBarLength.Name = "lblBarLength"
        Me.lblBarLength.Size = New System.Drawing.Size(40, 13)
        Me.lblBarLength.TabIndex = 4
        Me.lblBarLength.Text = "Length"
        '
        'lblBarType
        '
        Me.lblBarType.AutoSize = True
        Me.lblBarType.Location = New System.Drawing.Point(34, 11)
        Me.lblBarType.Name = "lblBarType"
        Me.lblBarType.Size = New System.Drawing.Size(31, 13)
        Me.lblBarType.TabIndex = 3
        Me.lblBarType.Text = "Type"
        '
        'TabMoreFeatures
        '
        Me.TabMoreFeatures.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMoreFeatures.Controls.Add(Me.tbPNLoperator)
        Me.TabMoreFeatures.Controls.Add(Me.tbPNLSpecial)
        Me.TabMoreFeatures.Controls.Add(Me.tbPNLEng)
        Me.TabMoreFeatures.Controls.Add(Me.tbPNLService)
        Me.TabMoreFeatures.Location = New System.Drawing.Point(3, 32)
        Me.TabMoreFeatures.Name = "TabMoreFeatures"
        Me.TabMoreFeatures.SelectedIndex = 0
        Me.TabMoreFeatures.Size = New System.Drawing.Size(555, 224)
        Me.TabMoreFeatures.TabIndex = 114
        '
        'tbPNLoperator
        '
        Me.tbPNLoperator.Controls.Add(Me.GroupBox1)
        Me.tbPNLoperator.Controls.Add(Me.Label6)
        Me.tbPNLoperator.Controls.Add(Me.cmdSelectOneType)
        Me.tbPNLoperator.Controls.Add(Me.lstStatus)
        Me.tbPNLoperator.Controls.Add(Me.btnOpenSetup)
        Me.tbPNLoperator.Controls.Add(Me.cmdViewTrayMap)
        Me.tbPNLoperator.Controls.Add(Me.cmdLogFile)
        Me.tbPNLoperator.Controls.Add(Me.cmbStartType)
        Me.tbPNLoperator.Controls.Add(Me.lblTimeLeftS)
        Me.tbPNLoperator.Controls.Add(Me.Label11)
        Me.tbPNLoperator.Controls.Add(Me.cmbTestOutcome)
        Me.tbPNLoperator.Controls.Add(Me.Label12)
        Me.tbPNLoperator.Controls.Add(Me._cmbTrayNum_2)
        Me.tbPNLoperator.Controls.Add(Me.btnClose)
        Me.tbPNLoperator.Controls.Add(Me.txtTotalBArs)
        Me.tbPNLoperator.Controls.Add(Me.cmdSetTotalBars)
        Me.tbPNLoperator.Location = New System.Drawing.Point(4, 22)
        Me.tbPNLoperator.Name = "tbPNLoperator"
        Me.tbPNLoperator.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPNLoperator.Size = New System.Drawing.Size(547, 198)
        Me.tbPNLoperator.TabIndex = 1
        Me.tbPNLoperator.Text = "Production"
        Me.tbPNLoperator.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTotalBars)
        Me.GroupBox1.Controls.Add(Me.lblTotalNumberOfBars)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblTotalSliders)
        Me.GroupBox1.Location = New System.Drawing.Point(246, 142)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(148, 50)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Total Selected"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(251, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 13)
        Me.Label6.TabIndex = 71
        Me.Label6.Text = "Run"
        '
        'btnOpenSetup
        '
        Me.btnOpenSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenSetup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenSetup.Image = CType(resources.GetObject("btnOpenSetup.Image"), System.Drawing.Image)
        Me.btnOpenSetup.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOpenSetup.Location = New System.Drawing.Point(438, 6)
        Me.btnOpenSetup.Name = "btnOpenSetup"
        Me.btnOpenSetup.Size = New System.Drawing.Size(95, 50)
        Me.btnOpenSetup.TabIndex = 67
        Me.btnOpenSetup.Text = " Bar Setup"
        Me.btnOpenSetup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOpenSetup.UseVisualStyleBackColor = True
        '
        'cmdViewTrayMap
        '
        Me.cmdViewTrayMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdViewTrayMap.Image = CType(resources.GetObject("cmdViewTrayMap.Image"), System.Drawing.Image)
        Me.cmdViewTrayMap.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdViewTrayMap.Location = New System.Drawing.Point(246, 6)
        Me.cmdViewTrayMap.Name = "cmdViewTrayMap"
        Me.cmdViewTrayMap.Size = New System.Drawing.Size(91, 50)
        Me.cmdViewTrayMap.TabIndex = 65
        Me.cmdViewTrayMap.Text = " Map"
        Me.cmdViewTrayMap.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdViewTrayMap.UseVisualStyleBackColor = True
        '
        'cmdLogFile
        '
        Me.cmdLogFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLogFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLogFile.Image = CType(resources.GetObject("cmdLogFile.Image"), System.Drawing.Image)
        Me.cmdLogFile.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdLogFile.Location = New System.Drawing.Point(342, 6)
        Me.cmdLogFile.Name = "cmdLogFile"
        Me.cmdLogFile.Size = New System.Drawing.Size(95, 50)
        Me.cmdLogFile.TabIndex = 66
        Me.cmdLogFile.Text = " Log File"
        Me.cmdLogFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLogFile.UseVisualStyleBackColor = True
        '
        'tbPNLSpecial
        '
        Me.tbPNLSpecial.Controls.Add(Me.fmeSource)
        Me.tbPNLSpecial.Controls.Add(Me.fmeBrokenBar)
        Me.tbPNLSpecial.Controls.Add(Me.chkBrokenBar)
        Me.tbPNLSpecial.Location = New System.Drawing.Point(4, 22)
        Me.tbPNLSpecial.Name = "tbPNLSpecial"
        Me.tbPNLSpecial.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPNLSpecial.Size = New System.Drawing.Size(547, 198)
        Me.tbPNLSpecial.TabIndex = 0
        Me.tbPNLSpecial.Text = "Special Modes"
        Me.tbPNLSpecial.UseVisualStyleBackColor = True
        '
        'tbPNLEng
        '
        Me.tbPNLEng.Controls.Add(Me._imgSlot_12)
        Me.tbPNLEng.Controls.Add(Me.Image1)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_11)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_10)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_9)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_8)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_7)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_6)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_5)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_4)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_3)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_0)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_2)
        Me.tbPNLEng.Controls.Add(Me._imgSlot_1)
        Me.tbPNLEng.Controls.Add(Me.Label4)
        Me.tbPNLEng.Controls.Add(Me.cmdPrevBar)
        Me.tbPNLEng.Controls.Add(Me.cmdNextBar)
        Me.tbPNLEng.Controls.Add(Me.Label3)
        Me.tbPNLEng.Controls.Add(Me.Label9)
        Me.tbPNLEng.Controls.Add(Me.lblSerialNumber)
        Me.tbPNLEng.Controls.Add(Me.Label2)
        Me.tbPNLEng.Controls.Add(Me.cmdMoveToBAr)
        Me.tbPNLEng.Controls.Add(Me._cmbBarNum_0)
        Me.tbPNLEng.Controls.Add(Me._cmbTrayNum_0)
        Me.tbPNLEng.Controls.Add(Me.cmdViewSliderMap)
        Me.tbPNLEng.Controls.Add(Me.cmdStart)
        Me.tbPNLEng.Controls.Add(Me.cmdAbort)
        Me.tbPNLEng.Controls.Add(Me.shpBarOnHolder)
        Me.tbPNLEng.Location = New System.Drawing.Point(4, 22)
        Me.tbPNLEng.Name = "tbPNLEng"
        Me.tbPNLEng.Size = New System.Drawing.Size(547, 198)
        Me.tbPNLEng.TabIndex = 2
        Me.tbPNLEng.Text = "Engineering"
        Me.tbPNLEng.UseVisualStyleBackColor = True
        '
        '_imgSlot_12
        '
        Me._imgSlot_12.Location = New System.Drawing.Point(177, 12)
        Me._imgSlot_12.Name = "_imgSlot_12"
        Me._imgSlot_12.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_12.TabIndex = 118
        Me._imgSlot_12.TabStop = False
        '
        'Image1
        '
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(135, 5)
        Me.Image1.Margin = New System.Windows.Forms.Padding(0)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(7, 6)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 119
        Me.Image1.TabStop = False
        '
        '_imgSlot_11
        '
        Me._imgSlot_11.Location = New System.Drawing.Point(170, 12)
        Me._imgSlot_11.Name = "_imgSlot_11"
        Me._imgSlot_11.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_11.TabIndex = 120
        Me._imgSlot_11.TabStop = False
        '
        '_imgSlot_10
        '
        Me._imgSlot_10.Location = New System.Drawing.Point(163, 12)
        Me._imgSlot_10.Name = "_imgSlot_10"
        Me._imgSlot_10.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_10.TabIndex = 121
        Me._imgSlot_10.TabStop = False
        '
        '_imgSlot_9
        '
        Me._imgSlot_9.Location = New System.Drawing.Point(156, 12)
        Me._imgSlot_9.Name = "_imgSlot_9"
        Me._imgSlot_9.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_9.TabIndex = 122
        Me._imgSlot_9.TabStop = False
        '
        '_imgSlot_8
        '
        Me._imgSlot_8.Location = New System.Drawing.Point(149, 12)
        Me._imgSlot_8.Name = "_imgSlot_8"
        Me._imgSlot_8.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_8.TabIndex = 123
        Me._imgSlot_8.TabStop = False
        '
        '_imgSlot_7
        '
        Me._imgSlot_7.Location = New System.Drawing.Point(142, 12)
        Me._imgSlot_7.Name = "_imgSlot_7"
        Me._imgSlot_7.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_7.TabIndex = 124
        Me._imgSlot_7.TabStop = False
        '
        '_imgSlot_6
        '
        Me._imgSlot_6.Location = New System.Drawing.Point(135, 12)
        Me._imgSlot_6.Name = "_imgSlot_6"
        Me._imgSlot_6.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_6.TabIndex = 125
        Me._imgSlot_6.TabStop = False
        '
        '_imgSlot_5
        '
        Me._imgSlot_5.Location = New System.Drawing.Point(128, 12)
        Me._imgSlot_5.Name = "_imgSlot_5"
        Me._imgSlot_5.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_5.TabIndex = 126
        Me._imgSlot_5.TabStop = False
        '
        '_imgSlot_4
        '
        Me._imgSlot_4.Location = New System.Drawing.Point(121, 12)
        Me._imgSlot_4.Name = "_imgSlot_4"
        Me._imgSlot_4.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_4.TabIndex = 127
        Me._imgSlot_4.TabStop = False
        '
        '_imgSlot_3
        '
        Me._imgSlot_3.Location = New System.Drawing.Point(114, 12)
        Me._imgSlot_3.Name = "_imgSlot_3"
        Me._imgSlot_3.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_3.TabIndex = 128
        Me._imgSlot_3.TabStop = False
        '
        '_imgSlot_0
        '
        Me._imgSlot_0.Location = New System.Drawing.Point(93, 12)
        Me._imgSlot_0.Name = "_imgSlot_0"
        Me._imgSlot_0.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_0.TabIndex = 129
        Me._imgSlot_0.TabStop = False
        '
        '_imgSlot_2
        '
        Me._imgSlot_2.Location = New System.Drawing.Point(107, 12)
        Me._imgSlot_2.Name = "_imgSlot_2"
        Me._imgSlot_2.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_2.TabIndex = 130
        Me._imgSlot_2.TabStop = False
        '
        '_imgSlot_1
        '
        Me._imgSlot_1.Location = New System.Drawing.Point(100, 12)
        Me._imgSlot_1.Name = "_imgSlot_1"
        Me._imgSlot_1.Size = New System.Drawing.Size(7, 19)
        Me._imgSlot_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._imgSlot_1.TabIndex = 131
        Me._imgSlot_1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(61, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 117
        Me.Label4.Text = "Bar "
        '
        'cmdPrevBar
        '
        Me.cmdPrevBar.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdPrevBar.Location = New System.Drawing.Point(11, 57)
        Me.cmdPrevBar.Name = "cmdPrevBar"
        Me.cmdPrevBar.Size = New System.Drawing.Size(75, 24)
        Me.cmdPrevBar.TabIndex = 115
        Me.cmdPrevBar.Text = "ï"
        Me.cmdPrevBar.UseVisualStyleBackColor = True
        '
        'cmdNextBar
        '
        Me.cmdNextBar.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdNextBar.Location = New System.Drawing.Point(109, 57)
        Me.cmdNextBar.Name = "cmdNextBar"
        Me.cmdNextBar.Size = New System.Drawing.Size(75, 24)
        Me.cmdNextBar.TabIndex = 114
        Me.cmdNextBar.Text = "ð"
        Me.cmdNextBar.UseVisualStyleBackColor = True
        '
        'cmdStart
        '
        Me.cmdStart.Image = CType(resources.GetObject("cmdStart.Image"), System.Drawing.Image)
        Me.cmdStart.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdStart.Location = New System.Drawing.Point(193, 34)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(79, 57)
        Me.cmdStart.TabIndex = 47
        Me.cmdStart.Text = "LOAD"
        Me.cmdStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'cmdAbort
        '
        Me.cmdAbort.Image = CType(resources.GetObject("cmdAbort.Image"), System.Drawing.Image)
        Me.cmdAbort.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAbort.Location = New System.Drawing.Point(193, 92)
        Me.cmdAbort.Name = "cmdAbort"
        Me.cmdAbort.Size = New System.Drawing.Size(79, 60)
        Me.cmdAbort.TabIndex = 48
        Me.cmdAbort.Text = "UNLOAD"
        Me.cmdAbort.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAbort.UseVisualStyleBackColor = True
        '
        'shpBarOnHolder
        '
        Me.shpBarOnHolder.Checked = True
        Me.shpBarOnHolder.ForeColor = System.Drawing.Color.Lime
        Me.shpBarOnHolder.Location = New System.Drawing.Point(146, 161)
        Me.shpBarOnHolder.Name = "shpBarOnHolder"
        Me.shpBarOnHolder.Size = New System.Drawing.Size(18, 18)
        Me.shpBarOnHolder.TabIndex = 116
        '
        'tbPNLService
        '
        Me.tbPNLService.Controls.Add(Me.fmeProbeAlign)
        Me.tbPNLService.Controls.Add(Me.chkAlignProbeCard)
        Me.tbPNLService.Controls.Add(Me.btnBias)
        Me.tbPNLService.Controls.Add(Me.cmdCalibration)
        Me.tbPNLService.Controls.Add(Me.cmdQuasi97Tech)
        Me.tbPNLService.Controls.Add(Me.chkPxAlign)
        Me.tbPNLService.Controls.Add(Me.cmdMainMenu)
        Me.tbPNLService.Controls.Add(Me.cmdGroundingClean)
        Me.tbPNLService.Controls.Add(Me.fmePxAlign)
        Me.tbPNLService.Location = New System.Drawing.Point(4, 22)
        Me.tbPNLService.Name = "tbPNLService"
        Me.tbPNLService.Size = New System.Drawing.Size(547, 198)
        Me.tbPNLService.TabIndex = 3
        Me.tbPNLService.Text = "Service"
        Me.tbPNLService.UseVisualStyleBackColor = True
        '
        'btnBias
        '
        Me.btnBias.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnBias.Image = CType(resources.GetObject("btnBias.Image"), System.Drawing.Image)
        Me.btnBias.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBias.Location = New System.Drawing.Point(296, 148)
        Me.btnBias.Name = "btnBias"
        Me.btnBias.Size = New System.Drawing.Size(172, 42)
        Me.btnBias.TabIndex = 97
        Me.btnBias.Text = "Read Bias"
        Me.btnBias.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBias.UseVisualStyleBackColor = True
        '
        'cmdCalibration
        '
        Me.cmdCalibration.Image = CType(resources.GetObject("cmdCalibration.Image"), System.Drawing.Image)
        Me.cmdCalibration.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCalibration.Location = New System.Drawing.Point(382, 77)
        Me.cmdCalibration.Name = "cmdCalibration"
        Me.cmdCalibration.Size = New System.Drawing.Size(86, 62)
        Me.cmdCalibration.TabIndex = 58
        Me.cmdCalibration.Text = "CALIBRATION"
        Me.cmdCalibration.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCalibration.UseVisualStyleBackColor = True
        '
        'cmdQuasi97Tech
        '
        Me.cmdQuasi97Tech.Image = CType(resources.GetObject("cmdQuasi97Tech.Image"), System.Drawing.Image)
        Me.cmdQuasi97Tech.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdQuasi97Tech.Location = New System.Drawing.Point(296, 77)
        Me.cmdQuasi97Tech.Name = "cmdQuasi97Tech"
        Me.cmdQuasi97Tech.Size = New System.Drawing.Size(78, 62)
        Me.cmdQuasi97Tech.TabIndex = 59
        Me.cmdQuasi97Tech.Text = "TEST"
        Me.cmdQuasi97Tech.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdQuasi97Tech.UseVisualStyleBackColor = True
        '
        'cmdMainMenu
        '
        Me.cmdMainMenu.Image = CType(resources.GetObject("cmdMainMenu.Image"), System.Drawing.Image)
        Me.cmdMainMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMainMenu.Location = New System.Drawing.Point(296, 18)
        Me.cmdMainMenu.Name = "cmdMainMenu"
        Me.cmdMainMenu.Size = New System.Drawing.Size(172, 47)
        Me.cmdMainMenu.TabIndex = 60
        Me.cmdMainMenu.Text = "Alignment (Main Menu)"
        Me.cmdMainMenu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMainMenu.UseVisualStyleBackColor = True
        '
        '_tbPushPin_Button1
        '
        Me._tbPushPin_Button1.Appearance = System.Windows.Forms.Appearance.Button
        Me._tbPushPin_Button1.AutoSize = True
        Me._tbPushPin_Button1.Image = My.Resources.Resources.pin_icon
        Me._tbPushPin_Button1.Location = New System.Drawing.Point(6, 5)
        Me._tbPushPin_Button1.Name = "_tbPushPin_Button1"
        Me._tbPushPin_Button1.Size = New System.Drawing.Size(22, 22)
        Me._tbPushPin_Button1.TabIndex = 98
        Me._tbPushPin_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'shpAlignModeCancel
        '
        Me.shpAlignModeCancel.Checked = True
        Me.shpAlignModeCancel.ForeColor = System.Drawing.Color.Yellow
        Me.shpAlignModeCancel.Location = New System.Drawing.Point(300, 8)
        Me.shpAlignModeCancel.Name = "shpAlignModeCancel"
        Me.shpAlignModeCancel.Size = New System.Drawing.Size(18, 18)
        Me.shpAlignModeCancel.TabIndex = 115
        '
        'shpHardwarePresent
        '
        Me.shpHardwarePresent.Checked = True
        Me.shpHardwarePresent.ForeColor = System.Drawing.Color.Red
        Me.shpHardwarePresent.Location = New System.Drawing.Point(323, 8)
        Me.shpHardwarePresent.Name = "shpHardwarePresent"
        Me.shpHardwarePresent.Size = New System.Drawing.Size(18, 18)
        Me.shpHardwarePresent.TabIndex = 116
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
        'NID
        '
        Me.NID.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NID.BalloonTipText = "Click to open Barcont Operator menu"
        Me.NID.BalloonTipTitle = "Barcont"
        Me.NID.Icon = CType(resources.GetObject("NID.Icon"), System.Drawing.Icon)
        Me.NID.Text = "Barcont"
        Me.NID.Visible = True
        '
        'frmOperator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(558, 277)
        Me.Controls.Add(Me.TabMoreFeatures)
        Me.Controls.Add(Me.btnVideo)
        Me.Controls.Add(Me.sbOperator)
        Me.Controls.Add(Me.cmbBarLengthType)
        Me.Controls.Add(Me.cmbBarType)
        Me.Controls.Add(Me.cmdLoadTrays)
        Me.Controls.Add(Me.lblBarLength)
        Me.Controls.Add(Me.lblBarType)
        Me.Controls.Add(Me._tbPushPin_Button1)
        Me.Controls.Add(Me.shpAlignModeCancel)
        Me.Controls.Add(Me.shpHardwarePresent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(235, 286)
        Me.MaximizeBox = False
        Me.Name = "frmOperator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Barcont Operator Menu"
        Me.sbOperator.ResumeLayout(False)
        Me.sbOperator.PerformLayout()
        Me.fmePxAlign.ResumeLayout(False)
        Me.fmePxAlign.PerformLayout()
        Me.fmeProbeAlign.ResumeLayout(False)
        Me.fmeProbeAlign.PerformLayout()
        CType(Me.sldProbeAlignStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeBrokenBar.ResumeLayout(False)
        Me.fmeBrokenBar.PerformLayout()
        CType(Me.sldBBStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeSource.ResumeLayout(False)
        Me.fmeSource.PerformLayout()
        Me.TabMoreFeatures.ResumeLayout(False)
        Me.tbPNLoperator.ResumeLayout(False)
        Me.tbPNLoperator.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tbPNLSpecial.ResumeLayout(False)
        Me.tbPNLSpecial.PerformLayout()
        Me.tbPNLEng.ResumeLayout(False)
        Me.tbPNLEng.PerformLayout()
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
        Me.tbPNLService.ResumeLayout(False)
        Me.tbPNLService.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
