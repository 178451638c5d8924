Partial Class frmDiagnostic
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiagnostic))
        Dim DataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdEEPROMRestore = New System.Windows.Forms.Button
        Me.cmdBackUP = New System.Windows.Forms.Button
        Me.txtTestDuration = New System.Windows.Forms.TextBox
        Me.cmbGNDSplitTest = New System.Windows.Forms.ComboBox
        Me.txtLogTemperature = New System.Windows.Forms.TextBox
        Me.cmbAxis = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Axis4 = New System.Windows.Forms.Label
        Me.Axis3 = New System.Windows.Forms.Label
        Me._cmdStopAnyMotion_1 = New System.Windows.Forms.Button
        Me._cmdStopAnyMotion_2 = New System.Windows.Forms.Button
        Me._cmdStopAnyMotion_4 = New System.Windows.Forms.Button
        Me._cmdStopAnyMotion_3 = New System.Windows.Forms.Button
        Me._Axis2_1 = New System.Windows.Forms.Label
        Me.Axis1 = New System.Windows.Forms.Label
        Me.ShapeContainer1 = New System.Windows.Forms.Panel
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.PrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintEE = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFeatures = New System.Windows.Forms.ToolStripMenuItem
        Me.btnEERead = New System.Windows.Forms.Button
        Me.sBar = New System.Windows.Forms.StatusStrip
        Me.sBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._sBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.sBar_PanelProgress = New System.Windows.Forms.ToolStripStatusLabel
        Me.chkBigEEPROM = New System.Windows.Forms.CheckBox
        Me.cmdGetFit = New System.Windows.Forms.Button
        Me.cmdTestGNDSplitter = New System.Windows.Forms.Button
        Me.cmdRereadEncCal = New System.Windows.Forms.Button
        Me.cmbCorrectionType = New System.Windows.Forms.ComboBox
        Me.txtRepeats = New System.Windows.Forms.TextBox
        Me._optTestposExtEnc = New System.Windows.Forms.RadioButton
        Me.cmdInterferometerCal = New System.Windows.Forms.Button
        Me._optFindSoftLim = New System.Windows.Forms.RadioButton
        Me._optFindIndexOffs = New System.Windows.Forms.RadioButton
        Me._optFindIndex = New System.Windows.Forms.RadioButton
        Me._optFindHome = New System.Windows.Forms.RadioButton
        Me._optInterfCal = New System.Windows.Forms.RadioButton
        Me._optOneRevTest = New System.Windows.Forms.RadioButton
        Me._optSampleEnc = New System.Windows.Forms.RadioButton
        Me._optTestFinePos = New System.Windows.Forms.RadioButton
        Me._optTestPos = New System.Windows.Forms.RadioButton
        Me.cmdTimerONOFF = New System.Windows.Forms.CheckBox
        Me.chkIgnoreHDWNotPresent = New System.Windows.Forms.CheckBox
        Me.cmdCancelAbort = New System.Windows.Forms.Button
        Me.txtSCurve = New System.Windows.Forms.TextBox
        Me.txtAccel = New System.Windows.Forms.TextBox
        Me.txtVel = New System.Windows.Forms.TextBox
        Me.cmdSetVC = New System.Windows.Forms.Button
        Me.cmbSetVC = New System.Windows.Forms.ComboBox
        Me.cmdFindIndex = New System.Windows.Forms.Button
        Me.FindSoftLimit = New System.Windows.Forms.Button
        Me.txtIndexOffset = New System.Windows.Forms.TextBox
        Me.cmdFindIndexOffset = New System.Windows.Forms.Button
        Me.txtRange2 = New System.Windows.Forms.TextBox
        Me.txtRange1 = New System.Windows.Forms.TextBox
        Me.txtPositionTestDelayMS = New System.Windows.Forms.TextBox
        Me.chkVerifyRun = New System.Windows.Forms.CheckBox
        Me.cmdAbort = New System.Windows.Forms.Button
        Me.txtMoveSettleDelay = New System.Windows.Forms.TextBox
        Me.cmdEraseEE = New System.Windows.Forms.Button
        Me.cmdApplyTemp = New System.Windows.Forms.Button
        Me.txtTempReadout = New System.Windows.Forms.TextBox
        Me.cmdTempSensorRead = New System.Windows.Forms.Button
        Me.txtMeasureEnc = New System.Windows.Forms.TextBox
        Me.chkMoveToYPrecise = New System.Windows.Forms.CheckBox
        Me.chkLogForDiag = New System.Windows.Forms.CheckBox
        Me.chkExternalFeedback = New System.Windows.Forms.CheckBox
        Me.txtPositioningSteps = New System.Windows.Forms.TextBox
        Me.chkRandomPosition = New System.Windows.Forms.CheckBox
        Me.chkResetIO = New System.Windows.Forms.CheckBox
        Me.chkReadFromFile = New System.Windows.Forms.CheckBox
        Me.cmdBrdInit = New System.Windows.Forms.Button
        Me.cmdDetect = New System.Windows.Forms.Button
        Me.cmbBoardID = New System.Windows.Forms.ComboBox
        Me.txtStepSize = New System.Windows.Forms.TextBox
        Me.txtSerialWrite = New System.Windows.Forms.TextBox
        Me.cmdSerialWrite = New System.Windows.Forms.Button
        Me.cmdCloseLoopbackTest = New System.Windows.Forms.Button
        Me.cmdAltOnesZerosTest = New System.Windows.Forms.Button
        Me.cmdWalkingZerosTest = New System.Windows.Forms.Button
        Me.cmdConfigureLoopTest = New System.Windows.Forms.Button
        Me.cmdStartMotionDistTestPCBA = New System.Windows.Forms.Button
        Me.cmdWalkingOnesTest = New System.Windows.Forms.Button
        Me.picTestMotionDistPCBA = New System.Windows.Forms.ListBox
        Me.txtBoxConfigureLoopTest = New System.Windows.Forms.TextBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._Label23_15 = New System.Windows.Forms.Label
        Me._Label23_14 = New System.Windows.Forms.Label
        Me._Label23_13 = New System.Windows.Forms.Label
        Me._Label23_12 = New System.Windows.Forms.Label
        Me._Label23_0 = New System.Windows.Forms.Label
        Me._Label23_1 = New System.Windows.Forms.Label
        Me._Label23_2 = New System.Windows.Forms.Label
        Me._Label23_3 = New System.Windows.Forms.Label
        Me._Label23_4 = New System.Windows.Forms.Label
        Me._Label23_5 = New System.Windows.Forms.Label
        Me._Label23_6 = New System.Windows.Forms.Label
        Me._Label23_7 = New System.Windows.Forms.Label
        Me._Label23_8 = New System.Windows.Forms.Label
        Me._Label23_9 = New System.Windows.Forms.Label
        Me._Label23_10 = New System.Windows.Forms.Label
        Me._Label23_11 = New System.Windows.Forms.Label
        Me.Reset_Renamed = New System.Windows.Forms.Button
        Me.cmdReadSliderCLADC = New System.Windows.Forms.Button
        Me.cmbSliderCLDAC = New System.Windows.Forms.ComboBox
        Me.txtSliderCLDAC = New System.Windows.Forms.TextBox
        Me.cmdSetSliderDAC = New System.Windows.Forms.Button
        Me.cmdSetIntrCntCurrent = New System.Windows.Forms.Button
        Me.txtSetIntrCnctCurrent = New System.Windows.Forms.TextBox
        Me.txtSetIntrcnctDac = New System.Windows.Forms.TextBox
        Me.cmdSetIntrCnCtDAc = New System.Windows.Forms.Button
        Me.cmbIntrcnctDACCh = New System.Windows.Forms.ComboBox
        Me.cmdReRead = New System.Windows.Forms.Button
        Me.cmbChipAddr = New System.Windows.Forms.ComboBox
        Me.cmdSetCurrent = New System.Windows.Forms.Button
        Me.txtDriverCurrent = New System.Windows.Forms.TextBox
        Me.lstHistory = New System.Windows.Forms.ListBox
        Me.cmdListClear = New System.Windows.Forms.Button
        Me.chkInhibits = New System.Windows.Forms.CheckBox
        Me.cmdSetSerRegister = New System.Windows.Forms.Button
        Me.cmdGetSerRegister = New System.Windows.Forms.Button
        Me.txtSetReg = New System.Windows.Forms.TextBox
        Me.txtGetReg = New System.Windows.Forms.TextBox
        Me.txtRegAddr = New System.Windows.Forms.TextBox
        Me.chkResetPos = New System.Windows.Forms.CheckBox
        Me.cmdFindHome = New System.Windows.Forms.Button
        Me.txtLoop = New System.Windows.Forms.TextBox
        Me.frmPos = New System.Windows.Forms.GroupBox
        Me._optPosW = New System.Windows.Forms.RadioButton
        Me._optPosZ = New System.Windows.Forms.RadioButton
        Me._optPosY = New System.Windows.Forms.RadioButton
        Me._optPosX = New System.Windows.Forms.RadioButton
        Me.grdUSBIO = New System.Windows.Forms.DataGridView
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdTestPosExtEnc = New System.Windows.Forms.Button
        Me.lblAbsPosRange = New System.Windows.Forms.Label
        Me.lblDelayms = New System.Windows.Forms.Label
        Me.cmdTestPositioning = New System.Windows.Forms.Button
        Me.lblMoveSettleDelay = New System.Windows.Forms.Label
        Me.cmdCheckEncoder = New System.Windows.Forms.Button
        Me.lblTimeMs = New System.Windows.Forms.Label
        Me.cmdTestFinePos = New System.Windows.Forms.Button
        Me.lblSteps = New System.Windows.Forms.Label
        Me.lblStepSize = New System.Windows.Forms.Label
        Me.cmdOneRevTest = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblReadSliderCLADC = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.lblCycles = New System.Windows.Forms.Label
        Me.tmrLogTemperature = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnEEWrite = New System.Windows.Forms.Button
        Me.btnCopy = New System.Windows.Forms.Button
        Me.grdEEProm = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmbEEPROM = New System.Windows.Forms.ComboBox
        Me.vaTabPro1 = New System.Windows.Forms.TabControl
        Me.tbGeneral = New System.Windows.Forms.TabPage
        Me.lblBlazerVer = New System.Windows.Forms.Label
        Me.tbMotiontests = New System.Windows.Forms.TabPage
        Me.Button1 = New System.Windows.Forms.Button
        Me.tbDigitalIO = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tbBlazerControls = New System.Windows.Forms.TabPage
        Me.tbDigitalIOTests = New System.Windows.Forms.TabPage
        Me._shpSoftLim_0 = New LEDIndicator
        Me._shpSoftLim_1 = New LEDIndicator
        Me._shpSoftLim_3 = New LEDIndicator
        Me._shpSoftLim_4 = New LEDIndicator
        Me._shpSoftLim_6 = New LEDIndicator
        Me._shpSoftLim_7 = New LEDIndicator
        Me._Shape1_9 = New LEDIndicator
        Me._Shape1_10 = New LEDIndicator
        Me._Shape1_11 = New LEDIndicator
        Me._Shape1_8 = New LEDIndicator
        Me._Shape1_7 = New LEDIndicator
        Me._Shape1_6 = New LEDIndicator
        Me._Shape1_5 = New LEDIndicator
        Me._Shape1_4 = New LEDIndicator
        Me._Shape1_3 = New LEDIndicator
        Me._Shape1_2 = New LEDIndicator
        Me._Shape1_1 = New LEDIndicator
        Me._Shape1_0 = New LEDIndicator
        Me._shpSoftLim_10 = New LEDIndicator
        Me._shpSoftLim_9 = New LEDIndicator
        Me._Shape16_11 = New LEDIndicator
        Me._Shape16_4 = New LEDIndicator
        Me._Shape16_0 = New LEDIndicator
        Me._Shape16_14 = New LEDIndicator
        Me._Shape16_15 = New LEDIndicator
        Me._Shape16_13 = New LEDIndicator
        Me._Shape16_12 = New LEDIndicator
        Me._Shape16_10 = New LEDIndicator
        Me._Shape16_9 = New LEDIndicator
        Me._Shape16_8 = New LEDIndicator
        Me._Shape16_7 = New LEDIndicator
        Me._Shape16_6 = New LEDIndicator
        Me._Shape16_5 = New LEDIndicator
        Me._Shape16_3 = New LEDIndicator
        Me._Shape16_2 = New LEDIndicator
        Me._Shape16_1 = New LEDIndicator
        Me.ShapeContainer1.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.sBar.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.frmPos.SuspendLayout()
        CType(Me.grdUSBIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEEProm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.vaTabPro1.SuspendLayout()
        Me.tbGeneral.SuspendLayout()
        Me.tbMotiontests.SuspendLayout()
        Me.tbDigitalIO.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbBlazerControls.SuspendLayout()
        Me.tbDigitalIOTests.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdEEPROMRestore
        '
        Me.cmdEEPROMRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEEPROMRestore.Location = New System.Drawing.Point(236, 501)
        Me.cmdEEPROMRestore.Name = "cmdEEPROMRestore"
        Me.cmdEEPROMRestore.Size = New System.Drawing.Size(65, 31)
        Me.cmdEEPROMRestore.TabIndex = 166
        Me.cmdEEPROMRestore.Text = "Restore"
        Me.ToolTip1.SetToolTip(Me.cmdEEPROMRestore, "Saves all eeprom settings to AllBlazer.INI file")
        '
        'cmdBackUP
        '
        Me.cmdBackUP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBackUP.Location = New System.Drawing.Point(170, 501)
        Me.cmdBackUP.Name = "cmdBackUP"
        Me.cmdBackUP.Size = New System.Drawing.Size(65, 31)
        Me.cmdBackUP.TabIndex = 165
        Me.cmdBackUP.Text = "Backup"
        Me.ToolTip1.SetToolTip(Me.cmdBackUP, "Saves all eeprom settings to AllBlazer.INI file")
        '
        'txtTestDuration
        '
        Me.txtTestDuration.AcceptsReturn = True
        Me.txtTestDuration.BackColor = System.Drawing.SystemColors.Window
        Me.txtTestDuration.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTestDuration.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTestDuration.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTestDuration.Location = New System.Drawing.Point(84, 74)
        Me.txtTestDuration.MaxLength = 0
        Me.txtTestDuration.Name = "txtTestDuration"
        Me.txtTestDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTestDuration.Size = New System.Drawing.Size(51, 20)
        Me.txtTestDuration.TabIndex = 171
        Me.txtTestDuration.Text = "500"
        Me.ToolTip1.SetToolTip(Me.txtTestDuration, "Test Duration")
        '
        'cmbGNDSplitTest
        '
        Me.cmbGNDSplitTest.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGNDSplitTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbGNDSplitTest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGNDSplitTest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGNDSplitTest.Items.AddRange(New Object() {"Test Board", "Master ShutDown", "Normal Connection"})
        Me.cmbGNDSplitTest.Location = New System.Drawing.Point(283, 19)
        Me.cmbGNDSplitTest.Name = "cmbGNDSplitTest"
        Me.cmbGNDSplitTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbGNDSplitTest.Size = New System.Drawing.Size(117, 21)
        Me.cmbGNDSplitTest.TabIndex = 170
        Me.ToolTip1.SetToolTip(Me.cmbGNDSplitTest, "Axis")
        '
        'txtLogTemperature
        '
        Me.txtLogTemperature.AcceptsReturn = True
        Me.txtLogTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.txtLogTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLogTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLogTemperature.Location = New System.Drawing.Point(265, 291)
        Me.txtLogTemperature.MaxLength = 0
        Me.txtLogTemperature.Name = "txtLogTemperature"
        Me.txtLogTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLogTemperature.Size = New System.Drawing.Size(57, 20)
        Me.txtLogTemperature.TabIndex = 124
        Me.txtLogTemperature.Text = "0"
        Me.txtLogTemperature.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLogTemperature, "Max 65000")
        '
        'cmbAxis
        '
        Me.cmbAxis.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAxis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAxis.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cmbAxis.Location = New System.Drawing.Point(166, 22)
        Me.cmbAxis.Name = "cmbAxis"
        Me.cmbAxis.Size = New System.Drawing.Size(61, 21)
        Me.cmbAxis.TabIndex = 29
        Me.cmbAxis.Text = "1"
        Me.ToolTip1.SetToolTip(Me.cmbAxis, "Axis")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(147, 298)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.TabIndex = 125
        Me.Label10.Text = "Log Temperature (ms)"
        Me.ToolTip1.SetToolTip(Me.Label10, "Max 65000")
        '
        'Axis4
        '
        Me.Axis4.AutoSize = True
        Me.Axis4.Location = New System.Drawing.Point(333, 101)
        Me.Axis4.Name = "Axis4"
        Me.Axis4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Axis4.Size = New System.Drawing.Size(46, 13)
        Me.Axis4.TabIndex = 57
        Me.Axis4.Text = "Axis - W"
        '
        'Axis3
        '
        Me.Axis3.AutoSize = True
        Me.Axis3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Axis3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Axis3.Location = New System.Drawing.Point(265, 101)
        Me.Axis3.Name = "Axis3"
        Me.Axis3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Axis3.Size = New System.Drawing.Size(42, 13)
        Me.Axis3.TabIndex = 56
        Me.Axis3.Text = "Axis - Z"
        '
        '_cmdStopAnyMotion_1
        '
        Me._cmdStopAnyMotion_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdStopAnyMotion_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdStopAnyMotion_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdStopAnyMotion_1.Image = CType(resources.GetObject("_cmdStopAnyMotion_1.Image"), System.Drawing.Image)
        Me._cmdStopAnyMotion_1.Location = New System.Drawing.Point(143, 200)
        Me._cmdStopAnyMotion_1.Name = "_cmdStopAnyMotion_1"
        Me._cmdStopAnyMotion_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdStopAnyMotion_1.Size = New System.Drawing.Size(41, 21)
        Me._cmdStopAnyMotion_1.TabIndex = 34
        Me._cmdStopAnyMotion_1.TabStop = False
        Me._cmdStopAnyMotion_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdStopAnyMotion_1.UseVisualStyleBackColor = False
        '
        '_cmdStopAnyMotion_2
        '
        Me._cmdStopAnyMotion_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdStopAnyMotion_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdStopAnyMotion_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdStopAnyMotion_2.Image = CType(resources.GetObject("_cmdStopAnyMotion_2.Image"), System.Drawing.Image)
        Me._cmdStopAnyMotion_2.Location = New System.Drawing.Point(210, 200)
        Me._cmdStopAnyMotion_2.Name = "_cmdStopAnyMotion_2"
        Me._cmdStopAnyMotion_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdStopAnyMotion_2.Size = New System.Drawing.Size(41, 21)
        Me._cmdStopAnyMotion_2.TabIndex = 35
        Me._cmdStopAnyMotion_2.TabStop = False
        Me._cmdStopAnyMotion_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdStopAnyMotion_2.UseVisualStyleBackColor = False
        '
        '_cmdStopAnyMotion_4
        '
        Me._cmdStopAnyMotion_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdStopAnyMotion_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdStopAnyMotion_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdStopAnyMotion_4.Image = CType(resources.GetObject("_cmdStopAnyMotion_4.Image"), System.Drawing.Image)
        Me._cmdStopAnyMotion_4.Location = New System.Drawing.Point(327, 200)
        Me._cmdStopAnyMotion_4.Name = "_cmdStopAnyMotion_4"
        Me._cmdStopAnyMotion_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdStopAnyMotion_4.Size = New System.Drawing.Size(41, 21)
        Me._cmdStopAnyMotion_4.TabIndex = 37
        Me._cmdStopAnyMotion_4.TabStop = False
        Me._cmdStopAnyMotion_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdStopAnyMotion_4.UseVisualStyleBackColor = False
        '
        '_cmdStopAnyMotion_3
        '
        Me._cmdStopAnyMotion_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdStopAnyMotion_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdStopAnyMotion_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdStopAnyMotion_3.Image = CType(resources.GetObject("_cmdStopAnyMotion_3.Image"), System.Drawing.Image)
        Me._cmdStopAnyMotion_3.Location = New System.Drawing.Point(268, 200)
        Me._cmdStopAnyMotion_3.Name = "_cmdStopAnyMotion_3"
        Me._cmdStopAnyMotion_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdStopAnyMotion_3.Size = New System.Drawing.Size(41, 21)
        Me._cmdStopAnyMotion_3.TabIndex = 36
        Me._cmdStopAnyMotion_3.TabStop = False
        Me._cmdStopAnyMotion_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdStopAnyMotion_3.UseVisualStyleBackColor = False
        '
        '_Axis2_1
        '
        Me._Axis2_1.AutoSize = True
        Me._Axis2_1.Location = New System.Drawing.Point(203, 101)
        Me._Axis2_1.Name = "_Axis2_1"
        Me._Axis2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Axis2_1.Size = New System.Drawing.Size(42, 13)
        Me._Axis2_1.TabIndex = 55
        Me._Axis2_1.Text = "Axis - Y"
        '
        'Axis1
        '
        Me.Axis1.AutoSize = True
        Me.Axis1.Location = New System.Drawing.Point(138, 101)
        Me.Axis1.Name = "Axis1"
        Me.Axis1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Axis1.Size = New System.Drawing.Size(42, 13)
        Me.Axis1.TabIndex = 54
        Me.Axis1.Text = "Axis - X"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Controls.Add(Me._shpSoftLim_0)
        Me.ShapeContainer1.Controls.Add(Me._shpSoftLim_1)
        Me.ShapeContainer1.Controls.Add(Me._shpSoftLim_3)
        Me.ShapeContainer1.Controls.Add(Me._shpSoftLim_4)
        Me.ShapeContainer1.Controls.Add(Me._shpSoftLim_6)
        Me.ShapeContainer1.Controls.Add(Me._shpSoftLim_7)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_9)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_10)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_11)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_8)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_7)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_6)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_5)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_4)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_3)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_2)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_1)
        Me.ShapeContainer1.Controls.Add(Me._Shape1_0)
        Me.ShapeContainer1.Controls.Add(Me._shpSoftLim_10)
        Me.ShapeContainer1.Controls.Add(Me._shpSoftLim_9)
        Me.ShapeContainer1.Location = New System.Drawing.Point(139, 125)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New System.Drawing.Size(240, 69)
        Me.ShapeContainer1.TabIndex = 174
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreview, Me.PrintEE, Me.mnuFeatures})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(801, 24)
        Me.MainMenu1.TabIndex = 167
        '
        'PrintPreview
        '
        Me.PrintPreview.Name = "PrintPreview"
        Me.PrintPreview.Size = New System.Drawing.Size(88, 20)
        Me.PrintPreview.Text = "&Print Preview"
        '
        'PrintEE
        '
        Me.PrintEE.Name = "PrintEE"
        Me.PrintEE.Size = New System.Drawing.Size(44, 20)
        Me.PrintEE.Text = "P&rint"
        '
        'mnuFeatures
        '
        Me.mnuFeatures.Name = "mnuFeatures"
        Me.mnuFeatures.Size = New System.Drawing.Size(63, 20)
        Me.mnuFeatures.Text = "&Features"
        '
        'btnEERead
        '
        Me.btnEERead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEERead.Location = New System.Drawing.Point(90, 501)
        Me.btnEERead.Name = "btnEERead"
        Me.btnEERead.Size = New System.Drawing.Size(78, 31)
        Me.btnEERead.TabIndex = 164
        Me.btnEERead.Text = "READ"
        '
        'sBar
        '
        Me.sBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sBar_Panel1, Me._sBar_Panel2, Me.sBar_PanelProgress})
        Me.sBar.Location = New System.Drawing.Point(0, 541)
        Me.sBar.Name = "sBar"
        Me.sBar.Size = New System.Drawing.Size(801, 22)
        Me.sBar.TabIndex = 132
        '
        'sBar_Panel1
        '
        Me.sBar_Panel1.AutoSize = False
        Me.sBar_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sBar_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.sBar_Panel1.Name = "sBar_Panel1"
        Me.sBar_Panel1.Size = New System.Drawing.Size(594, 22)
        Me.sBar_Panel1.Spring = True
        Me.sBar_Panel1.Tag = "status"
        Me.sBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sBar_Panel2
        '
        Me._sBar_Panel2.AutoSize = False
        Me._sBar_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._sBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me._sBar_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._sBar_Panel2.Name = "_sBar_Panel2"
        Me._sBar_Panel2.Size = New System.Drawing.Size(96, 22)
        Me._sBar_Panel2.Tag = "label"
        Me._sBar_Panel2.Text = "Progress %"
        Me._sBar_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._sBar_Panel2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'sBar_PanelProgress
        '
        Me.sBar_PanelProgress.AutoSize = False
        Me.sBar_PanelProgress.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sBar_PanelProgress.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sBar_PanelProgress.Margin = New System.Windows.Forms.Padding(0)
        Me.sBar_PanelProgress.Name = "sBar_PanelProgress"
        Me.sBar_PanelProgress.Size = New System.Drawing.Size(96, 22)
        Me.sBar_PanelProgress.Tag = "progress"
        Me.sBar_PanelProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkBigEEPROM
        '
        Me.chkBigEEPROM.AutoSize = True
        Me.chkBigEEPROM.Location = New System.Drawing.Point(6, 69)
        Me.chkBigEEPROM.Name = "chkBigEEPROM"
        Me.chkBigEEPROM.Size = New System.Drawing.Size(105, 17)
        Me.chkBigEEPROM.TabIndex = 92
        Me.chkBigEEPROM.Text = "25160 EEPROM"
        '
        'cmdGetFit
        '
        Me.cmdGetFit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetFit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetFit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetFit.Location = New System.Drawing.Point(330, 253)
        Me.cmdGetFit.Name = "cmdGetFit"
        Me.cmdGetFit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetFit.Size = New System.Drawing.Size(105, 27)
        Me.cmdGetFit.TabIndex = 173
        Me.cmdGetFit.Text = "Import Fit"
        Me.cmdGetFit.UseVisualStyleBackColor = True
        '
        'cmdTestGNDSplitter
        '
        Me.cmdTestGNDSplitter.Location = New System.Drawing.Point(283, 46)
        Me.cmdTestGNDSplitter.Name = "cmdTestGNDSplitter"
        Me.cmdTestGNDSplitter.Size = New System.Drawing.Size(117, 23)
        Me.cmdTestGNDSplitter.TabIndex = 169
        Me.cmdTestGNDSplitter.Text = "Test GND Splitter"
        '
        'cmdRereadEncCal
        '
        Me.cmdRereadEncCal.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRereadEncCal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRereadEncCal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRereadEncCal.Location = New System.Drawing.Point(240, 224)
        Me.cmdRereadEncCal.Name = "cmdRereadEncCal"
        Me.cmdRereadEncCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRereadEncCal.Size = New System.Drawing.Size(85, 40)
        Me.cmdRereadEncCal.TabIndex = 168
        Me.cmdRereadEncCal.Text = "Reread Encoder Cal"
        Me.cmdRereadEncCal.UseVisualStyleBackColor = True
        '
        'cmbCorrectionType
        '
        Me.cmbCorrectionType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCorrectionType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCorrectionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCorrectionType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCorrectionType.Items.AddRange(New Object() {"Polynom", "Sinusoid", "Spline"})
        Me.cmbCorrectionType.Location = New System.Drawing.Point(330, 226)
        Me.cmbCorrectionType.Name = "cmbCorrectionType"
        Me.cmbCorrectionType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCorrectionType.Size = New System.Drawing.Size(105, 21)
        Me.cmbCorrectionType.TabIndex = 167
        '
        'txtRepeats
        '
        Me.txtRepeats.AcceptsReturn = True
        Me.txtRepeats.BackColor = System.Drawing.SystemColors.Window
        Me.txtRepeats.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRepeats.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRepeats.Location = New System.Drawing.Point(216, 368)
        Me.txtRepeats.MaxLength = 0
        Me.txtRepeats.Name = "txtRepeats"
        Me.txtRepeats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRepeats.Size = New System.Drawing.Size(51, 20)
        Me.txtRepeats.TabIndex = 162
        Me.txtRepeats.TabStop = False
        Me.txtRepeats.Text = "1"
        '
        '_optTestposExtEnc
        '
        Me._optTestposExtEnc.AutoSize = True
        Me._optTestposExtEnc.Location = New System.Drawing.Point(6, 372)
        Me._optTestposExtEnc.Name = "_optTestposExtEnc"
        Me._optTestposExtEnc.Size = New System.Drawing.Size(14, 13)
        Me._optTestposExtEnc.TabIndex = 160
        '
        'cmdInterferometerCal
        '
        Me.cmdInterferometerCal.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInterferometerCal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInterferometerCal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInterferometerCal.Location = New System.Drawing.Point(26, 222)
        Me.cmdInterferometerCal.Name = "cmdInterferometerCal"
        Me.cmdInterferometerCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInterferometerCal.Size = New System.Drawing.Size(111, 35)
        Me.cmdInterferometerCal.TabIndex = 159
        Me.cmdInterferometerCal.Text = "Interferometer Calibration"
        Me.cmdInterferometerCal.UseVisualStyleBackColor = True
        '
        '_optFindSoftLim
        '
        Me._optFindSoftLim.AutoSize = True
        Me._optFindSoftLim.Location = New System.Drawing.Point(6, 336)
        Me._optFindSoftLim.Name = "_optFindSoftLim"
        Me._optFindSoftLim.Size = New System.Drawing.Size(14, 13)
        Me._optFindSoftLim.TabIndex = 158
        '
        '_optFindIndexOffs
        '
        Me._optFindIndexOffs.AutoSize = True
        Me._optFindIndexOffs.Location = New System.Drawing.Point(6, 314)
        Me._optFindIndexOffs.Name = "_optFindIndexOffs"
        Me._optFindIndexOffs.Size = New System.Drawing.Size(14, 13)
        Me._optFindIndexOffs.TabIndex = 157
        '
        '_optFindIndex
        '
        Me._optFindIndex.AutoSize = True
        Me._optFindIndex.Location = New System.Drawing.Point(6, 288)
        Me._optFindIndex.Name = "_optFindIndex"
        Me._optFindIndex.Size = New System.Drawing.Size(14, 13)
        Me._optFindIndex.TabIndex = 156
        '
        '_optFindHome
        '
        Me._optFindHome.AutoSize = True
        Me._optFindHome.Location = New System.Drawing.Point(6, 264)
        Me._optFindHome.Name = "_optFindHome"
        Me._optFindHome.Size = New System.Drawing.Size(14, 13)
        Me._optFindHome.TabIndex = 155
        '
        '_optInterfCal
        '
        Me._optInterfCal.AutoSize = True
        Me._optInterfCal.Location = New System.Drawing.Point(6, 232)
        Me._optInterfCal.Name = "_optInterfCal"
        Me._optInterfCal.Size = New System.Drawing.Size(14, 13)
        Me._optInterfCal.TabIndex = 154
        '
        '_optOneRevTest
        '
        Me._optOneRevTest.AutoSize = True
        Me._optOneRevTest.Location = New System.Drawing.Point(6, 198)
        Me._optOneRevTest.Name = "_optOneRevTest"
        Me._optOneRevTest.Size = New System.Drawing.Size(14, 13)
        Me._optOneRevTest.TabIndex = 153
        '
        '_optSampleEnc
        '
        Me._optSampleEnc.AutoSize = True
        Me._optSampleEnc.Location = New System.Drawing.Point(6, 170)
        Me._optSampleEnc.Name = "_optSampleEnc"
        Me._optSampleEnc.Size = New System.Drawing.Size(14, 13)
        Me._optSampleEnc.TabIndex = 152
        '
        '_optTestFinePos
        '
        Me._optTestFinePos.AutoSize = True
        Me._optTestFinePos.Location = New System.Drawing.Point(6, 118)
        Me._optTestFinePos.Name = "_optTestFinePos"
        Me._optTestFinePos.Size = New System.Drawing.Size(14, 13)
        Me._optTestFinePos.TabIndex = 151
        '
        '_optTestPos
        '
        Me._optTestPos.AutoSize = True
        Me._optTestPos.Location = New System.Drawing.Point(6, 52)
        Me._optTestPos.Name = "_optTestPos"
        Me._optTestPos.Size = New System.Drawing.Size(14, 13)
        Me._optTestPos.TabIndex = 150
        '
        'cmdTimerONOFF
        '
        Me.cmdTimerONOFF.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdTimerONOFF.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTimerONOFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTimerONOFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTimerONOFF.Location = New System.Drawing.Point(266, 412)
        Me.cmdTimerONOFF.Name = "cmdTimerONOFF"
        Me.cmdTimerONOFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTimerONOFF.Size = New System.Drawing.Size(67, 41)
        Me.cmdTimerONOFF.TabIndex = 149
        Me.cmdTimerONOFF.Text = "Timer ON"
        Me.cmdTimerONOFF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdTimerONOFF.UseVisualStyleBackColor = True
        '
        'chkIgnoreHDWNotPresent
        '
        Me.chkIgnoreHDWNotPresent.Location = New System.Drawing.Point(344, 410)
        Me.chkIgnoreHDWNotPresent.Name = "chkIgnoreHDWNotPresent"
        Me.chkIgnoreHDWNotPresent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIgnoreHDWNotPresent.Size = New System.Drawing.Size(99, 37)
        Me.chkIgnoreHDWNotPresent.TabIndex = 148
        Me.chkIgnoreHDWNotPresent.Text = "Ignore Hardware Not Present"
        Me.chkIgnoreHDWNotPresent.UseVisualStyleBackColor = False
        '
        'cmdCancelAbort
        '
        Me.cmdCancelAbort.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelAbort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelAbort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelAbort.Location = New System.Drawing.Point(165, 412)
        Me.cmdCancelAbort.Name = "cmdCancelAbort"
        Me.cmdCancelAbort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelAbort.Size = New System.Drawing.Size(102, 41)
        Me.cmdCancelAbort.TabIndex = 147
        Me.cmdCancelAbort.TabStop = False
        Me.cmdCancelAbort.Text = "Cancel Hardware Fail"
        Me.cmdCancelAbort.UseVisualStyleBackColor = True
        '
        'txtSCurve
        '
        Me.txtSCurve.AcceptsReturn = True
        Me.txtSCurve.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCurve.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSCurve.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSCurve.Location = New System.Drawing.Point(139, 65)
        Me.txtSCurve.MaxLength = 0
        Me.txtSCurve.Name = "txtSCurve"
        Me.txtSCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSCurve.Size = New System.Drawing.Size(63, 20)
        Me.txtSCurve.TabIndex = 146
        Me.txtSCurve.Text = "100"
        '
        'txtAccel
        '
        Me.txtAccel.AcceptsReturn = True
        Me.txtAccel.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccel.Location = New System.Drawing.Point(139, 41)
        Me.txtAccel.MaxLength = 0
        Me.txtAccel.Name = "txtAccel"
        Me.txtAccel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccel.Size = New System.Drawing.Size(63, 20)
        Me.txtAccel.TabIndex = 145
        Me.txtAccel.Text = "100"
        '
        'txtVel
        '
        Me.txtVel.AcceptsReturn = True
        Me.txtVel.BackColor = System.Drawing.SystemColors.Window
        Me.txtVel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVel.Location = New System.Drawing.Point(139, 19)
        Me.txtVel.MaxLength = 0
        Me.txtVel.Name = "txtVel"
        Me.txtVel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVel.Size = New System.Drawing.Size(63, 20)
        Me.txtVel.TabIndex = 144
        Me.txtVel.Text = "500"
        '
        'cmdSetVC
        '
        Me.cmdSetVC.Location = New System.Drawing.Point(10, 16)
        Me.cmdSetVC.Name = "cmdSetVC"
        Me.cmdSetVC.Size = New System.Drawing.Size(123, 25)
        Me.cmdSetVC.TabIndex = 143
        Me.cmdSetVC.Text = "Set Vector Params"
        '
        'cmbSetVC
        '
        Me.cmbSetVC.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSetVC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSetVC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetVC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSetVC.Items.AddRange(New Object() {"XY", "WY"})
        Me.cmbSetVC.Location = New System.Drawing.Point(10, 59)
        Me.cmbSetVC.Name = "cmbSetVC"
        Me.cmbSetVC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSetVC.Size = New System.Drawing.Size(122, 21)
        Me.cmbSetVC.TabIndex = 142
        '
        'cmdFindIndex
        '
        Me.cmdFindIndex.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFindIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFindIndex.Location = New System.Drawing.Point(26, 284)
        Me.cmdFindIndex.Name = "cmdFindIndex"
        Me.cmdFindIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFindIndex.Size = New System.Drawing.Size(111, 23)
        Me.cmdFindIndex.TabIndex = 6
        Me.cmdFindIndex.Text = "Find Index"
        Me.cmdFindIndex.UseVisualStyleBackColor = True
        '
        'FindSoftLimit
        '
        Me.FindSoftLimit.BackColor = System.Drawing.SystemColors.Control
        Me.FindSoftLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.FindSoftLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FindSoftLimit.Location = New System.Drawing.Point(26, 332)
        Me.FindSoftLimit.Name = "FindSoftLimit"
        Me.FindSoftLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FindSoftLimit.Size = New System.Drawing.Size(111, 25)
        Me.FindSoftLimit.TabIndex = 141
        Me.FindSoftLimit.Text = "Find Software Limits"
        Me.FindSoftLimit.UseVisualStyleBackColor = True
        '
        'txtIndexOffset
        '
        Me.txtIndexOffset.AcceptsReturn = True
        Me.txtIndexOffset.BackColor = System.Drawing.SystemColors.Window
        Me.txtIndexOffset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIndexOffset.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIndexOffset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIndexOffset.Location = New System.Drawing.Point(214, 314)
        Me.txtIndexOffset.MaxLength = 0
        Me.txtIndexOffset.Name = "txtIndexOffset"
        Me.txtIndexOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIndexOffset.Size = New System.Drawing.Size(61, 20)
        Me.txtIndexOffset.TabIndex = 140
        Me.txtIndexOffset.TabStop = False
        Me.txtIndexOffset.Text = "0"
        '
        'cmdFindIndexOffset
        '
        Me.cmdFindIndexOffset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindIndexOffset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFindIndexOffset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFindIndexOffset.Location = New System.Drawing.Point(26, 310)
        Me.cmdFindIndexOffset.Name = "cmdFindIndexOffset"
        Me.cmdFindIndexOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFindIndexOffset.Size = New System.Drawing.Size(111, 23)
        Me.cmdFindIndexOffset.TabIndex = 139
        Me.cmdFindIndexOffset.Text = "Find Index Offset"
        Me.cmdFindIndexOffset.UseVisualStyleBackColor = True
        '
        'txtRange2
        '
        Me.txtRange2.AcceptsReturn = True
        Me.txtRange2.BackColor = System.Drawing.SystemColors.Window
        Me.txtRange2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRange2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRange2.Location = New System.Drawing.Point(352, 48)
        Me.txtRange2.MaxLength = 0
        Me.txtRange2.Name = "txtRange2"
        Me.txtRange2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRange2.Size = New System.Drawing.Size(59, 20)
        Me.txtRange2.TabIndex = 136
        Me.txtRange2.TabStop = False
        Me.txtRange2.Text = "5000"
        '
        'txtRange1
        '
        Me.txtRange1.AcceptsReturn = True
        Me.txtRange1.BackColor = System.Drawing.SystemColors.Window
        Me.txtRange1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRange1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRange1.Location = New System.Drawing.Point(162, 48)
        Me.txtRange1.MaxLength = 0
        Me.txtRange1.Name = "txtRange1"
        Me.txtRange1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRange1.Size = New System.Drawing.Size(67, 20)
        Me.txtRange1.TabIndex = 135
        Me.txtRange1.TabStop = False
        Me.txtRange1.Text = "0"
        '
        'txtPositionTestDelayMS
        '
        Me.txtPositionTestDelayMS.AcceptsReturn = True
        Me.txtPositionTestDelayMS.BackColor = System.Drawing.SystemColors.Window
        Me.txtPositionTestDelayMS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPositionTestDelayMS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPositionTestDelayMS.Location = New System.Drawing.Point(216, 96)
        Me.txtPositionTestDelayMS.MaxLength = 0
        Me.txtPositionTestDelayMS.Name = "txtPositionTestDelayMS"
        Me.txtPositionTestDelayMS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPositionTestDelayMS.Size = New System.Drawing.Size(51, 20)
        Me.txtPositionTestDelayMS.TabIndex = 134
        Me.txtPositionTestDelayMS.Text = "500"
        '
        'chkVerifyRun
        '
        Me.chkVerifyRun.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVerifyRun.Location = New System.Drawing.Point(158, 224)
        Me.chkVerifyRun.Name = "chkVerifyRun"
        Me.chkVerifyRun.Size = New System.Drawing.Size(71, 19)
        Me.chkVerifyRun.TabIndex = 131
        Me.chkVerifyRun.Text = "Verify Run"
        Me.chkVerifyRun.UseVisualStyleBackColor = False
        '
        'cmdAbort
        '
        Me.cmdAbort.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAbort.Location = New System.Drawing.Point(26, 420)
        Me.cmdAbort.Name = "cmdAbort"
        Me.cmdAbort.Size = New System.Drawing.Size(113, 33)
        Me.cmdAbort.TabIndex = 130
        Me.cmdAbort.Text = "Abort"
        Me.cmdAbort.UseVisualStyleBackColor = True
        '
        'txtMoveSettleDelay
        '
        Me.txtMoveSettleDelay.AcceptsReturn = True
        Me.txtMoveSettleDelay.BackColor = System.Drawing.SystemColors.Window
        Me.txtMoveSettleDelay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMoveSettleDelay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMoveSettleDelay.Location = New System.Drawing.Point(216, 140)
        Me.txtMoveSettleDelay.MaxLength = 0
        Me.txtMoveSettleDelay.Name = "txtMoveSettleDelay"
        Me.txtMoveSettleDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoveSettleDelay.Size = New System.Drawing.Size(51, 20)
        Me.txtMoveSettleDelay.TabIndex = 128
        Me.txtMoveSettleDelay.Text = "0"
        '
        'cmdEraseEE
        '
        Me.cmdEraseEE.Location = New System.Drawing.Point(6, 16)
        Me.cmdEraseEE.Name = "cmdEraseEE"
        Me.cmdEraseEE.Size = New System.Drawing.Size(162, 25)
        Me.cmdEraseEE.TabIndex = 127
        Me.cmdEraseEE.Text = "Erase EE"
        '
        'cmdApplyTemp
        '
        Me.cmdApplyTemp.Location = New System.Drawing.Point(150, 243)
        Me.cmdApplyTemp.Name = "cmdApplyTemp"
        Me.cmdApplyTemp.Size = New System.Drawing.Size(109, 48)
        Me.cmdApplyTemp.TabIndex = 126
        Me.cmdApplyTemp.Text = "Read && Apply Temperature"
        Me.cmdApplyTemp.UseVisualStyleBackColor = True
        '
        'txtTempReadout
        '
        Me.txtTempReadout.AcceptsReturn = True
        Me.txtTempReadout.BackColor = System.Drawing.SystemColors.Window
        Me.txtTempReadout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTempReadout.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTempReadout.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTempReadout.Location = New System.Drawing.Point(265, 215)
        Me.txtTempReadout.MaxLength = 0
        Me.txtTempReadout.Name = "txtTempReadout"
        Me.txtTempReadout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempReadout.Size = New System.Drawing.Size(57, 20)
        Me.txtTempReadout.TabIndex = 123
        Me.txtTempReadout.Text = "-"
        Me.txtTempReadout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdTempSensorRead
        '
        Me.cmdTempSensorRead.Location = New System.Drawing.Point(150, 209)
        Me.cmdTempSensorRead.Name = "cmdTempSensorRead"
        Me.cmdTempSensorRead.Size = New System.Drawing.Size(109, 29)
        Me.cmdTempSensorRead.TabIndex = 121
        Me.cmdTempSensorRead.Text = "Read Temp (0x)"
        Me.cmdTempSensorRead.UseVisualStyleBackColor = True
        '
        'txtMeasureEnc
        '
        Me.txtMeasureEnc.AcceptsReturn = True
        Me.txtMeasureEnc.BackColor = System.Drawing.SystemColors.Window
        Me.txtMeasureEnc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMeasureEnc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMeasureEnc.Location = New System.Drawing.Point(216, 172)
        Me.txtMeasureEnc.MaxLength = 0
        Me.txtMeasureEnc.Name = "txtMeasureEnc"
        Me.txtMeasureEnc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMeasureEnc.Size = New System.Drawing.Size(51, 20)
        Me.txtMeasureEnc.TabIndex = 118
        Me.txtMeasureEnc.TabStop = False
        Me.txtMeasureEnc.Text = "500"
        '
        'chkMoveToYPrecise
        '
        Me.chkMoveToYPrecise.Location = New System.Drawing.Point(274, 146)
        Me.chkMoveToYPrecise.Name = "chkMoveToYPrecise"
        Me.chkMoveToYPrecise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMoveToYPrecise.Size = New System.Drawing.Size(165, 17)
        Me.chkMoveToYPrecise.TabIndex = 117
        Me.chkMoveToYPrecise.Text = "Use Encoder to Correct Y Pos"
        Me.chkMoveToYPrecise.UseVisualStyleBackColor = False
        '
        'chkLogForDiag
        '
        Me.chkLogForDiag.Location = New System.Drawing.Point(274, 130)
        Me.chkLogForDiag.Name = "chkLogForDiag"
        Me.chkLogForDiag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLogForDiag.Size = New System.Drawing.Size(173, 17)
        Me.chkLogForDiag.TabIndex = 116
        Me.chkLogForDiag.Text = "Log Y Encoder for Diagnostics"
        Me.chkLogForDiag.UseVisualStyleBackColor = False
        '
        'chkExternalFeedback
        '
        Me.chkExternalFeedback.Location = New System.Drawing.Point(274, 114)
        Me.chkExternalFeedback.Name = "chkExternalFeedback"
        Me.chkExternalFeedback.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExternalFeedback.Size = New System.Drawing.Size(117, 17)
        Me.chkExternalFeedback.TabIndex = 114
        Me.chkExternalFeedback.Text = "External Feedback"
        Me.chkExternalFeedback.UseVisualStyleBackColor = False
        '
        'txtPositioningSteps
        '
        Me.txtPositioningSteps.AcceptsReturn = True
        Me.txtPositioningSteps.BackColor = System.Drawing.SystemColors.Window
        Me.txtPositioningSteps.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPositioningSteps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPositioningSteps.Location = New System.Drawing.Point(216, 118)
        Me.txtPositioningSteps.MaxLength = 0
        Me.txtPositioningSteps.Name = "txtPositioningSteps"
        Me.txtPositioningSteps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPositioningSteps.Size = New System.Drawing.Size(51, 20)
        Me.txtPositioningSteps.TabIndex = 112
        Me.txtPositioningSteps.TabStop = False
        Me.txtPositioningSteps.Text = "1"
        '
        'chkRandomPosition
        '
        Me.chkRandomPosition.Location = New System.Drawing.Point(278, 78)
        Me.chkRandomPosition.Name = "chkRandomPosition"
        Me.chkRandomPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRandomPosition.Size = New System.Drawing.Size(101, 17)
        Me.chkRandomPosition.TabIndex = 111
        Me.chkRandomPosition.Text = "Random Position"
        Me.chkRandomPosition.UseVisualStyleBackColor = False
        '
        'chkResetIO
        '
        Me.chkResetIO.AutoSize = True
        Me.chkResetIO.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResetIO.Location = New System.Drawing.Point(332, 44)
        Me.chkResetIO.Name = "chkResetIO"
        Me.chkResetIO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResetIO.Size = New System.Drawing.Size(68, 17)
        Me.chkResetIO.TabIndex = 97
        Me.chkResetIO.TabStop = False
        Me.chkResetIO.Text = "Reset IO"
        Me.chkResetIO.UseVisualStyleBackColor = False
        '
        'chkReadFromFile
        '
        Me.chkReadFromFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReadFromFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReadFromFile.Location = New System.Drawing.Point(6, 47)
        Me.chkReadFromFile.Name = "chkReadFromFile"
        Me.chkReadFromFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReadFromFile.Size = New System.Drawing.Size(149, 19)
        Me.chkReadFromFile.TabIndex = 96
        Me.chkReadFromFile.Text = "Read EEPROM from File"
        Me.chkReadFromFile.UseVisualStyleBackColor = False
        '
        'cmdBrdInit
        '
        Me.cmdBrdInit.Location = New System.Drawing.Point(6, 63)
        Me.cmdBrdInit.Name = "cmdBrdInit"
        Me.cmdBrdInit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrdInit.Size = New System.Drawing.Size(178, 25)
        Me.cmdBrdInit.TabIndex = 95
        Me.cmdBrdInit.TabStop = False
        Me.cmdBrdInit.Text = "Board Initialize"
        Me.cmdBrdInit.UseVisualStyleBackColor = True
        '
        'cmdDetect
        '
        Me.cmdDetect.Location = New System.Drawing.Point(6, 36)
        Me.cmdDetect.Name = "cmdDetect"
        Me.cmdDetect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDetect.Size = New System.Drawing.Size(104, 21)
        Me.cmdDetect.TabIndex = 94
        Me.cmdDetect.Text = "Detect BoardIDs"
        Me.cmdDetect.UseVisualStyleBackColor = True
        '
        'cmbBoardID
        '
        Me.cmbBoardID.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBoardID.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBoardID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoardID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBoardID.Location = New System.Drawing.Point(115, 36)
        Me.cmbBoardID.Name = "cmbBoardID"
        Me.cmbBoardID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBoardID.Size = New System.Drawing.Size(69, 21)
        Me.cmbBoardID.TabIndex = 93
        '
        'txtStepSize
        '
        Me.txtStepSize.AcceptsReturn = True
        Me.txtStepSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtStepSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStepSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStepSize.Location = New System.Drawing.Point(216, 198)
        Me.txtStepSize.MaxLength = 0
        Me.txtStepSize.Name = "txtStepSize"
        Me.txtStepSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStepSize.Size = New System.Drawing.Size(51, 20)
        Me.txtStepSize.TabIndex = 90
        Me.txtStepSize.TabStop = False
        Me.txtStepSize.Text = "1"
        '
        'txtSerialWrite
        '
        Me.txtSerialWrite.AcceptsReturn = True
        Me.txtSerialWrite.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerialWrite.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSerialWrite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSerialWrite.Location = New System.Drawing.Point(265, 160)
        Me.txtSerialWrite.MaxLength = 0
        Me.txtSerialWrite.Name = "txtSerialWrite"
        Me.txtSerialWrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSerialWrite.Size = New System.Drawing.Size(137, 20)
        Me.txtSerialWrite.TabIndex = 88
        Me.txtSerialWrite.Text = "0"
        '
        'cmdSerialWrite
        '
        Me.cmdSerialWrite.Location = New System.Drawing.Point(150, 160)
        Me.cmdSerialWrite.Name = "cmdSerialWrite"
        Me.cmdSerialWrite.Size = New System.Drawing.Size(109, 29)
        Me.cmdSerialWrite.TabIndex = 87
        Me.cmdSerialWrite.Text = "Serial Write (HEX)"
        Me.cmdSerialWrite.UseVisualStyleBackColor = True
        '
        'cmdCloseLoopbackTest
        '
        Me.cmdCloseLoopbackTest.Location = New System.Drawing.Point(303, 325)
        Me.cmdCloseLoopbackTest.Name = "cmdCloseLoopbackTest"
        Me.cmdCloseLoopbackTest.Size = New System.Drawing.Size(73, 49)
        Me.cmdCloseLoopbackTest.TabIndex = 79
        Me.cmdCloseLoopbackTest.Text = "Close Loopback Test"
        '
        'cmdAltOnesZerosTest
        '
        Me.cmdAltOnesZerosTest.Location = New System.Drawing.Point(176, 325)
        Me.cmdAltOnesZerosTest.Name = "cmdAltOnesZerosTest"
        Me.cmdAltOnesZerosTest.Size = New System.Drawing.Size(121, 49)
        Me.cmdAltOnesZerosTest.TabIndex = 80
        Me.cmdAltOnesZerosTest.Text = "Alternate Ones/Zeros Test"
        '
        'cmdWalkingZerosTest
        '
        Me.cmdWalkingZerosTest.Location = New System.Drawing.Point(89, 325)
        Me.cmdWalkingZerosTest.Name = "cmdWalkingZerosTest"
        Me.cmdWalkingZerosTest.Size = New System.Drawing.Size(81, 49)
        Me.cmdWalkingZerosTest.TabIndex = 81
        Me.cmdWalkingZerosTest.Text = "Walking Zeros Test"
        '
        'cmdConfigureLoopTest
        '
        Me.cmdConfigureLoopTest.Location = New System.Drawing.Point(9, 379)
        Me.cmdConfigureLoopTest.Name = "cmdConfigureLoopTest"
        Me.cmdConfigureLoopTest.Size = New System.Drawing.Size(81, 49)
        Me.cmdConfigureLoopTest.TabIndex = 78
        Me.cmdConfigureLoopTest.Text = "Configure Test"
        Me.cmdConfigureLoopTest.Visible = False
        '
        'cmdStartMotionDistTestPCBA
        '
        Me.cmdStartMotionDistTestPCBA.Location = New System.Drawing.Point(94, 380)
        Me.cmdStartMotionDistTestPCBA.Name = "cmdStartMotionDistTestPCBA"
        Me.cmdStartMotionDistTestPCBA.Size = New System.Drawing.Size(282, 48)
        Me.cmdStartMotionDistTestPCBA.TabIndex = 83
        Me.cmdStartMotionDistTestPCBA.Text = "Start Motion Distribution Valve/Sense Loopback Test"
        '
        'cmdWalkingOnesTest
        '
        Me.cmdWalkingOnesTest.Location = New System.Drawing.Point(9, 325)
        Me.cmdWalkingOnesTest.Name = "cmdWalkingOnesTest"
        Me.cmdWalkingOnesTest.Size = New System.Drawing.Size(81, 49)
        Me.cmdWalkingOnesTest.TabIndex = 82
        Me.cmdWalkingOnesTest.Text = "Walking Ones Test"
        '
        'picTestMotionDistPCBA
        '
        Me.picTestMotionDistPCBA.Location = New System.Drawing.Point(3, 3)
        Me.picTestMotionDistPCBA.Name = "picTestMotionDistPCBA"
        Me.picTestMotionDistPCBA.Size = New System.Drawing.Size(393, 316)
        Me.picTestMotionDistPCBA.TabIndex = 76
        Me.picTestMotionDistPCBA.Visible = False
        '
        'txtBoxConfigureLoopTest
        '
        Me.txtBoxConfigureLoopTest.AcceptsReturn = True
        Me.txtBoxConfigureLoopTest.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoxConfigureLoopTest.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBoxConfigureLoopTest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxConfigureLoopTest.Location = New System.Drawing.Point(6, 6)
        Me.txtBoxConfigureLoopTest.MaxLength = 0
        Me.txtBoxConfigureLoopTest.Multiline = True
        Me.txtBoxConfigureLoopTest.Name = "txtBoxConfigureLoopTest"
        Me.txtBoxConfigureLoopTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBoxConfigureLoopTest.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBoxConfigureLoopTest.Size = New System.Drawing.Size(443, 313)
        Me.txtBoxConfigureLoopTest.TabIndex = 77
        Me.txtBoxConfigureLoopTest.WordWrap = False
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me._Shape16_11)
        Me.Frame2.Controls.Add(Me._Label23_15)
        Me.Frame2.Controls.Add(Me._Shape16_4)
        Me.Frame2.Controls.Add(Me._Label23_14)
        Me.Frame2.Controls.Add(Me._Shape16_0)
        Me.Frame2.Controls.Add(Me._Shape16_14)
        Me.Frame2.Controls.Add(Me._Shape16_15)
        Me.Frame2.Controls.Add(Me._Label23_13)
        Me.Frame2.Controls.Add(Me._Shape16_13)
        Me.Frame2.Controls.Add(Me._Label23_12)
        Me.Frame2.Controls.Add(Me._Shape16_12)
        Me.Frame2.Controls.Add(Me._Label23_0)
        Me.Frame2.Controls.Add(Me._Shape16_10)
        Me.Frame2.Controls.Add(Me._Label23_1)
        Me.Frame2.Controls.Add(Me._Shape16_9)
        Me.Frame2.Controls.Add(Me._Label23_2)
        Me.Frame2.Controls.Add(Me._Shape16_8)
        Me.Frame2.Controls.Add(Me._Label23_3)
        Me.Frame2.Controls.Add(Me._Shape16_7)
        Me.Frame2.Controls.Add(Me._Label23_4)
        Me.Frame2.Controls.Add(Me._Shape16_6)
        Me.Frame2.Controls.Add(Me._Label23_5)
        Me.Frame2.Controls.Add(Me._Shape16_5)
        Me.Frame2.Controls.Add(Me._Label23_6)
        Me.Frame2.Controls.Add(Me._Shape16_3)
        Me.Frame2.Controls.Add(Me._Label23_7)
        Me.Frame2.Controls.Add(Me._Shape16_2)
        Me.Frame2.Controls.Add(Me._Label23_8)
        Me.Frame2.Controls.Add(Me._Shape16_1)
        Me.Frame2.Controls.Add(Me._Label23_9)
        Me.Frame2.Controls.Add(Me._Label23_10)
        Me.Frame2.Controls.Add(Me._Label23_11)
        Me.Frame2.Location = New System.Drawing.Point(8, 231)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(371, 109)
        Me.Frame2.TabIndex = 59
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Sensors Check"
        '
        '_Label23_15
        '
        Me._Label23_15.Location = New System.Drawing.Point(282, 83)
        Me._Label23_15.Name = "_Label23_15"
        Me._Label23_15.Size = New System.Drawing.Size(51, 17)
        Me._Label23_15.TabIndex = 75
        Me._Label23_15.Text = "Sensor F"
        '
        '_Label23_14
        '
        Me._Label23_14.Location = New System.Drawing.Point(282, 63)
        Me._Label23_14.Name = "_Label23_14"
        Me._Label23_14.Size = New System.Drawing.Size(51, 17)
        Me._Label23_14.TabIndex = 74
        Me._Label23_14.Text = "Sensor E"
        '
        '_Label23_13
        '
        Me._Label23_13.Location = New System.Drawing.Point(282, 41)
        Me._Label23_13.Name = "_Label23_13"
        Me._Label23_13.Size = New System.Drawing.Size(51, 17)
        Me._Label23_13.TabIndex = 73
        Me._Label23_13.Text = "Sensor D"
        '
        '_Label23_12
        '
        Me._Label23_12.Location = New System.Drawing.Point(282, 20)
        Me._Label23_12.Name = "_Label23_12"
        Me._Label23_12.Size = New System.Drawing.Size(51, 17)
        Me._Label23_12.TabIndex = 72
        Me._Label23_12.Text = "Sensor C"
        '
        '_Label23_0
        '
        Me._Label23_0.Location = New System.Drawing.Point(3, 21)
        Me._Label23_0.Name = "_Label23_0"
        Me._Label23_0.Size = New System.Drawing.Size(51, 17)
        Me._Label23_0.TabIndex = 71
        Me._Label23_0.Text = "Sensor 0"
        '
        '_Label23_1
        '
        Me._Label23_1.Location = New System.Drawing.Point(3, 41)
        Me._Label23_1.Name = "_Label23_1"
        Me._Label23_1.Size = New System.Drawing.Size(51, 17)
        Me._Label23_1.TabIndex = 70
        Me._Label23_1.Text = "Sensor 1"
        '
        '_Label23_2
        '
        Me._Label23_2.Location = New System.Drawing.Point(3, 63)
        Me._Label23_2.Name = "_Label23_2"
        Me._Label23_2.Size = New System.Drawing.Size(51, 17)
        Me._Label23_2.TabIndex = 69
        Me._Label23_2.Text = "Sensor 2"
        '
        '_Label23_3
        '
        Me._Label23_3.Location = New System.Drawing.Point(3, 84)
        Me._Label23_3.Name = "_Label23_3"
        Me._Label23_3.Size = New System.Drawing.Size(51, 17)
        Me._Label23_3.TabIndex = 68
        Me._Label23_3.Text = "Sensor 3"
        '
        '_Label23_4
        '
        Me._Label23_4.Location = New System.Drawing.Point(98, 21)
        Me._Label23_4.Name = "_Label23_4"
        Me._Label23_4.Size = New System.Drawing.Size(51, 17)
        Me._Label23_4.TabIndex = 67
        Me._Label23_4.Text = "Sensor 4"
        '
        '_Label23_5
        '
        Me._Label23_5.Location = New System.Drawing.Point(98, 41)
        Me._Label23_5.Name = "_Label23_5"
        Me._Label23_5.Size = New System.Drawing.Size(51, 17)
        Me._Label23_5.TabIndex = 66
        Me._Label23_5.Text = "Sensor 5"
        '
        '_Label23_6
        '
        Me._Label23_6.Location = New System.Drawing.Point(98, 62)
        Me._Label23_6.Name = "_Label23_6"
        Me._Label23_6.Size = New System.Drawing.Size(51, 17)
        Me._Label23_6.TabIndex = 65
        Me._Label23_6.Text = "Sensor 6"
        '
        '_Label23_7
        '
        Me._Label23_7.Location = New System.Drawing.Point(98, 83)
        Me._Label23_7.Name = "_Label23_7"
        Me._Label23_7.Size = New System.Drawing.Size(51, 17)
        Me._Label23_7.TabIndex = 64
        Me._Label23_7.Text = "Sensor 7"
        '
        '_Label23_8
        '
        Me._Label23_8.Location = New System.Drawing.Point(195, 21)
        Me._Label23_8.Name = "_Label23_8"
        Me._Label23_8.Size = New System.Drawing.Size(51, 17)
        Me._Label23_8.TabIndex = 63
        Me._Label23_8.Text = "Sensor 8"
        '
        '_Label23_9
        '
        Me._Label23_9.Location = New System.Drawing.Point(192, 41)
        Me._Label23_9.Name = "_Label23_9"
        Me._Label23_9.Size = New System.Drawing.Size(51, 17)
        Me._Label23_9.TabIndex = 62
        Me._Label23_9.Text = "Sensor 9"
        '
        '_Label23_10
        '
        Me._Label23_10.Location = New System.Drawing.Point(192, 63)
        Me._Label23_10.Name = "_Label23_10"
        Me._Label23_10.Size = New System.Drawing.Size(51, 17)
        Me._Label23_10.TabIndex = 61
        Me._Label23_10.Text = "Sensor A"
        '
        '_Label23_11
        '
        Me._Label23_11.Location = New System.Drawing.Point(192, 83)
        Me._Label23_11.Name = "_Label23_11"
        Me._Label23_11.Size = New System.Drawing.Size(51, 17)
        Me._Label23_11.TabIndex = 60
        Me._Label23_11.Text = "Sensor B"
        '
        'Reset_Renamed
        '
        Me.Reset_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.Reset_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.Reset_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Reset_Renamed.Location = New System.Drawing.Point(6, 6)
        Me.Reset_Renamed.Name = "Reset_Renamed"
        Me.Reset_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Reset_Renamed.Size = New System.Drawing.Size(143, 25)
        Me.Reset_Renamed.TabIndex = 58
        Me.Reset_Renamed.Text = "Reset position to zero"
        Me.Reset_Renamed.UseVisualStyleBackColor = True
        '
        'cmdReadSliderCLADC
        '
        Me.cmdReadSliderCLADC.Location = New System.Drawing.Point(150, 98)
        Me.cmdReadSliderCLADC.Name = "cmdReadSliderCLADC"
        Me.cmdReadSliderCLADC.Size = New System.Drawing.Size(109, 25)
        Me.cmdReadSliderCLADC.TabIndex = 51
        Me.cmdReadSliderCLADC.Text = "Read SliderCL ADC"
        Me.cmdReadSliderCLADC.UseVisualStyleBackColor = True
        '
        'cmbSliderCLDAC
        '
        Me.cmbSliderCLDAC.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSliderCLDAC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSliderCLDAC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSliderCLDAC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSliderCLDAC.Items.AddRange(New Object() {"ThLow", "ThHigh"})
        Me.cmbSliderCLDAC.Location = New System.Drawing.Point(265, 101)
        Me.cmbSliderCLDAC.Name = "cmbSliderCLDAC"
        Me.cmbSliderCLDAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSliderCLDAC.Size = New System.Drawing.Size(61, 21)
        Me.cmbSliderCLDAC.TabIndex = 50
        '
        'txtSliderCLDAC
        '
        Me.txtSliderCLDAC.AcceptsReturn = True
        Me.txtSliderCLDAC.BackColor = System.Drawing.SystemColors.Window
        Me.txtSliderCLDAC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSliderCLDAC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSliderCLDAC.Location = New System.Drawing.Point(337, 101)
        Me.txtSliderCLDAC.MaxLength = 0
        Me.txtSliderCLDAC.Name = "txtSliderCLDAC"
        Me.txtSliderCLDAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSliderCLDAC.Size = New System.Drawing.Size(65, 20)
        Me.txtSliderCLDAC.TabIndex = 49
        Me.txtSliderCLDAC.Text = "0"
        '
        'cmdSetSliderDAC
        '
        Me.cmdSetSliderDAC.Location = New System.Drawing.Point(150, 129)
        Me.cmdSetSliderDAC.Name = "cmdSetSliderDAC"
        Me.cmdSetSliderDAC.Size = New System.Drawing.Size(109, 25)
        Me.cmdSetSliderDAC.TabIndex = 48
        Me.cmdSetSliderDAC.Text = "Set SliderCL DAC"
        Me.cmdSetSliderDAC.UseVisualStyleBackColor = True
        '
        'cmdSetIntrCntCurrent
        '
        Me.cmdSetIntrCntCurrent.Location = New System.Drawing.Point(150, 67)
        Me.cmdSetIntrCntCurrent.Name = "cmdSetIntrCntCurrent"
        Me.cmdSetIntrCntCurrent.Size = New System.Drawing.Size(109, 25)
        Me.cmdSetIntrCntCurrent.TabIndex = 47
        Me.cmdSetIntrCntCurrent.Text = "Set IntrCnct Current"
        Me.cmdSetIntrCntCurrent.UseVisualStyleBackColor = True
        '
        'txtSetIntrCnctCurrent
        '
        Me.txtSetIntrCnctCurrent.AcceptsReturn = True
        Me.txtSetIntrCnctCurrent.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetIntrCnctCurrent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSetIntrCnctCurrent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSetIntrCnctCurrent.Location = New System.Drawing.Point(337, 70)
        Me.txtSetIntrCnctCurrent.MaxLength = 0
        Me.txtSetIntrCnctCurrent.Name = "txtSetIntrCnctCurrent"
        Me.txtSetIntrCnctCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSetIntrCnctCurrent.Size = New System.Drawing.Size(65, 20)
        Me.txtSetIntrCnctCurrent.TabIndex = 46
        Me.txtSetIntrCnctCurrent.Text = "0"
        '
        'txtSetIntrcnctDac
        '
        Me.txtSetIntrcnctDac.AcceptsReturn = True
        Me.txtSetIntrcnctDac.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetIntrcnctDac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSetIntrcnctDac.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSetIntrcnctDac.Location = New System.Drawing.Point(337, 40)
        Me.txtSetIntrcnctDac.MaxLength = 0
        Me.txtSetIntrcnctDac.Name = "txtSetIntrcnctDac"
        Me.txtSetIntrcnctDac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSetIntrcnctDac.Size = New System.Drawing.Size(65, 20)
        Me.txtSetIntrcnctDac.TabIndex = 43
        Me.txtSetIntrcnctDac.Text = "0"
        '
        'cmdSetIntrCnCtDAc
        '
        Me.cmdSetIntrCnCtDAc.Location = New System.Drawing.Point(150, 37)
        Me.cmdSetIntrCnCtDAc.Name = "cmdSetIntrCnCtDAc"
        Me.cmdSetIntrCnCtDAc.Size = New System.Drawing.Size(109, 25)
        Me.cmdSetIntrCnCtDAc.TabIndex = 42
        Me.cmdSetIntrCnCtDAc.Text = "Set IntrCnct DAC"
        Me.cmdSetIntrCnCtDAc.UseVisualStyleBackColor = True
        '
        'cmbIntrcnctDACCh
        '
        Me.cmbIntrcnctDACCh.BackColor = System.Drawing.SystemColors.Window
        Me.cmbIntrcnctDACCh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbIntrcnctDACCh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntrcnctDACCh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbIntrcnctDACCh.Items.AddRange(New Object() {"VCLow", "VCHigh", "LED1", "LED2", "LED3", "LED4", "LED5", "LED6", "LED7", "LED8", "LED9", "LED10", "TP12", "TP13", "TP14", "TP15"})
        Me.cmbIntrcnctDACCh.Location = New System.Drawing.Point(265, 40)
        Me.cmbIntrcnctDACCh.Name = "cmbIntrcnctDACCh"
        Me.cmbIntrcnctDACCh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbIntrcnctDACCh.Size = New System.Drawing.Size(61, 21)
        Me.cmbIntrcnctDACCh.TabIndex = 41
        '
        'cmdReRead
        '
        Me.cmdReRead.Location = New System.Drawing.Point(6, 422)
        Me.cmdReRead.Name = "cmdReRead"
        Me.cmdReRead.Size = New System.Drawing.Size(135, 27)
        Me.cmdReRead.TabIndex = 40
        Me.cmdReRead.Text = "Read"
        '
        'cmbChipAddr
        '
        Me.cmbChipAddr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChipAddr.Location = New System.Drawing.Point(6, 6)
        Me.cmbChipAddr.Name = "cmbChipAddr"
        Me.cmbChipAddr.Size = New System.Drawing.Size(137, 21)
        Me.cmbChipAddr.TabIndex = 39
        '
        'cmdSetCurrent
        '
        Me.cmdSetCurrent.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetCurrent.Location = New System.Drawing.Point(31, 19)
        Me.cmdSetCurrent.Name = "cmdSetCurrent"
        Me.cmdSetCurrent.Size = New System.Drawing.Size(127, 25)
        Me.cmdSetCurrent.TabIndex = 31
        Me.cmdSetCurrent.Text = "Set Driver Current (Hex)"
        Me.cmdSetCurrent.UseVisualStyleBackColor = True
        '
        'txtDriverCurrent
        '
        Me.txtDriverCurrent.AcceptsReturn = True
        Me.txtDriverCurrent.BackColor = System.Drawing.SystemColors.Window
        Me.txtDriverCurrent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDriverCurrent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDriverCurrent.Location = New System.Drawing.Point(241, 22)
        Me.txtDriverCurrent.MaxLength = 0
        Me.txtDriverCurrent.Name = "txtDriverCurrent"
        Me.txtDriverCurrent.Size = New System.Drawing.Size(61, 20)
        Me.txtDriverCurrent.TabIndex = 30
        Me.txtDriverCurrent.Text = "0"
        '
        'lstHistory
        '
        Me.lstHistory.BackColor = System.Drawing.SystemColors.Window
        Me.lstHistory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstHistory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstHistory.Location = New System.Drawing.Point(6, 19)
        Me.lstHistory.Name = "lstHistory"
        Me.lstHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstHistory.Size = New System.Drawing.Size(271, 108)
        Me.lstHistory.TabIndex = 25
        '
        'cmdListClear
        '
        Me.cmdListClear.Location = New System.Drawing.Point(283, 100)
        Me.cmdListClear.Name = "cmdListClear"
        Me.cmdListClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListClear.Size = New System.Drawing.Size(117, 27)
        Me.cmdListClear.TabIndex = 24
        Me.cmdListClear.Text = "Clear List"
        Me.cmdListClear.UseVisualStyleBackColor = True
        '
        'chkInhibits
        '
        Me.chkInhibits.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInhibits.Location = New System.Drawing.Point(341, 19)
        Me.chkInhibits.Name = "chkInhibits"
        Me.chkInhibits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInhibits.Size = New System.Drawing.Size(59, 19)
        Me.chkInhibits.TabIndex = 21
        Me.chkInhibits.Text = "Inhibits"
        Me.chkInhibits.UseVisualStyleBackColor = False
        '
        'cmdSetSerRegister
        '
        Me.cmdSetSerRegister.Location = New System.Drawing.Point(166, 93)
        Me.cmdSetSerRegister.Name = "cmdSetSerRegister"
        Me.cmdSetSerRegister.Size = New System.Drawing.Size(61, 23)
        Me.cmdSetSerRegister.TabIndex = 20
        Me.cmdSetSerRegister.Text = "Set (0x)"
        '
        'cmdGetSerRegister
        '
        Me.cmdGetSerRegister.Location = New System.Drawing.Point(241, 93)
        Me.cmdGetSerRegister.Name = "cmdGetSerRegister"
        Me.cmdGetSerRegister.Size = New System.Drawing.Size(61, 23)
        Me.cmdGetSerRegister.TabIndex = 19
        Me.cmdGetSerRegister.Text = "Get (0x)"
        '
        'txtSetReg
        '
        Me.txtSetReg.AcceptsReturn = True
        Me.txtSetReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSetReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSetReg.Location = New System.Drawing.Point(166, 67)
        Me.txtSetReg.MaxLength = 0
        Me.txtSetReg.Name = "txtSetReg"
        Me.txtSetReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSetReg.Size = New System.Drawing.Size(61, 20)
        Me.txtSetReg.TabIndex = 18
        Me.txtSetReg.Text = "0"
        Me.txtSetReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGetReg
        '
        Me.txtGetReg.AcceptsReturn = True
        Me.txtGetReg.BackColor = System.Drawing.SystemColors.Menu
        Me.txtGetReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGetReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGetReg.Location = New System.Drawing.Point(241, 67)
        Me.txtGetReg.MaxLength = 0
        Me.txtGetReg.Name = "txtGetReg"
        Me.txtGetReg.ReadOnly = True
        Me.txtGetReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGetReg.Size = New System.Drawing.Size(61, 20)
        Me.txtGetReg.TabIndex = 17
        Me.txtGetReg.Text = "0"
        Me.txtGetReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRegAddr
        '
        Me.txtRegAddr.AcceptsReturn = True
        Me.txtRegAddr.BackColor = System.Drawing.SystemColors.Window
        Me.txtRegAddr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegAddr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRegAddr.Location = New System.Drawing.Point(99, 67)
        Me.txtRegAddr.MaxLength = 0
        Me.txtRegAddr.Name = "txtRegAddr"
        Me.txtRegAddr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRegAddr.Size = New System.Drawing.Size(61, 20)
        Me.txtRegAddr.TabIndex = 16
        Me.txtRegAddr.Text = "0"
        Me.txtRegAddr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkResetPos
        '
        Me.chkResetPos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResetPos.Checked = True
        Me.chkResetPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResetPos.Location = New System.Drawing.Point(158, 251)
        Me.chkResetPos.Name = "chkResetPos"
        Me.chkResetPos.Size = New System.Drawing.Size(71, 47)
        Me.chkResetPos.TabIndex = 14
        Me.chkResetPos.Text = "Reset Position"
        Me.chkResetPos.UseVisualStyleBackColor = False
        '
        'cmdFindHome
        '
        Me.cmdFindHome.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindHome.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFindHome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFindHome.Location = New System.Drawing.Point(26, 262)
        Me.cmdFindHome.Name = "cmdFindHome"
        Me.cmdFindHome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFindHome.Size = New System.Drawing.Size(111, 23)
        Me.cmdFindHome.TabIndex = 13
        Me.cmdFindHome.Text = "Find Home"
        Me.cmdFindHome.UseVisualStyleBackColor = True
        '
        'txtLoop
        '
        Me.txtLoop.AcceptsReturn = True
        Me.txtLoop.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLoop.Location = New System.Drawing.Point(216, 76)
        Me.txtLoop.MaxLength = 0
        Me.txtLoop.Name = "txtLoop"
        Me.txtLoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoop.Size = New System.Drawing.Size(51, 20)
        Me.txtLoop.TabIndex = 12
        Me.txtLoop.TabStop = False
        Me.txtLoop.Text = "1"
        '
        'frmPos
        '
        Me.frmPos.Controls.Add(Me._optPosW)
        Me.frmPos.Controls.Add(Me._optPosZ)
        Me.frmPos.Controls.Add(Me._optPosY)
        Me.frmPos.Controls.Add(Me._optPosX)
        Me.frmPos.Location = New System.Drawing.Point(162, 4)
        Me.frmPos.Name = "frmPos"
        Me.frmPos.Padding = New System.Windows.Forms.Padding(0)
        Me.frmPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmPos.Size = New System.Drawing.Size(153, 35)
        Me.frmPos.TabIndex = 7
        Me.frmPos.TabStop = False
        Me.frmPos.Text = "Axis Selection"
        '
        '_optPosW
        '
        Me._optPosW.Location = New System.Drawing.Point(107, 14)
        Me._optPosW.Name = "_optPosW"
        Me._optPosW.Size = New System.Drawing.Size(33, 17)
        Me._optPosW.TabIndex = 11
        Me._optPosW.TabStop = True
        Me._optPosW.Text = "W"
        Me._optPosW.UseVisualStyleBackColor = True
        '
        '_optPosZ
        '
        Me._optPosZ.Location = New System.Drawing.Point(74, 14)
        Me._optPosZ.Name = "_optPosZ"
        Me._optPosZ.Size = New System.Drawing.Size(33, 17)
        Me._optPosZ.TabIndex = 10
        Me._optPosZ.Text = "Z"
        Me._optPosZ.UseVisualStyleBackColor = True
        '
        '_optPosY
        '
        Me._optPosY.Location = New System.Drawing.Point(41, 14)
        Me._optPosY.Name = "_optPosY"
        Me._optPosY.Size = New System.Drawing.Size(33, 17)
        Me._optPosY.TabIndex = 9
        Me._optPosY.Text = "Y"
        Me._optPosY.UseVisualStyleBackColor = True
        '
        '_optPosX
        '
        Me._optPosX.Location = New System.Drawing.Point(8, 14)
        Me._optPosX.Name = "_optPosX"
        Me._optPosX.Size = New System.Drawing.Size(33, 17)
        Me._optPosX.TabIndex = 8
        Me._optPosX.Text = "X"
        Me._optPosX.UseVisualStyleBackColor = True
        '
        'grdUSBIO
        '
        Me.grdUSBIO.AllowUserToAddRows = False
        Me.grdUSBIO.AllowUserToDeleteRows = False
        Me.grdUSBIO.AllowUserToResizeRows = False
        DataGridViewCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdUSBIO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle
        Me.grdUSBIO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column5})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUSBIO.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdUSBIO.Location = New System.Drawing.Point(6, 33)
        Me.grdUSBIO.Name = "grdUSBIO"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdUSBIO.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdUSBIO.RowHeadersVisible = False
        Me.grdUSBIO.RowTemplate.Height = 18
        Me.grdUSBIO.Size = New System.Drawing.Size(135, 383)
        Me.grdUSBIO.TabIndex = 38
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column4.DataPropertyName = "Bit"
        Me.Column4.HeaderText = "Bit"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column5.DataPropertyName = "ON"
        Me.Column5.HeaderText = "ON"
        Me.Column5.Name = "Column5"
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 172
        Me.Label6.Text = "test time (s)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(166, 372)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 163
        Me.Label5.Text = "Repeats"
        '
        'cmdTestPosExtEnc
        '
        Me.cmdTestPosExtEnc.Location = New System.Drawing.Point(26, 366)
        Me.cmdTestPosExtEnc.Name = "cmdTestPosExtEnc"
        Me.cmdTestPosExtEnc.Size = New System.Drawing.Size(123, 25)
        Me.cmdTestPosExtEnc.TabIndex = 161
        Me.cmdTestPosExtEnc.Text = "Test Position ExtEnc"
        '
        'lblAbsPosRange
        '
        Me.lblAbsPosRange.AutoSize = True
        Me.lblAbsPosRange.Location = New System.Drawing.Point(240, 52)
        Me.lblAbsPosRange.Name = "lblAbsPosRange"
        Me.lblAbsPosRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAbsPosRange.Size = New System.Drawing.Size(106, 13)
        Me.lblAbsPosRange.TabIndex = 138
        Me.lblAbsPosRange.Text = "< Absolute Position <"
        '
        'lblDelayms
        '
        Me.lblDelayms.AutoSize = True
        Me.lblDelayms.Location = New System.Drawing.Point(160, 98)
        Me.lblDelayms.Name = "lblDelayms"
        Me.lblDelayms.Size = New System.Drawing.Size(56, 13)
        Me.lblDelayms.TabIndex = 137
        Me.lblDelayms.Text = "Delay (ms)"
        '
        'cmdTestPositioning
        '
        Me.cmdTestPositioning.Location = New System.Drawing.Point(26, 48)
        Me.cmdTestPositioning.Name = "cmdTestPositioning"
        Me.cmdTestPositioning.Size = New System.Drawing.Size(111, 25)
        Me.cmdTestPositioning.TabIndex = 133
        Me.cmdTestPositioning.Text = "Test Positioning"
        '
        'lblMoveSettleDelay
        '
        Me.lblMoveSettleDelay.AutoSize = True
        Me.lblMoveSettleDelay.Location = New System.Drawing.Point(142, 144)
        Me.lblMoveSettleDelay.Name = "lblMoveSettleDelay"
        Me.lblMoveSettleDelay.Size = New System.Drawing.Size(72, 13)
        Me.lblMoveSettleDelay.TabIndex = 129
        Me.lblMoveSettleDelay.Text = "Delay #2 (ms)"
        '
        'cmdCheckEncoder
        '
        Me.cmdCheckEncoder.Location = New System.Drawing.Point(26, 168)
        Me.cmdCheckEncoder.Name = "cmdCheckEncoder"
        Me.cmdCheckEncoder.Size = New System.Drawing.Size(111, 25)
        Me.cmdCheckEncoder.TabIndex = 120
        Me.cmdCheckEncoder.Text = "Sample Encoder"
        '
        'lblTimeMs
        '
        Me.lblTimeMs.AutoSize = True
        Me.lblTimeMs.Location = New System.Drawing.Point(162, 178)
        Me.lblTimeMs.Name = "lblTimeMs"
        Me.lblTimeMs.Size = New System.Drawing.Size(52, 13)
        Me.lblTimeMs.TabIndex = 119
        Me.lblTimeMs.Text = "Time (ms)"
        '
        'cmdTestFinePos
        '
        Me.cmdTestFinePos.Location = New System.Drawing.Point(26, 114)
        Me.cmdTestFinePos.Name = "cmdTestFinePos"
        Me.cmdTestFinePos.Size = New System.Drawing.Size(111, 25)
        Me.cmdTestFinePos.TabIndex = 115
        Me.cmdTestFinePos.Text = "Test Fine Pos"
        '
        'lblSteps
        '
        Me.lblSteps.AutoSize = True
        Me.lblSteps.Location = New System.Drawing.Point(182, 122)
        Me.lblSteps.Name = "lblSteps"
        Me.lblSteps.Size = New System.Drawing.Size(34, 13)
        Me.lblSteps.TabIndex = 113
        Me.lblSteps.Text = "Steps"
        '
        'lblStepSize
        '
        Me.lblStepSize.AutoSize = True
        Me.lblStepSize.Location = New System.Drawing.Point(141, 200)
        Me.lblStepSize.Name = "lblStepSize"
        Me.lblStepSize.Size = New System.Drawing.Size(75, 13)
        Me.lblStepSize.TabIndex = 91
        Me.lblStepSize.Text = "Step Size (um)"
        '
        'cmdOneRevTest
        '
        Me.cmdOneRevTest.Location = New System.Drawing.Point(26, 194)
        Me.cmdOneRevTest.Name = "cmdOneRevTest"
        Me.cmdOneRevTest.Size = New System.Drawing.Size(111, 25)
        Me.cmdOneRevTest.TabIndex = 89
        Me.cmdOneRevTest.Text = "1 Revolution Test"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(62, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 86
        Me.Label3.Text = "Reverse Limit"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(62, 171)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "Home"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(62, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 84
        Me.Label2.Text = "Forward Limit"
        '
        'lblReadSliderCLADC
        '
        Me.lblReadSliderCLADC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReadSliderCLADC.Location = New System.Drawing.Point(265, 129)
        Me.lblReadSliderCLADC.Name = "lblReadSliderCLADC"
        Me.lblReadSliderCLADC.Size = New System.Drawing.Size(137, 23)
        Me.lblReadSliderCLADC.TabIndex = 52
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(271, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(55, 17)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Channel"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(343, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "(V) | (mA)"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.Location = New System.Drawing.Point(27, 68)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(66, 13)
        Me._Label1_1.TabIndex = 32
        Me._Label1_1.Text = "Register (0x)"
        '
        'lblCycles
        '
        Me.lblCycles.AutoSize = True
        Me.lblCycles.Location = New System.Drawing.Point(178, 80)
        Me.lblCycles.Name = "lblCycles"
        Me.lblCycles.Size = New System.Drawing.Size(38, 13)
        Me.lblCycles.TabIndex = 15
        Me.lblCycles.Text = "Cycles"
        '
        'tmrLogTemperature
        '
        Me.tmrLogTemperature.Interval = 1
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'btnEEWrite
        '
        Me.btnEEWrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEEWrite.Location = New System.Drawing.Point(12, 501)
        Me.btnEEWrite.Name = "btnEEWrite"
        Me.btnEEWrite.Size = New System.Drawing.Size(78, 31)
        Me.btnEEWrite.TabIndex = 3
        Me.btnEEWrite.Text = "WRITE"
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.Location = New System.Drawing.Point(12, 474)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(289, 27)
        Me.btnCopy.TabIndex = 2
        Me.btnCopy.TabStop = False
        Me.btnCopy.Text = "Copy Read to Write"
        '
        'grdEEProm
        '
        Me.grdEEProm.AllowUserToAddRows = False
        Me.grdEEProm.AllowUserToDeleteRows = False
        Me.grdEEProm.AllowUserToResizeRows = False
        Me.grdEEProm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEEProm.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdEEProm.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdEEProm.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdEEProm.Location = New System.Drawing.Point(12, 51)
        Me.grdEEProm.Name = "grdEEProm"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEEProm.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdEEProm.RowHeadersVisible = False
        Me.grdEEProm.RowTemplate.Height = 18
        Me.grdEEProm.Size = New System.Drawing.Size(289, 417)
        Me.grdEEProm.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "Field"
        Me.Column1.HeaderText = "Field"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 140
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "Write"
        Me.Column2.HeaderText = "Write"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 70
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "Read"
        Me.Column3.HeaderText = "Read"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 70
        '
        'cmbEEPROM
        '
        Me.cmbEEPROM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEEPROM.Location = New System.Drawing.Point(12, 27)
        Me.cmbEEPROM.Name = "cmbEEPROM"
        Me.cmbEEPROM.Size = New System.Drawing.Size(289, 21)
        Me.cmbEEPROM.TabIndex = 4
        '
        'vaTabPro1
        '
        Me.vaTabPro1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vaTabPro1.Controls.Add(Me.tbGeneral)
        Me.vaTabPro1.Controls.Add(Me.tbMotiontests)
        Me.vaTabPro1.Controls.Add(Me.tbDigitalIO)
        Me.vaTabPro1.Controls.Add(Me.tbBlazerControls)
        Me.vaTabPro1.Controls.Add(Me.tbDigitalIOTests)
        Me.vaTabPro1.Location = New System.Drawing.Point(307, 24)
        Me.vaTabPro1.Name = "vaTabPro1"
        Me.vaTabPro1.SelectedIndex = 0
        Me.vaTabPro1.Size = New System.Drawing.Size(488, 514)
        Me.vaTabPro1.TabIndex = 175
        '
        'tbGeneral
        '
        Me.tbGeneral.Controls.Add(Me.lblBlazerVer)
        Me.tbGeneral.Controls.Add(Me.ShapeContainer1)
        Me.tbGeneral.Controls.Add(Me.Frame2)
        Me.tbGeneral.Controls.Add(Me.cmbBoardID)
        Me.tbGeneral.Controls.Add(Me.cmdBrdInit)
        Me.tbGeneral.Controls.Add(Me.Label3)
        Me.tbGeneral.Controls.Add(Me.cmdDetect)
        Me.tbGeneral.Controls.Add(Me.Axis4)
        Me.tbGeneral.Controls.Add(Me.Label4)
        Me.tbGeneral.Controls.Add(Me.Axis3)
        Me.tbGeneral.Controls.Add(Me.Label2)
        Me.tbGeneral.Controls.Add(Me.Axis1)
        Me.tbGeneral.Controls.Add(Me._Axis2_1)
        Me.tbGeneral.Controls.Add(Me._cmdStopAnyMotion_1)
        Me.tbGeneral.Controls.Add(Me._cmdStopAnyMotion_3)
        Me.tbGeneral.Controls.Add(Me._cmdStopAnyMotion_4)
        Me.tbGeneral.Controls.Add(Me._cmdStopAnyMotion_2)
        Me.tbGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tbGeneral.Name = "tbGeneral"
        Me.tbGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tbGeneral.Size = New System.Drawing.Size(480, 488)
        Me.tbGeneral.TabIndex = 1
        Me.tbGeneral.Text = "General"
        Me.tbGeneral.UseVisualStyleBackColor = True
        '
        'lblBlazerVer
        '
        Me.lblBlazerVer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlazerVer.Location = New System.Drawing.Point(6, 13)
        Me.lblBlazerVer.Name = "lblBlazerVer"
        Me.lblBlazerVer.Size = New System.Drawing.Size(178, 20)
        Me.lblBlazerVer.TabIndex = 175
        Me.lblBlazerVer.Text = "-"
        '
        'tbMotiontests
        '
        Me.tbMotiontests.Controls.Add(Me.Button1)
        Me.tbMotiontests.Controls.Add(Me.cmdGetFit)
        Me.tbMotiontests.Controls.Add(Me.Reset_Renamed)
        Me.tbMotiontests.Controls.Add(Me.txtTestDuration)
        Me.tbMotiontests.Controls.Add(Me.lblCycles)
        Me.tbMotiontests.Controls.Add(Me.cmdOneRevTest)
        Me.tbMotiontests.Controls.Add(Me.lblStepSize)
        Me.tbMotiontests.Controls.Add(Me.cmdRereadEncCal)
        Me.tbMotiontests.Controls.Add(Me.lblSteps)
        Me.tbMotiontests.Controls.Add(Me.cmbCorrectionType)
        Me.tbMotiontests.Controls.Add(Me.cmdTestFinePos)
        Me.tbMotiontests.Controls.Add(Me.txtRepeats)
        Me.tbMotiontests.Controls.Add(Me.lblTimeMs)
        Me.tbMotiontests.Controls.Add(Me._optTestposExtEnc)
        Me.tbMotiontests.Controls.Add(Me.cmdCheckEncoder)
        Me.tbMotiontests.Controls.Add(Me.cmdInterferometerCal)
        Me.tbMotiontests.Controls.Add(Me.lblMoveSettleDelay)
        Me.tbMotiontests.Controls.Add(Me._optFindSoftLim)
        Me.tbMotiontests.Controls.Add(Me.cmdTestPositioning)
        Me.tbMotiontests.Controls.Add(Me._optFindIndexOffs)
        Me.tbMotiontests.Controls.Add(Me.lblDelayms)
        Me.tbMotiontests.Controls.Add(Me._optFindIndex)
        Me.tbMotiontests.Controls.Add(Me.lblAbsPosRange)
        Me.tbMotiontests.Controls.Add(Me._optFindHome)
        Me.tbMotiontests.Controls.Add(Me.cmdTestPosExtEnc)
        Me.tbMotiontests.Controls.Add(Me._optInterfCal)
        Me.tbMotiontests.Controls.Add(Me.Label5)
        Me.tbMotiontests.Controls.Add(Me._optOneRevTest)
        Me.tbMotiontests.Controls.Add(Me.Label6)
        Me.tbMotiontests.Controls.Add(Me._optSampleEnc)
        Me.tbMotiontests.Controls.Add(Me.frmPos)
        Me.tbMotiontests.Controls.Add(Me._optTestFinePos)
        Me.tbMotiontests.Controls.Add(Me.txtLoop)
        Me.tbMotiontests.Controls.Add(Me._optTestPos)
        Me.tbMotiontests.Controls.Add(Me.cmdFindHome)
        Me.tbMotiontests.Controls.Add(Me.cmdTimerONOFF)
        Me.tbMotiontests.Controls.Add(Me.chkResetPos)
        Me.tbMotiontests.Controls.Add(Me.chkIgnoreHDWNotPresent)
        Me.tbMotiontests.Controls.Add(Me.txtStepSize)
        Me.tbMotiontests.Controls.Add(Me.cmdCancelAbort)
        Me.tbMotiontests.Controls.Add(Me.chkRandomPosition)
        Me.tbMotiontests.Controls.Add(Me.txtPositioningSteps)
        Me.tbMotiontests.Controls.Add(Me.chkExternalFeedback)
        Me.tbMotiontests.Controls.Add(Me.chkLogForDiag)
        Me.tbMotiontests.Controls.Add(Me.chkMoveToYPrecise)
        Me.tbMotiontests.Controls.Add(Me.txtMeasureEnc)
        Me.tbMotiontests.Controls.Add(Me.cmdFindIndex)
        Me.tbMotiontests.Controls.Add(Me.txtMoveSettleDelay)
        Me.tbMotiontests.Controls.Add(Me.FindSoftLimit)
        Me.tbMotiontests.Controls.Add(Me.cmdAbort)
        Me.tbMotiontests.Controls.Add(Me.txtIndexOffset)
        Me.tbMotiontests.Controls.Add(Me.chkVerifyRun)
        Me.tbMotiontests.Controls.Add(Me.cmdFindIndexOffset)
        Me.tbMotiontests.Controls.Add(Me.txtPositionTestDelayMS)
        Me.tbMotiontests.Controls.Add(Me.txtRange2)
        Me.tbMotiontests.Controls.Add(Me.txtRange1)
        Me.tbMotiontests.Location = New System.Drawing.Point(4, 22)
        Me.tbMotiontests.Name = "tbMotiontests"
        Me.tbMotiontests.Padding = New System.Windows.Forms.Padding(3)
        Me.tbMotiontests.Size = New System.Drawing.Size(480, 488)
        Me.tbMotiontests.TabIndex = 0
        Me.tbMotiontests.Text = "Motion Tests"
        Me.tbMotiontests.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(330, 325)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(105, 38)
        Me.Button1.TabIndex = 176
        Me.Button1.TabStop = False
        Me.Button1.Text = "Open Doc Path"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'tbDigitalIO
        '
        Me.tbDigitalIO.Controls.Add(Me.GroupBox4)
        Me.tbDigitalIO.Controls.Add(Me.GroupBox3)
        Me.tbDigitalIO.Controls.Add(Me.GroupBox2)
        Me.tbDigitalIO.Controls.Add(Me.GroupBox1)
        Me.tbDigitalIO.Location = New System.Drawing.Point(4, 22)
        Me.tbDigitalIO.Name = "tbDigitalIO"
        Me.tbDigitalIO.Padding = New System.Windows.Forms.Padding(3)
        Me.tbDigitalIO.Size = New System.Drawing.Size(480, 488)
        Me.tbDigitalIO.TabIndex = 2
        Me.tbDigitalIO.Text = "Digital IO"
        Me.tbDigitalIO.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdEraseEE)
        Me.GroupBox4.Controls.Add(Me.chkReadFromFile)
        Me.GroupBox4.Controls.Add(Me.chkBigEEPROM)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 283)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(186, 97)
        Me.GroupBox4.TabIndex = 128
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "EEPROM"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdSetCurrent)
        Me.GroupBox3.Controls.Add(Me.txtDriverCurrent)
        Me.GroupBox3.Controls.Add(Me.cmbAxis)
        Me.GroupBox3.Controls.Add(Me.chkResetIO)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.chkInhibits)
        Me.GroupBox3.Controls.Add(Me.txtRegAddr)
        Me.GroupBox3.Controls.Add(Me._Label1_1)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtSetReg)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtGetReg)
        Me.GroupBox3.Controls.Add(Me.cmdGetSerRegister)
        Me.GroupBox3.Controls.Add(Me.cmdSetSerRegister)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 11)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(410, 124)
        Me.GroupBox3.TabIndex = 174
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "4xDriver IO"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(248, 51)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 171
        Me.Label13.Text = "Get (0x)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(171, 51)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 171
        Me.Label12.Text = "Set (0x)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(109, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 171
        Me.Label11.Text = "Addr (0x)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstHistory)
        Me.GroupBox2.Controls.Add(Me.cmdTestGNDSplitter)
        Me.GroupBox2.Controls.Add(Me.cmbGNDSplitTest)
        Me.GroupBox2.Controls.Add(Me.cmdListClear)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 141)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(410, 136)
        Me.GroupBox2.TabIndex = 173
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ground Splitter Test"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtVel)
        Me.GroupBox1.Controls.Add(Me.cmdSetVC)
        Me.GroupBox1.Controls.Add(Me.cmbSetVC)
        Me.GroupBox1.Controls.Add(Me.txtAccel)
        Me.GroupBox1.Controls.Add(Me.txtSCurve)
        Me.GroupBox1.Location = New System.Drawing.Point(205, 283)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(218, 97)
        Me.GroupBox1.TabIndex = 172
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vector Space"
        '
        'tbBlazerControls
        '
        Me.tbBlazerControls.Controls.Add(Me.grdUSBIO)
        Me.tbBlazerControls.Controls.Add(Me.cmdApplyTemp)
        Me.tbBlazerControls.Controls.Add(Me.txtSerialWrite)
        Me.tbBlazerControls.Controls.Add(Me.cmdSerialWrite)
        Me.tbBlazerControls.Controls.Add(Me.cmdTempSensorRead)
        Me.tbBlazerControls.Controls.Add(Me.cmdReadSliderCLADC)
        Me.tbBlazerControls.Controls.Add(Me.cmbSliderCLDAC)
        Me.tbBlazerControls.Controls.Add(Me.txtTempReadout)
        Me.tbBlazerControls.Controls.Add(Me.txtSliderCLDAC)
        Me.tbBlazerControls.Controls.Add(Me.txtLogTemperature)
        Me.tbBlazerControls.Controls.Add(Me.cmdSetSliderDAC)
        Me.tbBlazerControls.Controls.Add(Me.Label10)
        Me.tbBlazerControls.Controls.Add(Me.cmdSetIntrCntCurrent)
        Me.tbBlazerControls.Controls.Add(Me.cmdReRead)
        Me.tbBlazerControls.Controls.Add(Me.txtSetIntrCnctCurrent)
        Me.tbBlazerControls.Controls.Add(Me.cmbChipAddr)
        Me.tbBlazerControls.Controls.Add(Me.txtSetIntrcnctDac)
        Me.tbBlazerControls.Controls.Add(Me.Label9)
        Me.tbBlazerControls.Controls.Add(Me.cmdSetIntrCnCtDAc)
        Me.tbBlazerControls.Controls.Add(Me.Label7)
        Me.tbBlazerControls.Controls.Add(Me.cmbIntrcnctDACCh)
        Me.tbBlazerControls.Controls.Add(Me.lblReadSliderCLADC)
        Me.tbBlazerControls.Location = New System.Drawing.Point(4, 22)
        Me.tbBlazerControls.Name = "tbBlazerControls"
        Me.tbBlazerControls.Padding = New System.Windows.Forms.Padding(3)
        Me.tbBlazerControls.Size = New System.Drawing.Size(480, 488)
        Me.tbBlazerControls.TabIndex = 3
        Me.tbBlazerControls.Text = "Blazer Controls"
        Me.tbBlazerControls.UseVisualStyleBackColor = True
        '
        'tbDigitalIOTests
        '
        Me.tbDigitalIOTests.Controls.Add(Me.txtBoxConfigureLoopTest)
        Me.tbDigitalIOTests.Controls.Add(Me.picTestMotionDistPCBA)
        Me.tbDigitalIOTests.Controls.Add(Me.cmdConfigureLoopTest)
        Me.tbDigitalIOTests.Controls.Add(Me.cmdStartMotionDistTestPCBA)
        Me.tbDigitalIOTests.Controls.Add(Me.cmdWalkingZerosTest)
        Me.tbDigitalIOTests.Controls.Add(Me.cmdWalkingOnesTest)
        Me.tbDigitalIOTests.Controls.Add(Me.cmdCloseLoopbackTest)
        Me.tbDigitalIOTests.Controls.Add(Me.cmdAltOnesZerosTest)
        Me.tbDigitalIOTests.Location = New System.Drawing.Point(4, 22)
        Me.tbDigitalIOTests.Name = "tbDigitalIOTests"
        Me.tbDigitalIOTests.Padding = New System.Windows.Forms.Padding(3)
        Me.tbDigitalIOTests.Size = New System.Drawing.Size(480, 488)
        Me.tbDigitalIOTests.TabIndex = 4
        Me.tbDigitalIOTests.Text = "Digital IO Tests"
        Me.tbDigitalIOTests.UseVisualStyleBackColor = True
        '
        '_shpSoftLim_0
        '
        Me._shpSoftLim_0.Checked = True
        Me._shpSoftLim_0.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._shpSoftLim_0.ForeColor = System.Drawing.Color.Blue
        Me._shpSoftLim_0.Location = New System.Drawing.Point(31, 6)
        Me._shpSoftLim_0.Margin = New System.Windows.Forms.Padding(0)
        Me._shpSoftLim_0.Name = "_shpSoftLim_0"
        Me._shpSoftLim_0.Size = New System.Drawing.Size(20, 20)
        Me._shpSoftLim_0.TabIndex = 0
        Me._shpSoftLim_0.Text = "g"
        Me._shpSoftLim_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_shpSoftLim_1
        '
        Me._shpSoftLim_1.Checked = True
        Me._shpSoftLim_1.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._shpSoftLim_1.ForeColor = System.Drawing.Color.Blue
        Me._shpSoftLim_1.Location = New System.Drawing.Point(31, 26)
        Me._shpSoftLim_1.Margin = New System.Windows.Forms.Padding(0)
        Me._shpSoftLim_1.Name = "_shpSoftLim_1"
        Me._shpSoftLim_1.Size = New System.Drawing.Size(20, 20)
        Me._shpSoftLim_1.TabIndex = 1
        Me._shpSoftLim_1.Text = "g"
        Me._shpSoftLim_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_shpSoftLim_3
        '
        Me._shpSoftLim_3.Checked = True
        Me._shpSoftLim_3.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._shpSoftLim_3.ForeColor = System.Drawing.Color.Blue
        Me._shpSoftLim_3.Location = New System.Drawing.Point(96, 6)
        Me._shpSoftLim_3.Margin = New System.Windows.Forms.Padding(0)
        Me._shpSoftLim_3.Name = "_shpSoftLim_3"
        Me._shpSoftLim_3.Size = New System.Drawing.Size(20, 20)
        Me._shpSoftLim_3.TabIndex = 2
        Me._shpSoftLim_3.Text = "g"
        Me._shpSoftLim_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_shpSoftLim_4
        '
        Me._shpSoftLim_4.Checked = True
        Me._shpSoftLim_4.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._shpSoftLim_4.ForeColor = System.Drawing.Color.Blue
        Me._shpSoftLim_4.Location = New System.Drawing.Point(96, 26)
        Me._shpSoftLim_4.Margin = New System.Windows.Forms.Padding(0)
        Me._shpSoftLim_4.Name = "_shpSoftLim_4"
        Me._shpSoftLim_4.Size = New System.Drawing.Size(20, 20)
        Me._shpSoftLim_4.TabIndex = 3
        Me._shpSoftLim_4.Text = "g"
        Me._shpSoftLim_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_shpSoftLim_6
        '
        Me._shpSoftLim_6.Checked = True
        Me._shpSoftLim_6.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._shpSoftLim_6.ForeColor = System.Drawing.Color.Blue
        Me._shpSoftLim_6.Location = New System.Drawing.Point(153, 6)
        Me._shpSoftLim_6.Margin = New System.Windows.Forms.Padding(0)
        Me._shpSoftLim_6.Name = "_shpSoftLim_6"
        Me._shpSoftLim_6.Size = New System.Drawing.Size(20, 20)
        Me._shpSoftLim_6.TabIndex = 4
        Me._shpSoftLim_6.Text = "g"
        Me._shpSoftLim_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_shpSoftLim_7
        '
        Me._shpSoftLim_7.Checked = True
        Me._shpSoftLim_7.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._shpSoftLim_7.ForeColor = System.Drawing.Color.Blue
        Me._shpSoftLim_7.Location = New System.Drawing.Point(153, 26)
        Me._shpSoftLim_7.Margin = New System.Windows.Forms.Padding(0)
        Me._shpSoftLim_7.Name = "_shpSoftLim_7"
        Me._shpSoftLim_7.Size = New System.Drawing.Size(20, 20)
        Me._shpSoftLim_7.TabIndex = 5
        Me._shpSoftLim_7.Text = "g"
        Me._shpSoftLim_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_9
        '
        Me._Shape1_9.Checked = True
        Me._Shape1_9.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_9.ForeColor = System.Drawing.Color.Red
        Me._Shape1_9.Location = New System.Drawing.Point(187, 6)
        Me._Shape1_9.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_9.Name = "_Shape1_9"
        Me._Shape1_9.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_9.TabIndex = 6
        Me._Shape1_9.Text = "n"
        Me._Shape1_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_10
        '
        Me._Shape1_10.Checked = True
        Me._Shape1_10.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_10.ForeColor = System.Drawing.Color.Red
        Me._Shape1_10.Location = New System.Drawing.Point(187, 26)
        Me._Shape1_10.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_10.Name = "_Shape1_10"
        Me._Shape1_10.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_10.TabIndex = 7
        Me._Shape1_10.Text = "n"
        Me._Shape1_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_11
        '
        Me._Shape1_11.Checked = True
        Me._Shape1_11.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_11.ForeColor = System.Drawing.Color.Red
        Me._Shape1_11.Location = New System.Drawing.Point(187, 46)
        Me._Shape1_11.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_11.Name = "_Shape1_11"
        Me._Shape1_11.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_11.TabIndex = 8
        Me._Shape1_11.Text = "n"
        Me._Shape1_11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_8
        '
        Me._Shape1_8.Checked = True
        Me._Shape1_8.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_8.ForeColor = System.Drawing.Color.Red
        Me._Shape1_8.Location = New System.Drawing.Point(127, 46)
        Me._Shape1_8.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_8.Name = "_Shape1_8"
        Me._Shape1_8.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_8.TabIndex = 9
        Me._Shape1_8.Text = "n"
        Me._Shape1_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_7
        '
        Me._Shape1_7.Checked = True
        Me._Shape1_7.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_7.ForeColor = System.Drawing.Color.Red
        Me._Shape1_7.Location = New System.Drawing.Point(127, 26)
        Me._Shape1_7.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_7.Name = "_Shape1_7"
        Me._Shape1_7.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_7.TabIndex = 10
        Me._Shape1_7.Text = "n"
        Me._Shape1_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_6
        '
        Me._Shape1_6.Checked = True
        Me._Shape1_6.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_6.ForeColor = System.Drawing.Color.Red
        Me._Shape1_6.Location = New System.Drawing.Point(127, 6)
        Me._Shape1_6.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_6.Name = "_Shape1_6"
        Me._Shape1_6.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_6.TabIndex = 11
        Me._Shape1_6.Text = "n"
        Me._Shape1_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_5
        '
        Me._Shape1_5.Checked = True
        Me._Shape1_5.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_5.ForeColor = System.Drawing.Color.Red
        Me._Shape1_5.Location = New System.Drawing.Point(70, 46)
        Me._Shape1_5.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_5.Name = "_Shape1_5"
        Me._Shape1_5.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_5.TabIndex = 12
        Me._Shape1_5.Text = "n"
        Me._Shape1_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_4
        '
        Me._Shape1_4.Checked = True
        Me._Shape1_4.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_4.ForeColor = System.Drawing.Color.Red
        Me._Shape1_4.Location = New System.Drawing.Point(70, 26)
        Me._Shape1_4.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_4.Name = "_Shape1_4"
        Me._Shape1_4.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_4.TabIndex = 13
        Me._Shape1_4.Text = "n"
        Me._Shape1_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_3
        '
        Me._Shape1_3.Checked = True
        Me._Shape1_3.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_3.ForeColor = System.Drawing.Color.Red
        Me._Shape1_3.Location = New System.Drawing.Point(70, 6)
        Me._Shape1_3.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_3.Name = "_Shape1_3"
        Me._Shape1_3.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_3.TabIndex = 14
        Me._Shape1_3.Text = "n"
        Me._Shape1_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_2
        '
        Me._Shape1_2.Checked = True
        Me._Shape1_2.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_2.ForeColor = System.Drawing.Color.Red
        Me._Shape1_2.Location = New System.Drawing.Point(5, 46)
        Me._Shape1_2.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_2.Name = "_Shape1_2"
        Me._Shape1_2.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_2.TabIndex = 15
        Me._Shape1_2.Text = "n"
        Me._Shape1_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_1
        '
        Me._Shape1_1.Checked = True
        Me._Shape1_1.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_1.ForeColor = System.Drawing.Color.Red
        Me._Shape1_1.Location = New System.Drawing.Point(5, 26)
        Me._Shape1_1.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_1.Name = "_Shape1_1"
        Me._Shape1_1.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_1.TabIndex = 16
        Me._Shape1_1.Text = "n"
        Me._Shape1_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape1_0
        '
        Me._Shape1_0.Checked = True
        Me._Shape1_0.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape1_0.ForeColor = System.Drawing.Color.Red
        Me._Shape1_0.Location = New System.Drawing.Point(5, 6)
        Me._Shape1_0.Margin = New System.Windows.Forms.Padding(0)
        Me._Shape1_0.Name = "_Shape1_0"
        Me._Shape1_0.Size = New System.Drawing.Size(20, 20)
        Me._Shape1_0.TabIndex = 17
        Me._Shape1_0.Text = "n"
        Me._Shape1_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_shpSoftLim_10
        '
        Me._shpSoftLim_10.Checked = True
        Me._shpSoftLim_10.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._shpSoftLim_10.ForeColor = System.Drawing.Color.Blue
        Me._shpSoftLim_10.Location = New System.Drawing.Point(212, 26)
        Me._shpSoftLim_10.Margin = New System.Windows.Forms.Padding(0)
        Me._shpSoftLim_10.Name = "_shpSoftLim_10"
        Me._shpSoftLim_10.Size = New System.Drawing.Size(20, 20)
        Me._shpSoftLim_10.TabIndex = 18
        Me._shpSoftLim_10.Text = "g"
        Me._shpSoftLim_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_shpSoftLim_9
        '
        Me._shpSoftLim_9.Checked = True
        Me._shpSoftLim_9.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._shpSoftLim_9.ForeColor = System.Drawing.Color.Blue
        Me._shpSoftLim_9.Location = New System.Drawing.Point(212, 6)
        Me._shpSoftLim_9.Margin = New System.Windows.Forms.Padding(0)
        Me._shpSoftLim_9.Name = "_shpSoftLim_9"
        Me._shpSoftLim_9.Size = New System.Drawing.Size(20, 20)
        Me._shpSoftLim_9.TabIndex = 19
        Me._shpSoftLim_9.Text = "g"
        Me._shpSoftLim_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Shape16_11
        '
        Me._Shape16_11.Checked = True
        Me._Shape16_11.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_11.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_11.Location = New System.Drawing.Point(249, 80)
        Me._Shape16_11.Name = "_Shape16_11"
        Me._Shape16_11.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_11.TabIndex = 0
        Me._Shape16_11.Text = "n"
        '
        '_Shape16_4
        '
        Me._Shape16_4.Checked = True
        Me._Shape16_4.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_4.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_4.Location = New System.Drawing.Point(154, 17)
        Me._Shape16_4.Name = "_Shape16_4"
        Me._Shape16_4.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_4.TabIndex = 1
        Me._Shape16_4.Text = "n"
        '
        '_Shape16_0
        '
        Me._Shape16_0.Checked = True
        Me._Shape16_0.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_0.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_0.Location = New System.Drawing.Point(58, 17)
        Me._Shape16_0.Name = "_Shape16_0"
        Me._Shape16_0.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_0.TabIndex = 2
        Me._Shape16_0.Text = "n"
        '
        '_Shape16_14
        '
        Me._Shape16_14.Checked = True
        Me._Shape16_14.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_14.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_14.Location = New System.Drawing.Point(334, 58)
        Me._Shape16_14.Name = "_Shape16_14"
        Me._Shape16_14.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_14.TabIndex = 3
        Me._Shape16_14.Text = "n"
        '
        '_Shape16_15
        '
        Me._Shape16_15.Checked = True
        Me._Shape16_15.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_15.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_15.Location = New System.Drawing.Point(334, 79)
        Me._Shape16_15.Name = "_Shape16_15"
        Me._Shape16_15.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_15.TabIndex = 20
        Me._Shape16_15.Text = "n"
        '
        '_Shape16_13
        '
        Me._Shape16_13.Checked = True
        Me._Shape16_13.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_13.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_13.Location = New System.Drawing.Point(334, 37)
        Me._Shape16_13.Name = "_Shape16_13"
        Me._Shape16_13.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_13.TabIndex = 4
        Me._Shape16_13.Text = "n"
        '
        '_Shape16_12
        '
        Me._Shape16_12.Checked = True
        Me._Shape16_12.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_12.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_12.Location = New System.Drawing.Point(334, 16)
        Me._Shape16_12.Name = "_Shape16_12"
        Me._Shape16_12.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_12.TabIndex = 5
        Me._Shape16_12.Text = "n"
        '
        '_Shape16_10
        '
        Me._Shape16_10.Checked = True
        Me._Shape16_10.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_10.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_10.Location = New System.Drawing.Point(249, 59)
        Me._Shape16_10.Name = "_Shape16_10"
        Me._Shape16_10.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_10.TabIndex = 6
        Me._Shape16_10.Text = "n"
        '
        '_Shape16_9
        '
        Me._Shape16_9.Checked = True
        Me._Shape16_9.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_9.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_9.Location = New System.Drawing.Point(249, 38)
        Me._Shape16_9.Name = "_Shape16_9"
        Me._Shape16_9.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_9.TabIndex = 7
        Me._Shape16_9.Text = "n"
        '
        '_Shape16_8
        '
        Me._Shape16_8.Checked = True
        Me._Shape16_8.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_8.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_8.Location = New System.Drawing.Point(249, 17)
        Me._Shape16_8.Name = "_Shape16_8"
        Me._Shape16_8.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_8.TabIndex = 8
        Me._Shape16_8.Text = "n"
        '
        '_Shape16_7
        '
        Me._Shape16_7.Checked = True
        Me._Shape16_7.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_7.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_7.Location = New System.Drawing.Point(154, 80)
        Me._Shape16_7.Name = "_Shape16_7"
        Me._Shape16_7.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_7.TabIndex = 9
        Me._Shape16_7.Text = "n"
        '
        '_Shape16_6
        '
        Me._Shape16_6.Checked = True
        Me._Shape16_6.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_6.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_6.Location = New System.Drawing.Point(154, 59)
        Me._Shape16_6.Name = "_Shape16_6"
        Me._Shape16_6.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_6.TabIndex = 10
        Me._Shape16_6.Text = "n"
        '
        '_Shape16_5
        '
        Me._Shape16_5.Checked = True
        Me._Shape16_5.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_5.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_5.Location = New System.Drawing.Point(154, 38)
        Me._Shape16_5.Name = "_Shape16_5"
        Me._Shape16_5.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_5.TabIndex = 11
        Me._Shape16_5.Text = "n"
        '
        '_Shape16_3
        '
        Me._Shape16_3.Checked = True
        Me._Shape16_3.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_3.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_3.Location = New System.Drawing.Point(58, 80)
        Me._Shape16_3.Name = "_Shape16_3"
        Me._Shape16_3.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_3.TabIndex = 12
        Me._Shape16_3.Text = "n"
        '
        '_Shape16_2
        '
        Me._Shape16_2.Checked = True
        Me._Shape16_2.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_2.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_2.Location = New System.Drawing.Point(58, 59)
        Me._Shape16_2.Name = "_Shape16_2"
        Me._Shape16_2.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_2.TabIndex = 13
        Me._Shape16_2.Text = "n"
        '
        '_Shape16_1
        '
        Me._Shape16_1.Checked = True
        Me._Shape16_1.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Shape16_1.ForeColor = System.Drawing.Color.LimeGreen
        Me._Shape16_1.Location = New System.Drawing.Point(58, 38)
        Me._Shape16_1.Name = "_Shape16_1"
        Me._Shape16_1.Size = New System.Drawing.Size(21, 21)
        Me._Shape16_1.TabIndex = 14
        Me._Shape16_1.Text = "n"
        '
        'frmDiagnostic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(801, 563)
        Me.Controls.Add(Me.cmdEEPROMRestore)
        Me.Controls.Add(Me.cmdBackUP)
        Me.Controls.Add(Me.btnEERead)
        Me.Controls.Add(Me.sBar)
        Me.Controls.Add(Me.btnEEWrite)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.grdEEProm)
        Me.Controls.Add(Me.cmbEEPROM)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.vaTabPro1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(101, 148)
        Me.Name = "frmDiagnostic"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Diagnostics"
        Me.ShapeContainer1.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.sBar.ResumeLayout(False)
        Me.sBar.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.frmPos.ResumeLayout(False)
        CType(Me.grdUSBIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEEProm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.vaTabPro1.ResumeLayout(False)
        Me.tbGeneral.ResumeLayout(False)
        Me.tbGeneral.PerformLayout()
        Me.tbMotiontests.ResumeLayout(False)
        Me.tbMotiontests.PerformLayout()
        Me.tbDigitalIO.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tbBlazerControls.ResumeLayout(False)
        Me.tbBlazerControls.PerformLayout()
        Me.tbDigitalIOTests.ResumeLayout(False)
        Me.tbDigitalIOTests.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
