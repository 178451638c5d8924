<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNozzle
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lstStatus As System.Windows.Forms.ListBox
	Public WithEvents cmdClearList As System.Windows.Forms.Button
	Public WithEvents txtDelay As System.Windows.Forms.TextBox
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmbVoiceCoil As System.Windows.Forms.ComboBox
	Public WithEvents txtVoiceCoilCurrent As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents txtThreshold As System.Windows.Forms.TextBox
	Public WithEvents chkTrayCoverCheck As System.Windows.Forms.CheckBox
	Public WithEvents txt2Slider As System.Windows.Forms.TextBox
	Public WithEvents txtNoSlider As System.Windows.Forms.TextBox
	Public WithEvents chkDoubleSliderDetect As System.Windows.Forms.CheckBox
	Public WithEvents chkRelyOnNozzleForPickup As System.Windows.Forms.CheckBox
	Public WithEvents chkLog As System.Windows.Forms.CheckBox
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents lblThreshold As System.Windows.Forms.Label
	Public WithEvents Frame9 As System.Windows.Forms.GroupBox
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents cmdGetNozzleDeflection As System.Windows.Forms.Button
	Public WithEvents cmdGetCapacitance As System.Windows.Forms.Button
	Public WithEvents Frame8 As System.Windows.Forms.GroupBox
	Public WithEvents txtDeflectionStep As System.Windows.Forms.TextBox
	Public WithEvents txtMaximumDeflection As System.Windows.Forms.TextBox
	Public WithEvents cmdCalibrateNozzleSensor As System.Windows.Forms.Button
	Public WithEvents Label19 As System.Windows.Forms.Label
	Public WithEvents Label20 As System.Windows.Forms.Label
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents txtFineStep As System.Windows.Forms.TextBox
	Public WithEvents cmdFindFirstContact As System.Windows.Forms.Button
	Public WithEvents txtCoarseStep As System.Windows.Forms.TextBox
	Public WithEvents txtMaximumdistance As System.Windows.Forms.TextBox
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents txtSamples As System.Windows.Forms.TextBox
	Public WithEvents cmdGetSensorRepeatability As System.Windows.Forms.Button
	Public WithEvents txtVoltageThreshold As System.Windows.Forms.TextBox
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cmdAbortTest As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame10 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNozzle))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstStatus = New System.Windows.Forms.ListBox()
        Me.cmdClearList = New System.Windows.Forms.Button()
        Me.txtDelay = New System.Windows.Forms.TextBox()
        Me.cmdCloseForm = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.cmbVoiceCoil = New System.Windows.Forms.ComboBox()
        Me.txtVoiceCoilCurrent = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Frame9 = New System.Windows.Forms.GroupBox()
        Me.txtThreshold = New System.Windows.Forms.TextBox()
        Me.chkTrayCoverCheck = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txt2Slider = New System.Windows.Forms.TextBox()
        Me.txtNoSlider = New System.Windows.Forms.TextBox()
        Me.chkDoubleSliderDetect = New System.Windows.Forms.CheckBox()
        Me.chkRelyOnNozzleForPickup = New System.Windows.Forms.CheckBox()
        Me.chkLog = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblThreshold = New System.Windows.Forms.Label()
        Me.Frame10 = New System.Windows.Forms.GroupBox()
        Me.PBarSave = New System.Windows.Forms.ProgressBar()
        Me.Frame8 = New System.Windows.Forms.GroupBox()
        Me.cmdGetNozzleDeflection = New System.Windows.Forms.Button()
        Me.cmdGetCapacitance = New System.Windows.Forms.Button()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.txtDeflectionStep = New System.Windows.Forms.TextBox()
        Me.txtMaximumDeflection = New System.Windows.Forms.TextBox()
        Me.cmdCalibrateNozzleSensor = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.txtFineStep = New System.Windows.Forms.TextBox()
        Me.cmdFindFirstContact = New System.Windows.Forms.Button()
        Me.txtCoarseStep = New System.Windows.Forms.TextBox()
        Me.txtMaximumdistance = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.txtSamples = New System.Windows.Forms.TextBox()
        Me.cmdGetSensorRepeatability = New System.Windows.Forms.Button()
        Me.txtVoltageThreshold = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdAbortTest = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Frame2.SuspendLayout()
        Me.Frame9.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame10.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstStatus
        '
        Me.lstStatus.Location = New System.Drawing.Point(4, 306)
        Me.lstStatus.Name = "lstStatus"
        Me.lstStatus.Size = New System.Drawing.Size(395, 147)
        Me.lstStatus.TabIndex = 2
        '
        'cmdClearList
        '
        Me.cmdClearList.Location = New System.Drawing.Point(412, 306)
        Me.cmdClearList.Name = "cmdClearList"
        Me.cmdClearList.Size = New System.Drawing.Size(67, 23)
        Me.cmdClearList.TabIndex = 4
        Me.cmdClearList.Text = "Clear Log"
        '
        'txtDelay
        '
        Me.txtDelay.AcceptsReturn = True
        Me.txtDelay.Location = New System.Drawing.Point(220, 284)
        Me.txtDelay.MaxLength = 0
        Me.txtDelay.Name = "txtDelay"
        Me.txtDelay.Size = New System.Drawing.Size(41, 21)
        Me.txtDelay.TabIndex = 3
        Me.txtDelay.Text = "250"
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(410, 416)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
        Me.cmdCloseForm.TabIndex = 1
        Me.cmdCloseForm.Text = "Close"
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(442, 376)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cmbVoiceCoil)
        Me.Frame2.Controls.Add(Me.txtVoiceCoilCurrent)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Location = New System.Drawing.Point(268, 24)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.Size = New System.Drawing.Size(207, 57)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Voice Coil Controls"
        '
        'cmbVoiceCoil
        '
        Me.cmbVoiceCoil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVoiceCoil.Items.AddRange(New Object() {"OFF", "Neutral", "High"})
        Me.cmbVoiceCoil.Location = New System.Drawing.Point(126, 32)
        Me.cmbVoiceCoil.Name = "cmbVoiceCoil"
        Me.cmbVoiceCoil.Size = New System.Drawing.Size(75, 21)
        Me.cmbVoiceCoil.TabIndex = 40
        '
        'txtVoiceCoilCurrent
        '
        Me.txtVoiceCoilCurrent.AcceptsReturn = True
        Me.txtVoiceCoilCurrent.Location = New System.Drawing.Point(160, 12)
        Me.txtVoiceCoilCurrent.MaxLength = 0
        Me.txtVoiceCoilCurrent.Name = "txtVoiceCoilCurrent"
        Me.txtVoiceCoilCurrent.Size = New System.Drawing.Size(41, 17)
        Me.txtVoiceCoilCurrent.TabIndex = 39
        Me.txtVoiceCoilCurrent.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Voice Coil Status"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(139, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Neutral Voice Coil Current %"
        '
        'Frame9
        '
        Me.Frame9.Controls.Add(Me.txtThreshold)
        Me.Frame9.Controls.Add(Me.chkTrayCoverCheck)
        Me.Frame9.Controls.Add(Me.Frame1)
        Me.Frame9.Controls.Add(Me.lblThreshold)
        Me.Frame9.Location = New System.Drawing.Point(0, 6)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame9.Size = New System.Drawing.Size(483, 127)
        Me.Frame9.TabIndex = 8
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "CONTROLS"
        '
        'txtThreshold
        '
        Me.txtThreshold.AcceptsReturn = True
        Me.txtThreshold.Location = New System.Drawing.Point(356, 98)
        Me.txtThreshold.MaxLength = 0
        Me.txtThreshold.Name = "txtThreshold"
        Me.txtThreshold.Size = New System.Drawing.Size(61, 21)
        Me.txtThreshold.TabIndex = 48
        Me.txtThreshold.Text = "50"
        '
        'chkTrayCoverCheck
        '
        Me.chkTrayCoverCheck.AutoSize = True
        Me.chkTrayCoverCheck.Location = New System.Drawing.Point(272, 82)
        Me.chkTrayCoverCheck.Name = "chkTrayCoverCheck"
        Me.chkTrayCoverCheck.Size = New System.Drawing.Size(197, 17)
        Me.chkTrayCoverCheck.TabIndex = 46
        Me.chkTrayCoverCheck.Text = "Check for Tray Cover after Hide Arm"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txt2Slider)
        Me.Frame1.Controls.Add(Me.txtNoSlider)
        Me.Frame1.Controls.Add(Me.chkDoubleSliderDetect)
        Me.Frame1.Controls.Add(Me.chkRelyOnNozzleForPickup)
        Me.Frame1.Controls.Add(Me.chkLog)
        Me.Frame1.Controls.Add(Me.Label9)
        Me.Frame1.Controls.Add(Me.Label8)
        Me.Frame1.Location = New System.Drawing.Point(6, 18)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Size = New System.Drawing.Size(259, 103)
        Me.Frame1.TabIndex = 35
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Production Parameters"
        '
        'txt2Slider
        '
        Me.txt2Slider.AcceptsReturn = True
        Me.txt2Slider.Location = New System.Drawing.Point(110, 82)
        Me.txt2Slider.MaxLength = 0
        Me.txt2Slider.Name = "txt2Slider"
        Me.txt2Slider.Size = New System.Drawing.Size(59, 17)
        Me.txt2Slider.TabIndex = 44
        Me.txt2Slider.Text = "Text1"
        '
        'txtNoSlider
        '
        Me.txtNoSlider.AcceptsReturn = True
        Me.txtNoSlider.Location = New System.Drawing.Point(110, 62)
        Me.txtNoSlider.MaxLength = 0
        Me.txtNoSlider.Name = "txtNoSlider"
        Me.txtNoSlider.Size = New System.Drawing.Size(59, 19)
        Me.txtNoSlider.TabIndex = 43
        Me.txtNoSlider.Text = "Text1"
        '
        'chkDoubleSliderDetect
        '
        Me.chkDoubleSliderDetect.AutoSize = True
        Me.chkDoubleSliderDetect.Location = New System.Drawing.Point(4, 46)
        Me.chkDoubleSliderDetect.Name = "chkDoubleSliderDetect"
        Me.chkDoubleSliderDetect.Size = New System.Drawing.Size(106, 17)
        Me.chkDoubleSliderDetect.TabIndex = 38
        Me.chkDoubleSliderDetect.Text = "Measure Slider Z"
        '
        'chkRelyOnNozzleForPickup
        '
        Me.chkRelyOnNozzleForPickup.AutoSize = True
        Me.chkRelyOnNozzleForPickup.Location = New System.Drawing.Point(4, 16)
        Me.chkRelyOnNozzleForPickup.Name = "chkRelyOnNozzleForPickup"
        Me.chkRelyOnNozzleForPickup.Size = New System.Drawing.Size(259, 17)
        Me.chkRelyOnNozzleForPickup.TabIndex = 37
        Me.chkRelyOnNozzleForPickup.Text = "Adjust Pickup/PutDown Based on Nozzle Sensor"
        '
        'chkLog
        '
        Me.chkLog.AutoSize = True
        Me.chkLog.Location = New System.Drawing.Point(4, 30)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.Size = New System.Drawing.Size(99, 17)
        Me.chkLog.TabIndex = 36
        Me.chkLog.Text = "Log Adjustment"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 13)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "Two Sliders (%Z)"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 66)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 13)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "No Slider (% Z)"
        '
        'lblThreshold
        '
        Me.lblThreshold.Location = New System.Drawing.Point(300, 102)
        Me.lblThreshold.Name = "lblThreshold"
        Me.lblThreshold.Size = New System.Drawing.Size(53, 13)
        Me.lblThreshold.TabIndex = 47
        Me.lblThreshold.Text = "Threshold"
        '
        'Frame10
        '
        Me.Frame10.Controls.Add(Me.PBarSave)
        Me.Frame10.Controls.Add(Me.Frame8)
        Me.Frame10.Controls.Add(Me.Frame5)
        Me.Frame10.Controls.Add(Me.Frame4)
        Me.Frame10.Controls.Add(Me.Frame3)
        Me.Frame10.Controls.Add(Me.cmdAbortTest)
        Me.Frame10.Controls.Add(Me.Label3)
        Me.Frame10.Location = New System.Drawing.Point(2, 132)
        Me.Frame10.Name = "Frame10"
        Me.Frame10.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame10.Size = New System.Drawing.Size(483, 329)
        Me.Frame10.TabIndex = 9
        Me.Frame10.TabStop = False
        Me.Frame10.Text = "CALIBRATION"
        '
        'PBarSave
        '
        Me.PBarSave.Location = New System.Drawing.Point(402, 216)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(77, 25)
        Me.PBarSave.TabIndex = 45
        Me.PBarSave.Visible = False
        '
        'Frame8
        '
        Me.Frame8.Controls.Add(Me.cmdGetNozzleDeflection)
        Me.Frame8.Controls.Add(Me.cmdGetCapacitance)
        Me.Frame8.Location = New System.Drawing.Point(6, 18)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame8.Size = New System.Drawing.Size(131, 59)
        Me.Frame8.TabIndex = 32
        Me.Frame8.TabStop = False
        Me.Frame8.Text = "Basic Functions"
        '
        'cmdGetNozzleDeflection
        '
        Me.cmdGetNozzleDeflection.Location = New System.Drawing.Point(6, 32)
        Me.cmdGetNozzleDeflection.Name = "cmdGetNozzleDeflection"
        Me.cmdGetNozzleDeflection.Size = New System.Drawing.Size(119, 21)
        Me.cmdGetNozzleDeflection.TabIndex = 34
        Me.cmdGetNozzleDeflection.Text = "Get Nozzle Deflection"
        '
        'cmdGetCapacitance
        '
        Me.cmdGetCapacitance.Location = New System.Drawing.Point(6, 12)
        Me.cmdGetCapacitance.Name = "cmdGetCapacitance"
        Me.cmdGetCapacitance.Size = New System.Drawing.Size(119, 21)
        Me.cmdGetCapacitance.TabIndex = 33
        Me.cmdGetCapacitance.Text = "Get Sensor Ouput"
        '
        'Frame5
        '
        Me.Frame5.Controls.Add(Me.txtDeflectionStep)
        Me.Frame5.Controls.Add(Me.txtMaximumDeflection)
        Me.Frame5.Controls.Add(Me.cmdCalibrateNozzleSensor)
        Me.Frame5.Controls.Add(Me.Label19)
        Me.Frame5.Controls.Add(Me.Label20)
        Me.Frame5.Location = New System.Drawing.Point(220, 78)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame5.Size = New System.Drawing.Size(229, 71)
        Me.Frame5.TabIndex = 26
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Distance Calibration"
        '
        'txtDeflectionStep
        '
        Me.txtDeflectionStep.AcceptsReturn = True
        Me.txtDeflectionStep.Location = New System.Drawing.Point(110, 42)
        Me.txtDeflectionStep.MaxLength = 0
        Me.txtDeflectionStep.Name = "txtDeflectionStep"
        Me.txtDeflectionStep.Size = New System.Drawing.Size(41, 17)
        Me.txtDeflectionStep.TabIndex = 29
        Me.txtDeflectionStep.Text = "5"
        '
        'txtMaximumDeflection
        '
        Me.txtMaximumDeflection.AcceptsReturn = True
        Me.txtMaximumDeflection.Location = New System.Drawing.Point(110, 18)
        Me.txtMaximumDeflection.MaxLength = 0
        Me.txtMaximumDeflection.Name = "txtMaximumDeflection"
        Me.txtMaximumDeflection.Size = New System.Drawing.Size(41, 17)
        Me.txtMaximumDeflection.TabIndex = 28
        Me.txtMaximumDeflection.Text = "1000"
        '
        'cmdCalibrateNozzleSensor
        '
        Me.cmdCalibrateNozzleSensor.Location = New System.Drawing.Point(156, 18)
        Me.cmdCalibrateNozzleSensor.Name = "cmdCalibrateNozzleSensor"
        Me.cmdCalibrateNozzleSensor.Size = New System.Drawing.Size(69, 43)
        Me.cmdCalibrateNozzleSensor.TabIndex = 27
        Me.cmdCalibrateNozzleSensor.Text = "Calibrate Distance"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(102, 13)
        Me.Label19.TabIndex = 31
        Me.Label19.Text = "Maximum Deflection"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(52, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(52, 13)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "Step (um)"
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.txtFineStep)
        Me.Frame4.Controls.Add(Me.cmdFindFirstContact)
        Me.Frame4.Controls.Add(Me.txtCoarseStep)
        Me.Frame4.Controls.Add(Me.txtMaximumdistance)
        Me.Frame4.Controls.Add(Me.Label17)
        Me.Frame4.Controls.Add(Me.Label18)
        Me.Frame4.Controls.Add(Me.Label5)
        Me.Frame4.Location = New System.Drawing.Point(6, 78)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.Size = New System.Drawing.Size(211, 71)
        Me.Frame4.TabIndex = 18
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Surface Contact"
        '
        'txtFineStep
        '
        Me.txtFineStep.AcceptsReturn = True
        Me.txtFineStep.Location = New System.Drawing.Point(106, 48)
        Me.txtFineStep.MaxLength = 0
        Me.txtFineStep.Name = "txtFineStep"
        Me.txtFineStep.Size = New System.Drawing.Size(41, 17)
        Me.txtFineStep.TabIndex = 22
        Me.txtFineStep.Text = "5"
        '
        'cmdFindFirstContact
        '
        Me.cmdFindFirstContact.Location = New System.Drawing.Point(150, 14)
        Me.cmdFindFirstContact.Name = "cmdFindFirstContact"
        Me.cmdFindFirstContact.Size = New System.Drawing.Size(57, 51)
        Me.cmdFindFirstContact.TabIndex = 21
        Me.cmdFindFirstContact.Text = "Find First Contact"
        '
        'txtCoarseStep
        '
        Me.txtCoarseStep.AcceptsReturn = True
        Me.txtCoarseStep.Location = New System.Drawing.Point(106, 32)
        Me.txtCoarseStep.MaxLength = 0
        Me.txtCoarseStep.Name = "txtCoarseStep"
        Me.txtCoarseStep.Size = New System.Drawing.Size(41, 17)
        Me.txtCoarseStep.TabIndex = 20
        Me.txtCoarseStep.Text = "100"
        '
        'txtMaximumdistance
        '
        Me.txtMaximumdistance.AcceptsReturn = True
        Me.txtMaximumdistance.Location = New System.Drawing.Point(106, 14)
        Me.txtMaximumdistance.MaxLength = 0
        Me.txtMaximumdistance.Name = "txtMaximumdistance"
        Me.txtMaximumdistance.Size = New System.Drawing.Size(41, 17)
        Me.txtMaximumdistance.TabIndex = 19
        Me.txtMaximumdistance.Text = "1000"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 13)
        Me.Label17.TabIndex = 25
        Me.Label17.Text = "Maximum Distance"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 13)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "Coarse Step (um)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(26, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Fine Step (um)"
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.txtSamples)
        Me.Frame3.Controls.Add(Me.cmdGetSensorRepeatability)
        Me.Frame3.Controls.Add(Me.txtVoltageThreshold)
        Me.Frame3.Controls.Add(Me.Label13)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Location = New System.Drawing.Point(142, 18)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.Size = New System.Drawing.Size(307, 59)
        Me.Frame3.TabIndex = 12
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Sensor Repeatability"
        '
        'txtSamples
        '
        Me.txtSamples.AcceptsReturn = True
        Me.txtSamples.Location = New System.Drawing.Point(88, 36)
        Me.txtSamples.MaxLength = 0
        Me.txtSamples.Name = "txtSamples"
        Me.txtSamples.Size = New System.Drawing.Size(41, 17)
        Me.txtSamples.TabIndex = 15
        Me.txtSamples.Text = "100"
        '
        'cmdGetSensorRepeatability
        '
        Me.cmdGetSensorRepeatability.Location = New System.Drawing.Point(140, 14)
        Me.cmdGetSensorRepeatability.Name = "cmdGetSensorRepeatability"
        Me.cmdGetSensorRepeatability.Size = New System.Drawing.Size(75, 37)
        Me.cmdGetSensorRepeatability.TabIndex = 14
        Me.cmdGetSensorRepeatability.Text = "Sensor Repeatability"
        '
        'txtVoltageThreshold
        '
        Me.txtVoltageThreshold.AcceptsReturn = True
        Me.txtVoltageThreshold.Location = New System.Drawing.Point(88, 16)
        Me.txtVoltageThreshold.MaxLength = 0
        Me.txtVoltageThreshold.Name = "txtVoltageThreshold"
        Me.txtVoltageThreshold.Size = New System.Drawing.Size(41, 19)
        Me.txtVoltageThreshold.TabIndex = 13
        Me.txtVoltageThreshold.Text = "5"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Repeatability"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "# Of Samples"
        '
        'cmdAbortTest
        '
        Me.cmdAbortTest.Location = New System.Drawing.Point(410, 212)
        Me.cmdAbortTest.Name = "cmdAbortTest"
        Me.cmdAbortTest.Size = New System.Drawing.Size(69, 29)
        Me.cmdAbortTest.TabIndex = 11
        Me.cmdAbortTest.Text = "Abort Test"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(179, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Delay for Calibration Functions (ms)"
        '
        'frmNozzle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 464)
        Me.Controls.Add(Me.lstStatus)
        Me.Controls.Add(Me.cmdClearList)
        Me.Controls.Add(Me.txtDelay)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame9)
        Me.Controls.Add(Me.Frame10)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(220, 130)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNozzle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Nozzle Operation"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame9.ResumeLayout(False)
        Me.Frame9.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame10.ResumeLayout(False)
        Me.Frame8.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
