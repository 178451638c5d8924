<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProbeCard
	Inherits System.Windows.Forms.Form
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
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents cmdAlignmentMenu As System.Windows.Forms.Button
	Public WithEvents txt2ndBumpYOffset As System.Windows.Forms.TextBox
	Public WithEvents cmdCalcArmTilt As System.Windows.Forms.Button
	Public WithEvents cmdCalc2ndBumpOffset As System.Windows.Forms.Button
	Public WithEvents txtProbeCardYLocation As System.Windows.Forms.TextBox
	Public WithEvents cmdCalcYProbePos As System.Windows.Forms.Button
	Public WithEvents txtZHeight As System.Windows.Forms.TextBox
	Public WithEvents txtZeroPointOffset As System.Windows.Forms.TextBox
	Public WithEvents txtProbesHeight As System.Windows.Forms.TextBox
	Public WithEvents cmdCalculateProbeHeight As System.Windows.Forms.Button
	Public WithEvents txtZOffsetForBarAdjust As System.Windows.Forms.TextBox
	Public WithEvents txtArmTilt As System.Windows.Forms.TextBox
	Public WithEvents txtProbeHeightY As System.Windows.Forms.TextBox
	Public WithEvents Label24 As System.Windows.Forms.Label
	Public WithEvents Label19 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents lblHoldingHeight As System.Windows.Forms.Label
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label21 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cmdMoveNSliders As System.Windows.Forms.Button
	Public WithEvents txtStepSize As System.Windows.Forms.TextBox
	Public WithEvents txtMaximumdistance As System.Windows.Forms.TextBox
	Public WithEvents txtResMax As System.Windows.Forms.TextBox
	Public WithEvents txtResMin As System.Windows.Forms.TextBox
	Public WithEvents cmdFindFirstContact As System.Windows.Forms.Button
	Public WithEvents txtVariation As System.Windows.Forms.TextBox
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents _Label15_1 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label22 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdReadResistance As System.Windows.Forms.Button
	Public WithEvents chkQSTReadBias As System.Windows.Forms.CheckBox
	Public WithEvents txtBias As System.Windows.Forms.TextBox
	Public WithEvents cmbMeasType As System.Windows.Forms.ComboBox
	Public WithEvents lbl1 As System.Windows.Forms.Label
	Public WithEvents lbl0 As System.Windows.Forms.Label
	Public WithEvents _lblRes_1 As System.Windows.Forms.Label
	Public WithEvents _lblRes_0 As System.Windows.Forms.Label
	Public WithEvents lblBias As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtSkipDistance As System.Windows.Forms.TextBox
	Public WithEvents cmdCorrectProbePos As System.Windows.Forms.Button
	Public WithEvents lstSeekOutput As System.Windows.Forms.ListBox
	Public WithEvents txtStep As System.Windows.Forms.TextBox
	Public WithEvents txtMaximumOffset As System.Windows.Forms.TextBox
	Public WithEvents cmdSeekNow As System.Windows.Forms.Button
	Public WithEvents cmbTrigger As System.Windows.Forms.ComboBox
	Public WithEvents txtResult As System.Windows.Forms.TextBox
	Public WithEvents lblSkipdistance As System.Windows.Forms.Label
	Public WithEvents Label26 As System.Windows.Forms.Label
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	Public WithEvents Label25 As System.Windows.Forms.Label
	Public WithEvents fmePadSeek As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProbeCard))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.cmdAlignmentMenu = New System.Windows.Forms.Button()
