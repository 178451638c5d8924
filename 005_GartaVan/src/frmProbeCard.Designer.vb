<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProbeCard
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
	Public WithEvents txtWOffsetForProbeAlign As System.Windows.Forms.TextBox
	Public WithEvents txtZeroPointOffset As System.Windows.Forms.TextBox
	Public WithEvents txtVariation As System.Windows.Forms.TextBox
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents txtInterval As System.Windows.Forms.TextBox
	Public WithEvents txtActionString As System.Windows.Forms.TextBox
	Public WithEvents txtWarningMessage As System.Windows.Forms.TextBox
	Public WithEvents cmbTimeVars As System.Windows.Forms.ComboBox
	Public WithEvents cmbAction As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents frameMaintain As System.Windows.Forms.GroupBox
	Public WithEvents chkEnableCheck As System.Windows.Forms.CheckBox
	Public WithEvents tmrProbeLifetime As System.Windows.Forms.Timer
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtContactMin As System.Windows.Forms.TextBox
	Public WithEvents txtContactMax As System.Windows.Forms.TextBox
	Public WithEvents chkEnableMiscontactSkip As System.Windows.Forms.CheckBox
	Public WithEvents txtCredence As System.Windows.Forms.TextBox
	Public WithEvents chkRetestSlider As System.Windows.Forms.CheckBox
	Public WithEvents cmdFindFirstContact As System.Windows.Forms.Button
	Public WithEvents txtProbesPos As System.Windows.Forms.TextBox
	Public WithEvents txtOverDrive As System.Windows.Forms.TextBox
	Public WithEvents cmdReadResistance As System.Windows.Forms.Button
	Public WithEvents txtResMin As System.Windows.Forms.TextBox
	Public WithEvents txtResMax As System.Windows.Forms.TextBox
	Public WithEvents txtBias As System.Windows.Forms.TextBox
	Public WithEvents chkQSTReadBias As System.Windows.Forms.CheckBox
	Public WithEvents cmdCalculateProbeHeight As System.Windows.Forms.Button
	Public WithEvents txtMaximumdistance As System.Windows.Forms.TextBox
	Public WithEvents txtStepSize As System.Windows.Forms.TextBox
	Public WithEvents cmdReset As System.Windows.Forms.Button
	Public WithEvents cmbMeasType As System.Windows.Forms.ComboBox
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents _lblRes_1 As System.Windows.Forms.Label
	Public WithEvents _lblRes_0 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label22 As System.Windows.Forms.Label
	Public WithEvents _Label12_1 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_1 As System.Windows.Forms.Label
	Public WithEvents _Label15_0 As System.Windows.Forms.Label
	Public WithEvents Label20 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents lblBias As System.Windows.Forms.Label
	Public WithEvents lblHoldingHeight As System.Windows.Forms.Label
	Public WithEvents _Label15_1 As System.Windows.Forms.Label
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_4 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_2 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_3 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_0 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents _Label12_5 As System.Windows.Forms.Label
	Public WithEvents _Label12_4 As System.Windows.Forms.Label
	Public WithEvents _Label12_3 As System.Windows.Forms.Label
	Public WithEvents _Label12_0 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProbeCard))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFindFirstContact = New System.Windows.Forms.Button
        Me.cmdCalculateProbeHeight = New System.Windows.Forms.Button
        Me.txtWOffsetForProbeAlign = New System.Windows.Forms.TextBox
        Me.txtZeroPointOffset = New System.Windows.Forms.TextBox
        Me.txtVariation = New System.Windows.Forms.TextBox
        Me.PBarSave = New System.Windows.Forms.ProgressBar
        Me.frameMaintain = New System.Windows.Forms.GroupBox
        Me.txtInterval = New System.Windows.Forms.TextBox
        Me.txtActionString = New System.Windows.Forms.TextBox
        Me.txtWarningMessage = New System.Windows.Forms.TextBox
        Me.cmbTimeVars = New System.Windows.Forms.ComboBox
        Me.cmbAction = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkEnableCheck = New System.Windows.Forms.CheckBox
        Me.tmrProbeLifetime = New System.Windows.Forms.Timer(Me.components)
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtContactMin = New System.Windows.Forms.TextBox
        Me.txtContactMax = New System.Windows.Forms.TextBox
        Me.chkEnableMiscontactSkip = New System.Windows.Forms.CheckBox
        Me.txtCredence = New System.Windows.Forms.TextBox
        Me.chkRetestSlider = New System.Windows.Forms.CheckBox
        Me.txtProbesPos = New System.Windows.Forms.TextBox
        Me.txtOverDrive = New System.Windows.Forms.TextBox
        Me.cmdReadResistance = New System.Windows.Forms.Button
        Me.txtResMin = New System.Windows.Forms.TextBox
        Me.txtResMax = New System.Windows.Forms.TextBox
        Me.txtBias = New System.Windows.Forms.TextBox
        Me.chkQSTReadBias = New System.Windows.Forms.CheckBox
        Me.txtMaximumdistance = New System.Windows.Forms.TextBox
        Me.txtStepSize = New System.Windows.Forms.TextBox
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cmbMeasType = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._lblRes_1 = New System.Windows.Forms.Label
        Me._lblRes_0 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me._Label12_1 = New System.Windows.Forms.Label
        Me._lblLastMainten_1 = New System.Windows.Forms.Label
        Me._Label15_0 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblBias = New System.Windows.Forms.Label
        Me.lblHoldingHeight = New System.Windows.Forms.Label
        Me._Label15_1 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me._lblLastMainten_4 = New System.Windows.Forms.Label
        Me._lblLastMainten_2 = New System.Windows.Forms.Label
        Me._lblLastMainten_3 = New System.Windows.Forms.Label
        Me._lblLastMainten_0 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me._Label12_5 = New System.Windows.Forms.Label
        Me._Label12_4 = New System.Windows.Forms.Label
        Me._Label12_3 = New System.Windows.Forms.Label
        Me._Label12_0 = New System.Windows.Forms.Label
        Me.frameMaintain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFindFirstContact
        '
        Me.cmdFindFirstContact.Enabled = False
        Me.cmdFindFirstContact.Location = New System.Drawing.Point(404, 78)
        Me.cmdFindFirstContact.Name = "cmdFindFirstContact"
        Me.cmdFindFirstContact.Size = New System.Drawing.Size(139, 31)
        Me.cmdFindFirstContact.TabIndex = 20
        Me.cmdFindFirstContact.Text = "Find Point of First Contact"
        Me.ToolTip1.SetToolTip(Me.cmdFindFirstContact, "Warning! New procedure requires bar height to be set.")
        '
        'cmdCalculateProbeHeight
        '
        Me.cmdCalculateProbeHeight.Location = New System.Drawing.Point(404, 134)
        Me.cmdCalculateProbeHeight.Name = "cmdCalculateProbeHeight"
        Me.cmdCalculateProbeHeight.Size = New System.Drawing.Size(139, 31)
        Me.cmdCalculateProbeHeight.TabIndex = 12
        Me.cmdCalculateProbeHeight.Text = "Calculate Probes Location"
        Me.ToolTip1.SetToolTip(Me.cmdCalculateProbeHeight, "Warning! New procedure requires bar height to be set.")
        '
        'txtWOffsetForProbeAlign
        '
        Me.txtWOffsetForProbeAlign.AcceptsReturn = True
        Me.txtWOffsetForProbeAlign.Location = New System.Drawing.Point(256, 142)
        Me.txtWOffsetForProbeAlign.MaxLength = 0
        Me.txtWOffsetForProbeAlign.Name = "txtWOffsetForProbeAlign"
        Me.txtWOffsetForProbeAlign.Size = New System.Drawing.Size(71, 20)
        Me.txtWOffsetForProbeAlign.TabIndex = 55
        Me.txtWOffsetForProbeAlign.Text = "400"
        '
        'txtZeroPointOffset
        '
        Me.txtZeroPointOffset.AcceptsReturn = True
        Me.txtZeroPointOffset.Location = New System.Drawing.Point(174, 142)
        Me.txtZeroPointOffset.MaxLength = 0
        Me.txtZeroPointOffset.Name = "txtZeroPointOffset"
        Me.txtZeroPointOffset.Size = New System.Drawing.Size(71, 20)
        Me.txtZeroPointOffset.TabIndex = 54
        Me.txtZeroPointOffset.Text = "150"
        '
        'txtVariation
        '
        Me.txtVariation.AcceptsReturn = True
        Me.txtVariation.Location = New System.Drawing.Point(152, 94)
        Me.txtVariation.MaxLength = 0
        Me.txtVariation.Name = "txtVariation"
        Me.txtVariation.Size = New System.Drawing.Size(53, 20)
        Me.txtVariation.TabIndex = 52
        '
        'PBarSave
        '
        Me.PBarSave.Location = New System.Drawing.Point(436, 428)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(109, 25)
        Me.PBarSave.TabIndex = 50
        Me.PBarSave.Visible = False
        '
        'frameMaintain
        '
        Me.frameMaintain.Controls.Add(Me.txtInterval)
        Me.frameMaintain.Controls.Add(Me.txtActionString)
        Me.frameMaintain.Controls.Add(Me.txtWarningMessage)
        Me.frameMaintain.Controls.Add(Me.cmbTimeVars)
        Me.frameMaintain.Controls.Add(Me.cmbAction)
        Me.frameMaintain.Controls.Add(Me.Label3)
        Me.frameMaintain.Controls.Add(Me.Label8)
        Me.frameMaintain.Controls.Add(Me.Label7)
        Me.frameMaintain.Controls.Add(Me.Label11)
        Me.frameMaintain.Location = New System.Drawing.Point(8, 300)
        Me.frameMaintain.Name = "frameMaintain"
        Me.frameMaintain.Padding = New System.Windows.Forms.Padding(0)
        Me.frameMaintain.Size = New System.Drawing.Size(383, 147)
        Me.frameMaintain.TabIndex = 40
        Me.frameMaintain.TabStop = False
        Me.frameMaintain.Visible = False
        '
        'txtInterval
        '
        Me.txtInterval.AcceptsReturn = True
        Me.txtInterval.Location = New System.Drawing.Point(208, 14)
        Me.txtInterval.MaxLength = 0
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(71, 20)
        Me.txtInterval.TabIndex = 43
        Me.txtInterval.Text = "Text1"
        '
        'txtActionString
        '
        Me.txtActionString.AcceptsReturn = True
        Me.txtActionString.Location = New System.Drawing.Point(162, 110)
        Me.txtActionString.MaxLength = 0
        Me.txtActionString.Name = "txtActionString"
        Me.txtActionString.Size = New System.Drawing.Size(207, 20)
        Me.txtActionString.TabIndex = 42
        '
        'txtWarningMessage
        '
        Me.txtWarningMessage.AcceptsReturn = True
        Me.txtWarningMessage.Location = New System.Drawing.Point(168, 40)
        Me.txtWarningMessage.MaxLength = 0
        Me.txtWarningMessage.Name = "txtWarningMessage"
        Me.txtWarningMessage.Size = New System.Drawing.Size(205, 20)
        Me.txtWarningMessage.TabIndex = 41
        Me.txtWarningMessage.Text = "Call Engineer."
        '
        'cmbTimeVars
        '
        Me.cmbTimeVars.Location = New System.Drawing.Point(294, 14)
        Me.cmbTimeVars.Name = "cmbTimeVars"
        Me.cmbTimeVars.Size = New System.Drawing.Size(79, 21)
        Me.cmbTimeVars.TabIndex = 49
        '
        'cmbAction
        '
        Me.cmbAction.Location = New System.Drawing.Point(6, 110)
        Me.cmbAction.Name = "cmbAction"
        Me.cmbAction.Size = New System.Drawing.Size(137, 21)
        Me.cmbAction.TabIndex = 45
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 15)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Verification Frequency. Every"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(168, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 15)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Parameters"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Correct and"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 33)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Display a Warning Message."
        '
        'chkEnableCheck
        '
        Me.chkEnableCheck.AutoSize = True
        Me.chkEnableCheck.Location = New System.Drawing.Point(8, 282)
        Me.chkEnableCheck.Name = "chkEnableCheck"
        Me.chkEnableCheck.Size = New System.Drawing.Size(136, 17)
        Me.chkEnableCheck.TabIndex = 39
        Me.chkEnableCheck.Text = "Schedule Maintenence"
        '
        'tmrProbeLifetime
        '
        Me.tmrProbeLifetime.Enabled = True
        Me.tmrProbeLifetime.Interval = 30000
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(476, 456)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
        Me.cmdCloseForm.TabIndex = 38
        Me.cmdCloseForm.Text = "Close"
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(436, 456)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 37
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtContactMin
        '
        Me.txtContactMin.AcceptsReturn = True
        Me.txtContactMin.Location = New System.Drawing.Point(15, 175)
        Me.txtContactMin.MaxLength = 0
        Me.txtContactMin.Name = "txtContactMin"
        Me.txtContactMin.Size = New System.Drawing.Size(71, 20)
        Me.txtContactMin.TabIndex = 32
        Me.txtContactMin.Text = "1"
        '
        'txtContactMax
        '
        Me.txtContactMax.AcceptsReturn = True
        Me.txtContactMax.Location = New System.Drawing.Point(239, 175)
        Me.txtContactMax.MaxLength = 0
        Me.txtContactMax.Name = "txtContactMax"
        Me.txtContactMax.Size = New System.Drawing.Size(71, 20)
        Me.txtContactMax.TabIndex = 31
        Me.txtContactMax.Text = "10"
        '
        'chkEnableMiscontactSkip
        '
        Me.chkEnableMiscontactSkip.Location = New System.Drawing.Point(10, 206)
        Me.chkEnableMiscontactSkip.Name = "chkEnableMiscontactSkip"
        Me.chkEnableMiscontactSkip.Size = New System.Drawing.Size(170, 17)
        Me.chkEnableMiscontactSkip.TabIndex = 30
        Me.chkEnableMiscontactSkip.Text = "Skip Head Test on Miscontact"
        '
        'txtCredence
        '
        Me.txtCredence.AcceptsReturn = True
        Me.txtCredence.Enabled = False
        Me.txtCredence.Location = New System.Drawing.Point(242, 238)
        Me.txtCredence.MaxLength = 0
        Me.txtCredence.Name = "txtCredence"
        Me.txtCredence.Size = New System.Drawing.Size(71, 20)
        Me.txtCredence.TabIndex = 29
        Me.txtCredence.Text = "Text1"
        '
        'chkRetestSlider
        '
        Me.chkRetestSlider.Location = New System.Drawing.Point(10, 222)
        Me.chkRetestSlider.Name = "chkRetestSlider"
        Me.chkRetestSlider.Size = New System.Drawing.Size(292, 17)
        Me.chkRetestSlider.TabIndex = 28
        Me.chkRetestSlider.Text = "Reprobe Slider if Resistance or Contact Resistance Fails"
        '
        'txtProbesPos
        '
        Me.txtProbesPos.AcceptsReturn = True
        Me.txtProbesPos.Location = New System.Drawing.Point(12, 142)
        Me.txtProbesPos.MaxLength = 0
        Me.txtProbesPos.Name = "txtProbesPos"
        Me.txtProbesPos.Size = New System.Drawing.Size(79, 20)
        Me.txtProbesPos.TabIndex = 19
        '
        'txtOverDrive
        '
        Me.txtOverDrive.AcceptsReturn = True
        Me.txtOverDrive.Location = New System.Drawing.Point(96, 142)
        Me.txtOverDrive.MaxLength = 0
        Me.txtOverDrive.Name = "txtOverDrive"
        Me.txtOverDrive.Size = New System.Drawing.Size(71, 20)
        Me.txtOverDrive.TabIndex = 18
        '
        'cmdReadResistance
        '
        Me.cmdReadResistance.Enabled = False
        Me.cmdReadResistance.Location = New System.Drawing.Point(404, 36)
        Me.cmdReadResistance.Name = "cmdReadResistance"
        Me.cmdReadResistance.Size = New System.Drawing.Size(139, 29)
        Me.cmdReadResistance.TabIndex = 17
        Me.cmdReadResistance.Text = "Get Resistance"
        '
        'txtResMin
        '
        Me.txtResMin.AcceptsReturn = True
        Me.txtResMin.Location = New System.Drawing.Point(12, 92)
        Me.txtResMin.MaxLength = 0
        Me.txtResMin.Name = "txtResMin"
        Me.txtResMin.Size = New System.Drawing.Size(51, 20)
        Me.txtResMin.TabIndex = 16
        Me.txtResMin.Text = "Min Resistance"
        '
        'txtResMax
        '
        Me.txtResMax.AcceptsReturn = True
        Me.txtResMax.Location = New System.Drawing.Point(80, 92)
        Me.txtResMax.MaxLength = 0
        Me.txtResMax.Name = "txtResMax"
        Me.txtResMax.Size = New System.Drawing.Size(43, 20)
        Me.txtResMax.TabIndex = 15
        Me.txtResMax.Text = "Max Resistance"
        '
        'txtBias
        '
        Me.txtBias.AcceptsReturn = True
        Me.txtBias.Location = New System.Drawing.Point(196, 38)
        Me.txtBias.MaxLength = 0
        Me.txtBias.Name = "txtBias"
        Me.txtBias.Size = New System.Drawing.Size(33, 20)
        Me.txtBias.TabIndex = 14
        Me.txtBias.Text = "1"
        '
        'chkQSTReadBias
        '
        Me.chkQSTReadBias.Location = New System.Drawing.Point(12, 8)
        Me.chkQSTReadBias.Name = "chkQSTReadBias"
        Me.chkQSTReadBias.Size = New System.Drawing.Size(95, 23)
        Me.chkQSTReadBias.TabIndex = 13
        Me.chkQSTReadBias.Text = "POWER ON"
        '
        'txtMaximumdistance
        '
        Me.txtMaximumdistance.AcceptsReturn = True
        Me.txtMaximumdistance.Location = New System.Drawing.Point(254, 92)
        Me.txtMaximumdistance.MaxLength = 0
        Me.txtMaximumdistance.Name = "txtMaximumdistance"
        Me.txtMaximumdistance.Size = New System.Drawing.Size(53, 20)
        Me.txtMaximumdistance.TabIndex = 11
        Me.txtMaximumdistance.Text = "100"
        '
        'txtStepSize
        '
        Me.txtStepSize.AcceptsReturn = True
        Me.txtStepSize.Location = New System.Drawing.Point(332, 92)
        Me.txtStepSize.MaxLength = 0
        Me.txtStepSize.Name = "txtStepSize"
        Me.txtStepSize.Size = New System.Drawing.Size(59, 20)
        Me.txtStepSize.TabIndex = 10
        Me.txtStepSize.Text = "10"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(402, 416)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(141, 31)
        Me.cmdReset.TabIndex = 9
        Me.cmdReset.Text = "Reset"
        '
        'cmbMeasType
        '
        Me.cmbMeasType.Location = New System.Drawing.Point(12, 36)
        Me.cmbMeasType.Name = "cmbMeasType"
        Me.cmbMeasType.Size = New System.Drawing.Size(123, 21)
        Me.cmbMeasType.TabIndex = 51
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(498, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 11)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "CH 1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(424, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 11)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "CH 0"
        '
        '_lblRes_1
        '
        Me._lblRes_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblRes_1.Location = New System.Drawing.Point(478, 20)
        Me._lblRes_1.Name = "_lblRes_1"
        Me._lblRes_1.Size = New System.Drawing.Size(65, 15)
        Me._lblRes_1.TabIndex = 59
        Me._lblRes_1.Text = "000.0"
        Me._lblRes_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblRes_0
        '
        Me._lblRes_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblRes_0.Location = New System.Drawing.Point(404, 20)
        Me._lblRes_0.Name = "_lblRes_0"
        Me._lblRes_0.Size = New System.Drawing.Size(65, 15)
        Me._lblRes_0.TabIndex = 58
        Me._lblRes_0.Text = "000.0"
        Me._lblRes_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(256, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 15)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Wpt Offset for Probe Align"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(184, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "0 Pt Offset"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(144, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 13)
        Me.Label22.TabIndex = 53
        Me.Label22.Text = "Variation +/- (Ohm)"
        '
        '_Label12_1
        '
        Me._Label12_1.AutoSize = True
        Me._Label12_1.Location = New System.Drawing.Point(412, 334)
        Me._Label12_1.Name = "_Label12_1"
        Me._Label12_1.Size = New System.Drawing.Size(62, 13)
        Me._Label12_1.TabIndex = 36
        Me._Label12_1.Text = "Sliders CH1"
        '
        '_lblLastMainten_1
        '
        Me._lblLastMainten_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblLastMainten_1.Location = New System.Drawing.Point(476, 334)
        Me._lblLastMainten_1.Name = "_lblLastMainten_1"
        Me._lblLastMainten_1.Size = New System.Drawing.Size(65, 17)
        Me._lblLastMainten_1.TabIndex = 35
        '
        '_Label15_0
        '
        Me._Label15_0.Location = New System.Drawing.Point(90, 180)
        Me._Label15_0.Name = "_Label15_0"
        Me._Label15_0.Size = New System.Drawing.Size(143, 15)
        Me._Label15_0.TabIndex = 34
        Me._Label15_0.Text = "< Contat Resistance (Ohms) <"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(86, 242)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(154, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Maximum Number Of Reprobes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(104, 124)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Overdrive"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 74)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(115, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Valid Head Resistance"
        '
        'lblBias
        '
        Me.lblBias.Location = New System.Drawing.Point(146, 40)
        Me.lblBias.Name = "lblBias"
        Me.lblBias.Size = New System.Drawing.Size(45, 17)
        Me.lblBias.TabIndex = 25
        Me.lblBias.Text = "Bias (mA)"
        '
        'lblHoldingHeight
        '
        Me.lblHoldingHeight.Location = New System.Drawing.Point(12, 124)
        Me.lblHoldingHeight.Name = "lblHoldingHeight"
        Me.lblHoldingHeight.Size = New System.Drawing.Size(79, 13)
        Me.lblHoldingHeight.TabIndex = 24
        Me.lblHoldingHeight.Text = "Probes Location"
        '
        '_Label15_1
        '
        Me._Label15_1.Location = New System.Drawing.Point(58, 92)
        Me._Label15_1.Name = "_Label15_1"
        Me._Label15_1.Size = New System.Drawing.Size(25, 17)
        Me._Label15_1.TabIndex = 23
        Me._Label15_1.Text = "..."
        Me._Label15_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(248, 76)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Max Distance"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(334, 76)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(51, 15)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Step Size"
        '
        '_lblLastMainten_4
        '
        Me._lblLastMainten_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblLastMainten_4.Location = New System.Drawing.Point(476, 394)
        Me._lblLastMainten_4.Name = "_lblLastMainten_4"
        Me._lblLastMainten_4.Size = New System.Drawing.Size(65, 17)
        Me._lblLastMainten_4.TabIndex = 8
        '
        '_lblLastMainten_2
        '
        Me._lblLastMainten_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblLastMainten_2.Location = New System.Drawing.Point(476, 354)
        Me._lblLastMainten_2.Name = "_lblLastMainten_2"
        Me._lblLastMainten_2.Size = New System.Drawing.Size(65, 17)
        Me._lblLastMainten_2.TabIndex = 7
        '
        '_lblLastMainten_3
        '
        Me._lblLastMainten_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblLastMainten_3.Location = New System.Drawing.Point(476, 374)
        Me._lblLastMainten_3.Name = "_lblLastMainten_3"
        Me._lblLastMainten_3.Size = New System.Drawing.Size(65, 17)
        Me._lblLastMainten_3.TabIndex = 6
        '
        '_lblLastMainten_0
        '
        Me._lblLastMainten_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblLastMainten_0.Location = New System.Drawing.Point(476, 314)
        Me._lblLastMainten_0.Name = "_lblLastMainten_0"
        Me._lblLastMainten_0.Size = New System.Drawing.Size(65, 17)
        Me._lblLastMainten_0.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(424, 292)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 21)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Probe Card Lifetime"
        '
        '_Label12_5
        '
        Me._Label12_5.Location = New System.Drawing.Point(430, 394)
        Me._Label12_5.Name = "_Label12_5"
        Me._Label12_5.Size = New System.Drawing.Size(45, 17)
        Me._Label12_5.TabIndex = 3
        Me._Label12_5.Text = "Days"
        '
        '_Label12_4
        '
        Me._Label12_4.Location = New System.Drawing.Point(430, 354)
        Me._Label12_4.Name = "_Label12_4"
        Me._Label12_4.Size = New System.Drawing.Size(45, 17)
        Me._Label12_4.TabIndex = 2
        Me._Label12_4.Text = "Minutes"
        '
        '_Label12_3
        '
        Me._Label12_3.Location = New System.Drawing.Point(430, 374)
        Me._Label12_3.Name = "_Label12_3"
        Me._Label12_3.Size = New System.Drawing.Size(45, 17)
        Me._Label12_3.TabIndex = 1
        Me._Label12_3.Text = "Hours"
        '
        '_Label12_0
        '
        Me._Label12_0.AutoSize = True
        Me._Label12_0.Location = New System.Drawing.Point(412, 314)
        Me._Label12_0.Name = "_Label12_0"
        Me._Label12_0.Size = New System.Drawing.Size(62, 13)
        Me._Label12_0.TabIndex = 0
        Me._Label12_0.Text = "Sliders CH0"
        '
        'frmProbeCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 505)
        Me.Controls.Add(Me.txtWOffsetForProbeAlign)
        Me.Controls.Add(Me.txtZeroPointOffset)
        Me.Controls.Add(Me.txtVariation)
        Me.Controls.Add(Me.PBarSave)
        Me.Controls.Add(Me.frameMaintain)
        Me.Controls.Add(Me.chkEnableCheck)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtContactMin)
        Me.Controls.Add(Me.txtContactMax)
        Me.Controls.Add(Me.chkEnableMiscontactSkip)
        Me.Controls.Add(Me.txtCredence)
        Me.Controls.Add(Me.chkRetestSlider)
        Me.Controls.Add(Me.cmdFindFirstContact)
        Me.Controls.Add(Me.txtProbesPos)
        Me.Controls.Add(Me.txtOverDrive)
        Me.Controls.Add(Me.cmdReadResistance)
        Me.Controls.Add(Me.txtResMin)
        Me.Controls.Add(Me.txtResMax)
        Me.Controls.Add(Me.txtBias)
        Me.Controls.Add(Me.chkQSTReadBias)
        Me.Controls.Add(Me.cmdCalculateProbeHeight)
        Me.Controls.Add(Me.txtMaximumdistance)
        Me.Controls.Add(Me.txtStepSize)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmbMeasType)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me._lblRes_1)
        Me.Controls.Add(Me._lblRes_0)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me._Label12_1)
        Me.Controls.Add(Me._lblLastMainten_1)
        Me.Controls.Add(Me._Label15_0)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblBias)
        Me.Controls.Add(Me.lblHoldingHeight)
        Me.Controls.Add(Me._Label15_1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me._lblLastMainten_4)
        Me.Controls.Add(Me._lblLastMainten_2)
        Me.Controls.Add(Me._lblLastMainten_3)
        Me.Controls.Add(Me._lblLastMainten_0)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me._Label12_5)
        Me.Controls.Add(Me._Label12_4)
        Me.Controls.Add(Me._Label12_3)
        Me.Controls.Add(Me._Label12_0)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(107, 103)
        Me.Name = "frmProbeCard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Probe Card Maintanence"
        Me.frameMaintain.ResumeLayout(False)
        Me.frameMaintain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