Me.txt2ndBumpYOffset = New System.Windows.Forms.TextBox()
Me.txtProbeCardYLocation = New System.Windows.Forms.TextBox()
Me.cmdCalcYProbePos = New System.Windows.Forms.Button()
Me.cmdCalculateProbeHeight = New System.Windows.Forms.Button()
Me.cmdFindFirstContact = New System.Windows.Forms.Button()
Me.PBarSave = New System.Windows.Forms.ProgressBar()
Me.Frame3 = New System.Windows.Forms.GroupBox()
Me.cmdCalcArmTilt = New System.Windows.Forms.Button()
Me.cmdCalc2ndBumpOffset = New System.Windows.Forms.Button()
Me.txtZHeight = New System.Windows.Forms.TextBox()
Me.txtZeroPointOffset = New System.Windows.Forms.TextBox()
Me.txtProbesHeight = New System.Windows.Forms.TextBox()
Me.txtZOffsetForBarAdjust = New System.Windows.Forms.TextBox()
Me.txtArmTilt = New System.Windows.Forms.TextBox()
Me.txtProbeHeightY = New System.Windows.Forms.TextBox()
Me.Label24 = New System.Windows.Forms.Label()
Me.Label19 = New System.Windows.Forms.Label()
Me.Label16 = New System.Windows.Forms.Label()
Me.lblHoldingHeight = New System.Windows.Forms.Label()
Me._Label2_1 = New System.Windows.Forms.Label()
Me.Label1 = New System.Windows.Forms.Label()
Me.Label4 = New System.Windows.Forms.Label()
Me.Label21 = New System.Windows.Forms.Label()
Me.Frame2 = New System.Windows.Forms.GroupBox()
Me.cmdMoveNSliders = New System.Windows.Forms.Button()
Me.txtStepSize = New System.Windows.Forms.TextBox()
Me.txtMaximumdistance = New System.Windows.Forms.TextBox()
Me.txtResMax = New System.Windows.Forms.TextBox()
Me.txtResMin = New System.Windows.Forms.TextBox()
Me.txtVariation = New System.Windows.Forms.TextBox()
Me.Label18 = New System.Windows.Forms.Label()
Me.Label17 = New System.Windows.Forms.Label()
Me._Label15_1 = New System.Windows.Forms.Label()
Me.Label14 = New System.Windows.Forms.Label()
Me.Label22 = New System.Windows.Forms.Label()
Me.Frame1 = New System.Windows.Forms.GroupBox()
Me.cmdReadResistance = New System.Windows.Forms.Button()
Me.chkQSTReadBias = New System.Windows.Forms.CheckBox()
Me.txtBias = New System.Windows.Forms.TextBox()
Me.cmbMeasType = New System.Windows.Forms.ComboBox()
Me.lbl1 = New System.Windows.Forms.Label()
Me.lbl0 = New System.Windows.Forms.Label()
Me._lblRes_1 = New System.Windows.Forms.Label()
Me._lblRes_0 = New System.Windows.Forms.Label()
Me.lblBias = New System.Windows.Forms.Label()
Me.cmdCloseForm = New System.Windows.Forms.Button()
Me.cmdSave = New System.Windows.Forms.Button()
Me.fmePadSeek = New System.Windows.Forms.GroupBox()
Me.txtSkipDistance = New System.Windows.Forms.TextBox()
Me.cmdCorrectProbePos = New System.Windows.Forms.Button()
Me.lstSeekOutput = New System.Windows.Forms.ListBox()
Me.txtStep = New System.Windows.Forms.TextBox()
Me.txtMaximumOffset = New System.Windows.Forms.TextBox()
Me.cmdSeekNow = New System.Windows.Forms.Button()
Me.cmbTrigger = New System.Windows.Forms.ComboBox()
Me.txtResult = New System.Windows.Forms.TextBox()
Me.lblSkipdistance = New System.Windows.Forms.Label()
Me.Label26 = New System.Windows.Forms.Label()
Me._Label2_0 = New System.Windows.Forms.Label()
Me.Label25 = New System.Windows.Forms.Label()
Me.Frame3.SuspendLayout()
Me.Frame2.SuspendLayout()
Me.Frame1.SuspendLayout()
Me.fmePadSeek.SuspendLayout()
Me.SuspendLayout()
'
'cmdAlignmentMenu
'
Me.cmdAlignmentMenu.Image = CType(resources.GetObject("cmdAlignmentMenu.Image"), System.Drawing.Image)
Me.cmdAlignmentMenu.Location = New System.Drawing.Point(410, 346)
Me.cmdAlignmentMenu.Name = "cmdAlignmentMenu"
Me.cmdAlignmentMenu.Size = New System.Drawing.Size(37, 37)
Me.cmdAlignmentMenu.TabIndex = 47
Me.cmdAlignmentMenu.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmdAlignmentMenu, "Barcont Alignment Menu")
'
'txt2ndBumpYOffset
'
Me.txt2ndBumpYOffset.AcceptsReturn = True
Me.txt2ndBumpYOffset.Location = New System.Drawing.Point(328, 62)
Me.txt2ndBumpYOffset.MaxLength = 0
Me.txt2ndBumpYOffset.Name = "txt2ndBumpYOffset"
Me.txt2ndBumpYOffset.Size = New System.Drawing.Size(65, 20)
Me.txt2ndBumpYOffset.TabIndex = 44
Me.txt2ndBumpYOffset.Text = "0"
Me.ToolTip1.SetToolTip(Me.txt2ndBumpYOffset, "Dont forget to take into account 1st head offset, defined in bar setup.")
'
'txtProbeCardYLocation
'
Me.txtProbeCardYLocation.AcceptsReturn = True
Me.txtProbeCardYLocation.Location = New System.Drawing.Point(328, 38)
Me.txtProbeCardYLocation.MaxLength = 0
Me.txtProbeCardYLocation.Name = "txtProbeCardYLocation"
Me.txtProbeCardYLocation.Size = New System.Drawing.Size(65, 20)
Me.txtProbeCardYLocation.TabIndex = 41
Me.txtProbeCardYLocation.Text = "0"
Me.ToolTip1.SetToolTip(Me.txtProbeCardYLocation, "Dont forget to take into account 1st head offset, defined in bar setup.")
'
'cmdCalcYProbePos
'
Me.cmdCalcYProbePos.Location = New System.Drawing.Point(406, 34)
Me.cmdCalcYProbePos.Name = "cmdCalcYProbePos"
Me.cmdCalcYProbePos.Size = New System.Drawing.Size(153, 25)
Me.cmdCalcYProbePos.TabIndex = 27
Me.cmdCalcYProbePos.Text = "Calculate Probe Y Location"
Me.ToolTip1.SetToolTip(Me.cmdCalcYProbePos, "Warning! New procedure requires bar height to be set.")
'
'cmdCalculateProbeHeight
'
Me.cmdCalculateProbeHeight.Location = New System.Drawing.Point(406, 10)
Me.cmdCalculateProbeHeight.Name = "cmdCalculateProbeHeight"
Me.cmdCalculateProbeHeight.Size = New System.Drawing.Size(153, 25)
Me.cmdCalculateProbeHeight.TabIndex = 31
Me.cmdCalculateProbeHeight.Text = "Calculate Probe Height"
Me.ToolTip1.SetToolTip(Me.cmdCalculateProbeHeight, "Warning! New procedure requires bar height to be set.")
'
'cmdFindFirstContact
'
Me.cmdFindFirstContact.Enabled = False
Me.cmdFindFirstContact.Location = New System.Drawing.Point(406, 14)
Me.cmdFindFirstContact.Name = "cmdFindFirstContact"
Me.cmdFindFirstContact.Size = New System.Drawing.Size(153, 29)
Me.cmdFindFirstContact.TabIndex = 15
Me.cmdFindFirstContact.Text = "Find Point of First Contact"
Me.ToolTip1.SetToolTip(Me.cmdFindFirstContact, "Warning! New procedure requires bar height to be set.")
'
'PBarSave
'
Me.PBarSave.Location = New System.Drawing.Point(456, 326)
Me.PBarSave.Name = "PBarSave"
Me.PBarSave.Size = New System.Drawing.Size(115, 19)
Me.PBarSave.TabIndex = 46
Me.PBarSave.Visible = False
'
'Frame3
'
Me.Frame3.Controls.Add(Me.txt2ndBumpYOffset)
Me.Frame3.Controls.Add(Me.cmdCalcArmTilt)
Me.Frame3.Controls.Add(Me.cmdCalc2ndBumpOffset)
Me.Frame3.Controls.Add(Me.txtProbeCardYLocation)
Me.Frame3.Controls.Add(Me.cmdCalcYProbePos)
Me.Frame3.Controls.Add(Me.txtZHeight)
Me.Frame3.Controls.Add(Me.txtZeroPointOffset)
Me.Frame3.Controls.Add(Me.txtProbesHeight)
Me.Frame3.Controls.Add(Me.cmdCalculateProbeHeight)
Me.Frame3.Controls.Add(Me.txtZOffsetForBarAdjust)
Me.Frame3.Controls.Add(Me.txtArmTilt)
Me.Frame3.Controls.Add(Me.txtProbeHeightY)
Me.Frame3.Controls.Add(Me.Label24)
Me.Frame3.Controls.Add(Me.Label19)
Me.Frame3.Controls.Add(Me.Label16)
Me.Frame3.Controls.Add(Me.lblHoldingHeight)
Me.Frame3.Controls.Add(Me._Label2_1)
Me.Frame3.Controls.Add(Me.Label1)
Me.Frame3.Controls.Add(Me.Label4)
Me.Frame3.Controls.Add(Me.Label21)
Me.Frame3.Location = New System.Drawing.Point(4, 130)
Me.Frame3.Name = "Frame3"
Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
Me.Frame3.Size = New System.Drawing.Size(567, 111)
Me.Frame3.TabIndex = 25
Me.Frame3.TabStop = False
Me.Frame3.Text = "Probe Card Positions"
'
'cmdCalcArmTilt
'
Me.cmdCalcArmTilt.Location = New System.Drawing.Point(406, 82)
Me.cmdCalcArmTilt.Name = "cmdCalcArmTilt"
Me.cmdCalcArmTilt.Size = New System.Drawing.Size(153, 25)
Me.cmdCalcArmTilt.TabIndex = 26
Me.cmdCalcArmTilt.Text = "Calculate Arm Tilt"
'
'cmdCalc2ndBumpOffset
'
Me.cmdCalc2ndBumpOffset.Location = New System.Drawing.Point(406, 58)
Me.cmdCalc2ndBumpOffset.Name = "cmdCalc2ndBumpOffset"
Me.cmdCalc2ndBumpOffset.Size = New System.Drawing.Size(153, 25)
Me.cmdCalc2ndBumpOffset.TabIndex = 43
Me.cmdCalc2ndBumpOffset.Text = "Calculate 2nd Bump Y Offset"
'
'txtZHeight
'
Me.txtZHeight.AcceptsReturn = True
Me.txtZHeight.Location = New System.Drawing.Point(124, 14)
Me.txtZHeight.MaxLength = 0
Me.txtZHeight.Name = "txtZHeight"
Me.txtZHeight.Size = New System.Drawing.Size(65, 20)
Me.txtZHeight.TabIndex = 34
'
'txtZeroPointOffset
'
Me.txtZeroPointOffset.AcceptsReturn = True
Me.txtZeroPointOffset.Location = New System.Drawing.Point(124, 62)
Me.txtZeroPointOffset.MaxLength = 0
Me.txtZeroPointOffset.Name = "txtZeroPointOffset"
Me.txtZeroPointOffset.Size = New System.Drawing.Size(65, 20)
Me.txtZeroPointOffset.TabIndex = 33
Me.txtZeroPointOffset.Text = "0"
'
'txtProbesHeight
'
Me.txtProbesHeight.AcceptsReturn = True
Me.txtProbesHeight.Location = New System.Drawing.Point(328, 14)
Me.txtProbesHeight.MaxLength = 0
Me.txtProbesHeight.Name = "txtProbesHeight"
Me.txtProbesHeight.Size = New System.Drawing.Size(65, 20)
Me.txtProbesHeight.TabIndex = 32
'
'txtZOffsetForBarAdjust
'
Me.txtZOffsetForBarAdjust.AcceptsReturn = True
Me.txtZOffsetForBarAdjust.Location = New System.Drawing.Point(124, 38)
Me.txtZOffsetForBarAdjust.MaxLength = 0
Me.txtZOffsetForBarAdjust.Name = "txtZOffsetForBarAdjust"
Me.txtZOffsetForBarAdjust.Size = New System.Drawing.Size(65, 20)
Me.txtZOffsetForBarAdjust.TabIndex = 30
'
'txtArmTilt
'
Me.txtArmTilt.AcceptsReturn = True
Me.txtArmTilt.Location = New System.Drawing.Point(328, 86)
Me.txtArmTilt.MaxLength = 0
Me.txtArmTilt.Name = "txtArmTilt"
Me.txtArmTilt.Size = New System.Drawing.Size(65, 20)
Me.txtArmTilt.TabIndex = 29
Me.txtArmTilt.Text = "0"
'
'txtProbeHeightY
'
Me.txtProbeHeightY.AcceptsReturn = True
Me.txtProbeHeightY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.txtProbeHeightY.Location = New System.Drawing.Point(124, 86)
Me.txtProbeHeightY.MaxLength = 0
Me.txtProbeHeightY.Name = "txtProbeHeightY"
Me.txtProbeHeightY.Size = New System.Drawing.Size(65, 20)
Me.txtProbeHeightY.TabIndex = 28
'
'Label24
'
Me.Label24.AutoSize = True
Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label24.Location = New System.Drawing.Point(232, 66)
Me.Label24.Name = "Label24"
Me.Label24.Size = New System.Drawing.Size(96, 13)
Me.Label24.TabIndex = 45
Me.Label24.Text = "2nd Bump Y Offset"
'
'Label19
'
Me.Label19.AutoSize = True
Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label19.Location = New System.Drawing.Point(260, 42)
Me.Label19.Name = "Label19"
Me.Label19.Size = New System.Drawing.Size(58, 13)
Me.Label19.TabIndex = 42
Me.Label19.Text = "Y Location"
'
'Label16
'
Me.Label16.AutoSize = True
Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label16.Location = New System.Drawing.Point(8, 66)
Me.Label16.Name = "Label16"
Me.Label16.Size = New System.Drawing.Size(57, 13)
Me.Label16.TabIndex = 40
Me.Label16.Text = "0 Pt Offset"
'
'lblHoldingHeight
'
Me.lblHoldingHeight.AutoSize = True
Me.lblHoldingHeight.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHoldingHeight.Location = New System.Drawing.Point(260, 16)
Me.lblHoldingHeight.Name = "lblHoldingHeight"
Me.lblHoldingHeight.Size = New System.Drawing.Size(69, 13)
Me.lblHoldingHeight.TabIndex = 39
Me.lblHoldingHeight.Text = "Probe Height"
'
'_Label2_1
'
Me._Label2_1.AutoSize = True
Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
Me._Label2_1.Location = New System.Drawing.Point(8, 16)
Me._Label2_1.Name = "_Label2_1"
Me._Label2_1.Size = New System.Drawing.Size(45, 13)
Me._Label2_1.TabIndex = 38
Me._Label2_1.Text = "ZHeight"
'
'Label1
'
Me.Label1.AutoSize = True
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(8, 40)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(90, 13)
Me.Label1.TabIndex = 37
Me.Label1.Text = "0 Pt for Alignment"
'
'Label4
'
Me.Label4.AutoSize = True
Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label4.Location = New System.Drawing.Point(250, 90)
Me.Label4.Name = "Label4"
Me.Label4.Size = New System.Drawing.Size(80, 13)
Me.Label4.TabIndex = 36
Me.Label4.Text = "Arm Tilt (/10^6)"
'
'Label21
'
Me.Label21.AutoSize = True
Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label21.Location = New System.Drawing.Point(8, 90)
Me.Label21.Name = "Label21"
Me.Label21.Size = New System.Drawing.Size(93, 13)
Me.Label21.TabIndex = 35
Me.Label21.Text = "Probe Height @ Y"
'
'Frame2
'
Me.Frame2.Controls.Add(Me.cmdMoveNSliders)
Me.Frame2.Controls.Add(Me.txtStepSize)
Me.Frame2.Controls.Add(Me.txtMaximumdistance)
Me.Frame2.Controls.Add(Me.txtResMax)
Me.Frame2.Controls.Add(Me.txtResMin)
Me.Frame2.Controls.Add(Me.cmdFindFirstContact)
Me.Frame2.Controls.Add(Me.txtVariation)
Me.Frame2.Controls.Add(Me.Label18)
Me.Frame2.Controls.Add(Me.Label17)
Me.Frame2.Controls.Add(Me._Label15_1)
Me.Frame2.Controls.Add(Me.Label14)
Me.Frame2.Controls.Add(Me.Label22)
Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Frame2.Location = New System.Drawing.Point(4, 48)
Me.Frame2.Name = "Frame2"
Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
Me.Frame2.Size = New System.Drawing.Size(567, 81)
Me.Frame2.TabIndex = 12
Me.Frame2.TabStop = False
Me.Frame2.Text = "Detect Contact"
'
'cmdMoveNSliders
'
Me.cmdMoveNSliders.Location = New System.Drawing.Point(406, 46)
Me.cmdMoveNSliders.Name = "cmdMoveNSliders"
Me.cmdMoveNSliders.Size = New System.Drawing.Size(153, 29)
Me.cmdMoveNSliders.TabIndex = 14
Me.cmdMoveNSliders.Text = "Move N Sliders"
'
'txtStepSize
'
Me.txtStepSize.AcceptsReturn = True
Me.txtStepSize.Location = New System.Drawing.Point(212, 58)
Me.txtStepSize.MaxLength = 0
Me.txtStepSize.Name = "txtStepSize"
Me.txtStepSize.Size = New System.Drawing.Size(63, 20)
Me.txtStepSize.TabIndex = 19
Me.txtStepSize.Text = "10"
'
'txtMaximumdistance
'
Me.txtMaximumdistance.AcceptsReturn = True
Me.txtMaximumdistance.Location = New System.Drawing.Point(126, 56)
Me.txtMaximumdistance.MaxLength = 0
Me.txtMaximumdistance.Name = "txtMaximumdistance"
Me.txtMaximumdistance.Size = New System.Drawing.Size(65, 20)
Me.txtMaximumdistance.TabIndex = 18
Me.txtMaximumdistance.Text = "100"
'
'txtResMax
'
Me.txtResMax.AcceptsReturn = True
Me.txtResMax.Location = New System.Drawing.Point(212, 16)
Me.txtResMax.MaxLength = 0
Me.txtResMax.Name = "txtResMax"
Me.txtResMax.Size = New System.Drawing.Size(63, 20)
Me.txtResMax.TabIndex = 17
Me.txtResMax.Text = "Max Resistance"
'
'txtResMin
'
Me.txtResMin.AcceptsReturn = True
Me.txtResMin.Location = New System.Drawing.Point(126, 16)
Me.txtResMin.MaxLength = 0
Me.txtResMin.Name = "txtResMin"
Me.txtResMin.Size = New System.Drawing.Size(65, 20)
Me.txtResMin.TabIndex = 16
Me.txtResMin.Text = "Min Resistance"
'
'txtVariation
'
Me.txtVariation.AcceptsReturn = True
Me.txtVariation.Location = New System.Drawing.Point(126, 36)
Me.txtVariation.MaxLength = 0
Me.txtVariation.Name = "txtVariation"
Me.txtVariation.Size = New System.Drawing.Size(65, 20)
Me.txtVariation.TabIndex = 13
'
'Label18
'
Me.Label18.AutoSize = True
Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label18.Location = New System.Drawing.Point(198, 60)
Me.Label18.Name = "Label18"
Me.Label18.Size = New System.Drawing.Size(12, 13)
Me.Label18.TabIndex = 24
Me.Label18.Text = "/"
'
'Label17
'
Me.Label17.AutoSize = True
Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label17.Location = New System.Drawing.Point(6, 58)
Me.Label17.Name = "Label17"
Me.Label17.Size = New System.Drawing.Size(105, 13)
Me.Label17.TabIndex = 23
Me.Label17.Text = "Max Distance / Step"
'
'_Label15_1
'
Me._Label15_1.AutoSize = True
Me._Label15_1.ForeColor = System.Drawing.SystemColors.ControlText
Me._Label15_1.Location = New System.Drawing.Point(195, 18)
Me._Label15_1.Name = "_Label15_1"
Me._Label15_1.Size = New System.Drawing.Size(16, 13)
Me._Label15_1.TabIndex = 22
Me._Label15_1.Text = "..."
Me._Label15_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'Label14
'
Me.Label14.AutoSize = True
Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label14.Location = New System.Drawing.Point(6, 18)
Me.Label14.Name = "Label14"
Me.Label14.Size = New System.Drawing.Size(117, 13)
Me.Label14.TabIndex = 21
Me.Label14.Text = "Valid Resistance (Ohm)"
'
'Label22
'
Me.Label22.AutoSize = True
Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label22.Location = New System.Drawing.Point(6, 38)
Me.Label22.Name = "Label22"
Me.Label22.Size = New System.Drawing.Size(96, 13)
Me.Label22.TabIndex = 20
Me.Label22.Text = "Variation +/- (Ohm)"
'
'Frame1
'
Me.Frame1.Controls.Add(Me.cmdReadResistance)
Me.Frame1.Controls.Add(Me.chkQSTReadBias)
Me.Frame1.Controls.Add(Me.txtBias)
Me.Frame1.Controls.Add(Me.cmbMeasType)
Me.Frame1.Controls.Add(Me.lbl1)
Me.Frame1.Controls.Add(Me.lbl0)
Me.Frame1.Controls.Add(Me._lblRes_1)
Me.Frame1.Controls.Add(Me._lblRes_0)
Me.Frame1.Controls.Add(Me.lblBias)
Me.Frame1.Location = New System.Drawing.Point(4, 2)
Me.Frame1.Name = "Frame1"
Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
Me.Frame1.Size = New System.Drawing.Size(567, 45)
Me.Frame1.TabIndex = 2
Me.Frame1.TabStop = False
Me.Frame1.Text = "Measure Resistance"
'
'cmdReadResistance
'
Me.cmdReadResistance.Enabled = False
Me.cmdReadResistance.Location = New System.Drawing.Point(312, 10)
Me.cmdReadResistance.Name = "cmdReadResistance"
Me.cmdReadResistance.Size = New System.Drawing.Size(105, 31)
Me.cmdReadResistance.TabIndex = 7
Me.cmdReadResistance.Text = "Get Resistance"
'
'chkQSTReadBias
'
Me.chkQSTReadBias.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
Me.chkQSTReadBias.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkQSTReadBias.Location = New System.Drawing.Point(230, 20)
Me.chkQSTReadBias.Name = "chkQSTReadBias"
Me.chkQSTReadBias.Size = New System.Drawing.Size(73, 17)
Me.chkQSTReadBias.TabIndex = 5
Me.chkQSTReadBias.Text = "Power ON"
Me.chkQSTReadBias.UseVisualStyleBackColor = False
'
'txtBias
'
Me.txtBias.AcceptsReturn = True
Me.txtBias.Location = New System.Drawing.Point(182, 18)
Me.txtBias.MaxLength = 0
Me.txtBias.Name = "txtBias"
Me.txtBias.Size = New System.Drawing.Size(33, 20)
Me.txtBias.TabIndex = 4
Me.txtBias.Text = "0.1"
'
'cmbMeasType
'
Me.cmbMeasType.Location = New System.Drawing.Point(6, 16)
Me.cmbMeasType.Name = "cmbMeasType"
Me.cmbMeasType.Size = New System.Drawing.Size(123, 21)
Me.cmbMeasType.TabIndex = 3
'
'lbl1
'
Me.lbl1.AutoSize = True
Me.lbl1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lbl1.Location = New System.Drawing.Point(518, 10)
Me.lbl1.Name = "lbl1"
Me.lbl1.Size = New System.Drawing.Size(31, 13)
Me.lbl1.TabIndex = 11
Me.lbl1.Text = "CH 1"
'
'lbl0
'
Me.lbl0.AutoSize = True
Me.lbl0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lbl0.Location = New System.Drawing.Point(444, 10)
Me.lbl0.Name = "lbl0"
Me.lbl0.Size = New System.Drawing.Size(31, 13)
Me.lbl0.TabIndex = 10
Me.lbl0.Text = "CH 0"
'
'_lblRes_1
'
Me._lblRes_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me._lblRes_1.Location = New System.Drawing.Point(498, 24)
Me._lblRes_1.Name = "_lblRes_1"
Me._lblRes_1.Size = New System.Drawing.Size(65, 15)
Me._lblRes_1.TabIndex = 9
Me._lblRes_1.Text = "000.0"
Me._lblRes_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'_lblRes_0
'
Me._lblRes_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me._lblRes_0.Location = New System.Drawing.Point(424, 24)
Me._lblRes_0.Name = "_lblRes_0"
Me._lblRes_0.Size = New System.Drawing.Size(65, 15)
Me._lblRes_0.TabIndex = 8
Me._lblRes_0.Text = "000.0"
Me._lblRes_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblBias
'
Me.lblBias.AutoSize = True
Me.lblBias.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblBias.Location = New System.Drawing.Point(134, 22)
Me.lblBias.Name = "lblBias"
Me.lblBias.Size = New System.Drawing.Size(51, 13)
Me.lblBias.TabIndex = 6
Me.lblBias.Text = "Bias (mA)"
'
'cmdCloseForm
'
Me.cmdCloseForm.Location = New System.Drawing.Point(502, 346)
Me.cmdCloseForm.Name = "cmdCloseForm"
Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
Me.cmdCloseForm.TabIndex = 1
Me.cmdCloseForm.Text = "Close"
'
'cmdSave
'
Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
Me.cmdSave.Location = New System.Drawing.Point(456, 346)
Me.cmdSave.Name = "cmdSave"
Me.cmdSave.Size = New System.Drawing.Size(37, 37)
Me.cmdSave.TabIndex = 0
Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
'
'fmePadSeek
'
Me.fmePadSeek.Controls.Add(Me.txtSkipDistance)
Me.fmePadSeek.Controls.Add(Me.cmdCorrectProbePos)
Me.fmePadSeek.Controls.Add(Me.lstSeekOutput)
Me.fmePadSeek.Controls.Add(Me.txtStep)
Me.fmePadSeek.Controls.Add(Me.txtMaximumOffset)
Me.fmePadSeek.Controls.Add(Me.cmdSeekNow)
Me.fmePadSeek.Controls.Add(Me.cmbTrigger)
Me.fmePadSeek.Controls.Add(Me.txtResult)
Me.fmePadSeek.Controls.Add(Me.lblSkipdistance)
Me.fmePadSeek.Controls.Add(Me.Label26)
Me.fmePadSeek.Controls.Add(Me._Label2_0)
Me.fmePadSeek.Controls.Add(Me.Label25)
Me.fmePadSeek.Location = New System.Drawing.Point(4, 242)
Me.fmePadSeek.Name = "fmePadSeek"
Me.fmePadSeek.Padding = New System.Windows.Forms.Padding(0)
Me.fmePadSeek.Size = New System.Drawing.Size(567, 101)
Me.fmePadSeek.TabIndex = 48
Me.fmePadSeek.TabStop = False
Me.fmePadSeek.Text = "Pad Seek"
'
'txtSkipDistance
'
Me.txtSkipDistance.AcceptsReturn = True
Me.txtSkipDistance.Location = New System.Drawing.Point(92, 76)
Me.txtSkipDistance.MaxLength = 0
Me.txtSkipDistance.Name = "txtSkipDistance"
Me.txtSkipDistance.Size = New System.Drawing.Size(75, 20)
Me.txtSkipDistance.TabIndex = 59
Me.txtSkipDistance.Text = "Text1"
'
'cmdCorrectProbePos
'
Me.cmdCorrectProbePos.Location = New System.Drawing.Point(460, 46)
Me.cmdCorrectProbePos.Name = "cmdCorrectProbePos"
Me.cmdCorrectProbePos.Size = New System.Drawing.Size(99, 29)
Me.cmdCorrectProbePos.TabIndex = 50
Me.cmdCorrectProbePos.Text = "Apply Offset"
'
'lstSeekOutput
'
Me.lstSeekOutput.Location = New System.Drawing.Point(214, 12)
Me.lstSeekOutput.Name = "lstSeekOutput"
Me.lstSeekOutput.Size = New System.Drawing.Size(179, 82)
Me.lstSeekOutput.TabIndex = 55
'
'txtStep
'
Me.txtStep.AcceptsReturn = True
Me.txtStep.Location = New System.Drawing.Point(92, 54)
Me.txtStep.MaxLength = 0
Me.txtStep.Name = "txtStep"
Me.txtStep.Size = New System.Drawing.Size(75, 20)
Me.txtStep.TabIndex = 54
Me.txtStep.Text = "Text1"
'
'txtMaximumOffset
'
Me.txtMaximumOffset.AcceptsReturn = True
Me.txtMaximumOffset.Location = New System.Drawing.Point(92, 34)
Me.txtMaximumOffset.MaxLength = 0
Me.txtMaximumOffset.Name = "txtMaximumOffset"
Me.txtMaximumOffset.Size = New System.Drawing.Size(75, 20)
Me.txtMaximumOffset.TabIndex = 53
Me.txtMaximumOffset.Text = "Text1"
'
'cmdSeekNow
'
Me.cmdSeekNow.Location = New System.Drawing.Point(406, 16)
Me.cmdSeekNow.Name = "cmdSeekNow"
Me.cmdSeekNow.Size = New System.Drawing.Size(153, 29)
Me.cmdSeekNow.TabIndex = 52
Me.cmdSeekNow.Text = "Seek Now!"
'
'cmbTrigger
'
Me.cmbTrigger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmbTrigger.Enabled = False
Me.cmbTrigger.Items.AddRange(New Object() {"Never", "Every START", "Every BAR"})
Me.cmbTrigger.Location = New System.Drawing.Point(92, 12)
Me.cmbTrigger.Name = "cmbTrigger"
Me.cmbTrigger.Size = New System.Drawing.Size(75, 21)
Me.cmbTrigger.TabIndex = 51
'
'txtResult
'
Me.txtResult.AcceptsReturn = True
Me.txtResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.txtResult.Location = New System.Drawing.Point(412, 52)
Me.txtResult.MaxLength = 0
Me.txtResult.Name = "txtResult"
Me.txtResult.Size = New System.Drawing.Size(45, 20)
Me.txtResult.TabIndex = 49
Me.txtResult.Text = "0"
Me.txtResult.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'lblSkipdistance
'
Me.lblSkipdistance.AutoSize = True
Me.lblSkipdistance.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblSkipdistance.Location = New System.Drawing.Point(12, 80)
Me.lblSkipdistance.Name = "lblSkipdistance"
Me.lblSkipdistance.Size = New System.Drawing.Size(73, 13)
Me.lblSkipdistance.TabIndex = 60
Me.lblSkipdistance.Text = "Skip Distance"
'
'Label26
'
Me.Label26.AutoSize = True
Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label26.Location = New System.Drawing.Point(12, 58)
Me.Label26.Name = "Label26"
Me.Label26.Size = New System.Drawing.Size(39, 13)
Me.Label26.TabIndex = 58
Me.Label26.Text = "Y Step"
'
'_Label2_0
'
Me._Label2_0.AutoSize = True
Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
Me._Label2_0.Location = New System.Drawing.Point(10, 38)
Me._Label2_0.Name = "_Label2_0"
Me._Label2_0.Size = New System.Drawing.Size(58, 13)
Me._Label2_0.TabIndex = 57
Me._Label2_0.Text = "Max Offset"
'
'Label25
'
Me.Label25.AutoSize = True
Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label25.Location = New System.Drawing.Point(10, 16)
Me.Label25.Name = "Label25"
Me.Label25.Size = New System.Drawing.Size(82, 13)
Me.Label25.TabIndex = 56
Me.Label25.Text = "Automatic Seek"
'
'frmProbeCard
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(574, 385)
Me.Controls.Add(Me.PBarSave)
Me.Controls.Add(Me.cmdAlignmentMenu)
Me.Controls.Add(Me.Frame3)
Me.Controls.Add(Me.Frame2)
Me.Controls.Add(Me.Frame1)
Me.Controls.Add(Me.cmdCloseForm)
Me.Controls.Add(Me.cmdSave)
Me.Controls.Add(Me.fmePadSeek)
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(107, 103)
Me.Name = "frmProbeCard"
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Probe Card Alignment"
Me.Frame3.ResumeLayout(False)
Me.Frame3.PerformLayout()
Me.Frame2.ResumeLayout(False)
Me.Frame2.PerformLayout()
Me.Frame1.ResumeLayout(False)
Me.Frame1.PerformLayout()
Me.fmePadSeek.ResumeLayout(False)
Me.fmePadSeek.PerformLayout()
Me.ResumeLayout(False)

End Sub
#End Region 
End Class
