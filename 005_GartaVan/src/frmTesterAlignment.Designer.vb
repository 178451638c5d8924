<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTesterAlignment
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
	Public WithEvents cmdHideArmZ As System.Windows.Forms.Button
	Public WithEvents cmdHideArmY As System.Windows.Forms.Button
	Public WithEvents cmdHideArmX As System.Windows.Forms.Button
	Public WithEvents txtHideArmZ As System.Windows.Forms.TextBox
	Public WithEvents txtHideArmY As System.Windows.Forms.TextBox
	Public WithEvents txtHideArmX As System.Windows.Forms.TextBox
	Public WithEvents tmrButtonUpdate As System.Windows.Forms.Timer
	Public WithEvents cmdZOCRPos As System.Windows.Forms.Button
	Public WithEvents cmdYOCR As System.Windows.Forms.Button
	Public WithEvents txtYOCRPos As System.Windows.Forms.TextBox
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents cmdOCRBumpZ As System.Windows.Forms.Button
	Public WithEvents cmdOCRBumpY As System.Windows.Forms.Button
	Public WithEvents txtOCRBumpW As System.Windows.Forms.TextBox
	Public WithEvents txtOCRBumpY As System.Windows.Forms.TextBox
	Public WithEvents txtOCRBumpZ As System.Windows.Forms.TextBox
	Public WithEvents cmdWOCRBump As System.Windows.Forms.Button
	Public WithEvents cmdCalculateTrayBottom As System.Windows.Forms.Button
	Public WithEvents cmdCalcZPocketPos As System.Windows.Forms.Button
	Public WithEvents txtZPocketPos As System.Windows.Forms.TextBox
	Public WithEvents cmdZHoldingHeight As System.Windows.Forms.Button
	Public WithEvents cmdSaveWRevPos As System.Windows.Forms.Button
	Public WithEvents cmdSaveWForwPos As System.Windows.Forms.Button
	Public WithEvents cmdYPocket1 As System.Windows.Forms.Button
	Public WithEvents txtYPocket1 As System.Windows.Forms.TextBox
	Public WithEvents cmdYPocket0 As System.Windows.Forms.Button
	Public WithEvents txtYPocket0 As System.Windows.Forms.TextBox
	Public WithEvents txtZOCRPos As System.Windows.Forms.TextBox
	Public WithEvents txtHoldingHeight As System.Windows.Forms.TextBox
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtTrayBottomPosition As System.Windows.Forms.TextBox
	Public WithEvents _cmbMoveTo_4 As System.Windows.Forms.ComboBox
	Public WithEvents _cmbMoveTo_3 As System.Windows.Forms.ComboBox
	Public WithEvents _cmbMoveTo_2 As System.Windows.Forms.ComboBox
	Public WithEvents _cmbMoveTo_1 As System.Windows.Forms.ComboBox
	Public WithEvents _cmdMoveTo_1 As System.Windows.Forms.Button
	Public WithEvents _cmdMoveTo_4 As System.Windows.Forms.Button
	Public WithEvents _cmdMoveTo_3 As System.Windows.Forms.Button
	Public WithEvents _cmdMoveTo_2 As System.Windows.Forms.Button
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents chkUpdate As System.Windows.Forms.CheckBox
	Public WithEvents cmdCamPos As System.Windows.Forms.Button
	Public WithEvents _chkOffsetFind_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkOffsetFind_0 As System.Windows.Forms.CheckBox
	Public WithEvents cmdNozzlePos As System.Windows.Forms.Button
	Public WithEvents _lblX_1 As System.Windows.Forms.Label
	Public WithEvents _lblY_1 As System.Windows.Forms.Label
	Public WithEvents _lblX_0 As System.Windows.Forms.Label
	Public WithEvents _lblY_0 As System.Windows.Forms.Label
	Public WithEvents calcOffset As System.Windows.Forms.GroupBox
	Public WithEvents cmdZoffset As System.Windows.Forms.Button
	Public WithEvents txtYNozzleOffset As System.Windows.Forms.TextBox
	Public WithEvents txtXNozzleOffset As System.Windows.Forms.TextBox
	Public WithEvents cmdYoffset As System.Windows.Forms.Button
	Public WithEvents cmdXoffset As System.Windows.Forms.Button
	Public WithEvents lblDeltaZ As System.Windows.Forms.Label
	Public WithEvents CamNozzle As System.Windows.Forms.GroupBox
	Public WithEvents cmdWPocketPos As System.Windows.Forms.Button
	Public WithEvents txtWPocket As System.Windows.Forms.TextBox
	Public WithEvents lblWReverse As System.Windows.Forms.Label
	Public WithEvents lblWForward As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTesterAlignment))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDeltaZ = New System.Windows.Forms.Label()
        Me.cmdHideArmZ = New System.Windows.Forms.Button()
        Me.cmdHideArmY = New System.Windows.Forms.Button()
        Me.cmdHideArmX = New System.Windows.Forms.Button()
        Me.txtHideArmZ = New System.Windows.Forms.TextBox()
        Me.txtHideArmY = New System.Windows.Forms.TextBox()
        Me.txtHideArmX = New System.Windows.Forms.TextBox()
        Me.tmrButtonUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.cmdZOCRPos = New System.Windows.Forms.Button()
        Me.cmdYOCR = New System.Windows.Forms.Button()
        Me.txtYOCRPos = New System.Windows.Forms.TextBox()
        Me.PBarSave = New System.Windows.Forms.ProgressBar()
        Me.cmdOCRBumpZ = New System.Windows.Forms.Button()
        Me.cmdOCRBumpY = New System.Windows.Forms.Button()
        Me.txtOCRBumpW = New System.Windows.Forms.TextBox()
        Me.txtOCRBumpY = New System.Windows.Forms.TextBox()
        Me.txtOCRBumpZ = New System.Windows.Forms.TextBox()
        Me.cmdWOCRBump = New System.Windows.Forms.Button()
        Me.cmdCalculateTrayBottom = New System.Windows.Forms.Button()
        Me.cmdCalcZPocketPos = New System.Windows.Forms.Button()
        Me.txtZPocketPos = New System.Windows.Forms.TextBox()
        Me.cmdZHoldingHeight = New System.Windows.Forms.Button()
        Me.cmdSaveWRevPos = New System.Windows.Forms.Button()
        Me.cmdSaveWForwPos = New System.Windows.Forms.Button()
        Me.cmdYPocket1 = New System.Windows.Forms.Button()
        Me.txtYPocket1 = New System.Windows.Forms.TextBox()
        Me.cmdYPocket0 = New System.Windows.Forms.Button()
        Me.txtYPocket0 = New System.Windows.Forms.TextBox()
        Me.txtZOCRPos = New System.Windows.Forms.TextBox()
        Me.txtHoldingHeight = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtTrayBottomPosition = New System.Windows.Forms.TextBox()
        Me._cmbMoveTo_4 = New System.Windows.Forms.ComboBox()
        Me._cmbMoveTo_3 = New System.Windows.Forms.ComboBox()
        Me._cmbMoveTo_2 = New System.Windows.Forms.ComboBox()
        Me._cmbMoveTo_1 = New System.Windows.Forms.ComboBox()
        Me._cmdMoveTo_1 = New System.Windows.Forms.Button()
        Me._cmdMoveTo_4 = New System.Windows.Forms.Button()
        Me._cmdMoveTo_3 = New System.Windows.Forms.Button()
        Me._cmdMoveTo_2 = New System.Windows.Forms.Button()
        Me.cmdCloseForm = New System.Windows.Forms.Button()
        Me.CamNozzle = New System.Windows.Forms.GroupBox()
        Me.chkUpdate = New System.Windows.Forms.CheckBox()
        Me.calcOffset = New System.Windows.Forms.GroupBox()
        Me.cmdCamPos = New System.Windows.Forms.Button()
        Me._chkOffsetFind_1 = New System.Windows.Forms.CheckBox()
        Me._chkOffsetFind_0 = New System.Windows.Forms.CheckBox()
        Me.cmdNozzlePos = New System.Windows.Forms.Button()
        Me._lblX_1 = New System.Windows.Forms.Label()
        Me._lblY_1 = New System.Windows.Forms.Label()
        Me._lblX_0 = New System.Windows.Forms.Label()
        Me._lblY_0 = New System.Windows.Forms.Label()
        Me.cmdZoffset = New System.Windows.Forms.Button()
        Me.txtYNozzleOffset = New System.Windows.Forms.TextBox()
        Me.txtXNozzleOffset = New System.Windows.Forms.TextBox()
        Me.cmdYoffset = New System.Windows.Forms.Button()
        Me.cmdXoffset = New System.Windows.Forms.Button()
        Me.cmdWPocketPos = New System.Windows.Forms.Button()
        Me.txtWPocket = New System.Windows.Forms.TextBox()
        Me.lblWReverse = New System.Windows.Forms.Label()
        Me.lblWForward = New System.Windows.Forms.Label()
        Me.CamNozzle.SuspendLayout()
        Me.calcOffset.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDeltaZ
        '
        Me.lblDeltaZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDeltaZ.Location = New System.Drawing.Point(260, 146)
        Me.lblDeltaZ.Name = "lblDeltaZ"
        Me.lblDeltaZ.Size = New System.Drawing.Size(75, 17)
        Me.lblDeltaZ.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.lblDeltaZ, "Delta Z")
        '
        'cmdHideArmZ
        '
        Me.cmdHideArmZ.Location = New System.Drawing.Point(358, 52)
        Me.cmdHideArmZ.Name = "cmdHideArmZ"
        Me.cmdHideArmZ.Size = New System.Drawing.Size(181, 23)
        Me.cmdHideArmZ.TabIndex = 55
        Me.cmdHideArmZ.Text = "Set Hide Arm Z"
        '
        'cmdHideArmY
        '
        Me.cmdHideArmY.Location = New System.Drawing.Point(358, 30)
        Me.cmdHideArmY.Name = "cmdHideArmY"
        Me.cmdHideArmY.Size = New System.Drawing.Size(181, 23)
        Me.cmdHideArmY.TabIndex = 56
        Me.cmdHideArmY.Text = "Set Hide Arm Y"
        '
        'cmdHideArmX
        '
        Me.cmdHideArmX.Location = New System.Drawing.Point(358, 8)
        Me.cmdHideArmX.Name = "cmdHideArmX"
        Me.cmdHideArmX.Size = New System.Drawing.Size(181, 23)
        Me.cmdHideArmX.TabIndex = 57
        Me.cmdHideArmX.Text = "Set Hide Arm X"
        '
        'txtHideArmZ
        '
        Me.txtHideArmZ.AcceptsReturn = True
        Me.txtHideArmZ.Location = New System.Drawing.Point(548, 52)
        Me.txtHideArmZ.MaxLength = 0
        Me.txtHideArmZ.Name = "txtHideArmZ"
        Me.txtHideArmZ.Size = New System.Drawing.Size(75, 21)
        Me.txtHideArmZ.TabIndex = 54
        Me.txtHideArmZ.Text = "Text1"
        '
        'txtHideArmY
        '
        Me.txtHideArmY.AcceptsReturn = True
        Me.txtHideArmY.Location = New System.Drawing.Point(548, 30)
        Me.txtHideArmY.MaxLength = 0
        Me.txtHideArmY.Name = "txtHideArmY"
        Me.txtHideArmY.Size = New System.Drawing.Size(75, 21)
        Me.txtHideArmY.TabIndex = 53
        Me.txtHideArmY.Text = "Text1"
        '
        'txtHideArmX
        '
        Me.txtHideArmX.AcceptsReturn = True
        Me.txtHideArmX.Location = New System.Drawing.Point(548, 8)
        Me.txtHideArmX.MaxLength = 0
        Me.txtHideArmX.Name = "txtHideArmX"
        Me.txtHideArmX.Size = New System.Drawing.Size(75, 21)
        Me.txtHideArmX.TabIndex = 52
        Me.txtHideArmX.Text = "Text1"
        '
        'tmrButtonUpdate
        '
        Me.tmrButtonUpdate.Enabled = True
        Me.tmrButtonUpdate.Interval = 500
        '
        'cmdZOCRPos
        '
        Me.cmdZOCRPos.Location = New System.Drawing.Point(358, 218)
        Me.cmdZOCRPos.Name = "cmdZOCRPos"
        Me.cmdZOCRPos.Size = New System.Drawing.Size(181, 23)
        Me.cmdZOCRPos.TabIndex = 14
        Me.cmdZOCRPos.Text = "Set OCR Z"
        '
        'cmdYOCR
        '
        Me.cmdYOCR.Location = New System.Drawing.Point(358, 196)
        Me.cmdYOCR.Name = "cmdYOCR"
        Me.cmdYOCR.Size = New System.Drawing.Size(181, 23)
        Me.cmdYOCR.TabIndex = 51
        Me.cmdYOCR.Text = "Set OCR Y"
        '
        'txtYOCRPos
        '
        Me.txtYOCRPos.AcceptsReturn = True
        Me.txtYOCRPos.Location = New System.Drawing.Point(548, 196)
        Me.txtYOCRPos.MaxLength = 0
        Me.txtYOCRPos.Name = "txtYOCRPos"
        Me.txtYOCRPos.Size = New System.Drawing.Size(75, 21)
        Me.txtYOCRPos.TabIndex = 50
        Me.txtYOCRPos.Text = "Text1"
        '
        'PBarSave
        '
        Me.PBarSave.Location = New System.Drawing.Point(510, 314)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(113, 25)
        Me.PBarSave.TabIndex = 36
        Me.PBarSave.Visible = False
        '
        'cmdOCRBumpZ
        '
        Me.cmdOCRBumpZ.Location = New System.Drawing.Point(358, 170)
        Me.cmdOCRBumpZ.Name = "cmdOCRBumpZ"
        Me.cmdOCRBumpZ.Size = New System.Drawing.Size(181, 23)
        Me.cmdOCRBumpZ.TabIndex = 25
        Me.cmdOCRBumpZ.Text = "Set OCR Bump Z"
        '
        'cmdOCRBumpY
        '
        Me.cmdOCRBumpY.Location = New System.Drawing.Point(358, 148)
        Me.cmdOCRBumpY.Name = "cmdOCRBumpY"
        Me.cmdOCRBumpY.Size = New System.Drawing.Size(181, 23)
        Me.cmdOCRBumpY.TabIndex = 26
        Me.cmdOCRBumpY.Text = "Set OCR Bump Y"
        '
        'txtOCRBumpW
        '
        Me.txtOCRBumpW.AcceptsReturn = True
        Me.txtOCRBumpW.Location = New System.Drawing.Point(548, 126)
        Me.txtOCRBumpW.MaxLength = 0
        Me.txtOCRBumpW.Name = "txtOCRBumpW"
        Me.txtOCRBumpW.Size = New System.Drawing.Size(75, 21)
        Me.txtOCRBumpW.TabIndex = 30
        Me.txtOCRBumpW.Text = "Text1"
        '
        'txtOCRBumpY
        '
        Me.txtOCRBumpY.AcceptsReturn = True
        Me.txtOCRBumpY.Location = New System.Drawing.Point(548, 148)
        Me.txtOCRBumpY.MaxLength = 0
        Me.txtOCRBumpY.Name = "txtOCRBumpY"
        Me.txtOCRBumpY.Size = New System.Drawing.Size(75, 21)
        Me.txtOCRBumpY.TabIndex = 29
        Me.txtOCRBumpY.Text = "Text1"
        '
        'txtOCRBumpZ
        '
        Me.txtOCRBumpZ.AcceptsReturn = True
        Me.txtOCRBumpZ.Location = New System.Drawing.Point(548, 170)
        Me.txtOCRBumpZ.MaxLength = 0
        Me.txtOCRBumpZ.Name = "txtOCRBumpZ"
        Me.txtOCRBumpZ.Size = New System.Drawing.Size(75, 21)
        Me.txtOCRBumpZ.TabIndex = 28
        Me.txtOCRBumpZ.Text = "Text1"
        '
        'cmdWOCRBump
        '
        Me.cmdWOCRBump.Location = New System.Drawing.Point(358, 126)
        Me.cmdWOCRBump.Name = "cmdWOCRBump"
        Me.cmdWOCRBump.Size = New System.Drawing.Size(181, 23)
        Me.cmdWOCRBump.TabIndex = 27
        Me.cmdWOCRBump.Text = "Set OCR Bump W"
        '
        'cmdCalculateTrayBottom
        '
        Me.cmdCalculateTrayBottom.Location = New System.Drawing.Point(358, 100)
        Me.cmdCalculateTrayBottom.Name = "cmdCalculateTrayBottom"
        Me.cmdCalculateTrayBottom.Size = New System.Drawing.Size(181, 23)
        Me.cmdCalculateTrayBottom.TabIndex = 9
        Me.cmdCalculateTrayBottom.Text = "Calculate Tray Bottom Z"
        '
        'cmdCalcZPocketPos
        '
        Me.cmdCalcZPocketPos.Location = New System.Drawing.Point(358, 310)
        Me.cmdCalcZPocketPos.Name = "cmdCalcZPocketPos"
        Me.cmdCalcZPocketPos.Size = New System.Drawing.Size(181, 23)
        Me.cmdCalcZPocketPos.TabIndex = 24
        Me.cmdCalcZPocketPos.Text = "Calculate Test Pocket Z"
        '
        'txtZPocketPos
        '
        Me.txtZPocketPos.AcceptsReturn = True
        Me.txtZPocketPos.Location = New System.Drawing.Point(548, 310)
        Me.txtZPocketPos.MaxLength = 0
        Me.txtZPocketPos.Name = "txtZPocketPos"
        Me.txtZPocketPos.Size = New System.Drawing.Size(75, 21)
        Me.txtZPocketPos.TabIndex = 23
        Me.txtZPocketPos.Text = "Text1"
        '
        'cmdZHoldingHeight
        '
        Me.cmdZHoldingHeight.Location = New System.Drawing.Point(358, 78)
        Me.cmdZHoldingHeight.Name = "cmdZHoldingHeight"
        Me.cmdZHoldingHeight.Size = New System.Drawing.Size(181, 23)
        Me.cmdZHoldingHeight.TabIndex = 12
        Me.cmdZHoldingHeight.Text = "Set Holding Height Z"
        '
        'cmdSaveWRevPos
        '
        Me.cmdSaveWRevPos.Location = New System.Drawing.Point(10, 338)
        Me.cmdSaveWRevPos.Name = "cmdSaveWRevPos"
        Me.cmdSaveWRevPos.Size = New System.Drawing.Size(181, 23)
        Me.cmdSaveWRevPos.TabIndex = 22
        Me.cmdSaveWRevPos.Text = "Save W Reverse Pos"
        '
        'cmdSaveWForwPos
        '
        Me.cmdSaveWForwPos.Location = New System.Drawing.Point(10, 316)
        Me.cmdSaveWForwPos.Name = "cmdSaveWForwPos"
        Me.cmdSaveWForwPos.Size = New System.Drawing.Size(181, 23)
        Me.cmdSaveWForwPos.TabIndex = 21
        Me.cmdSaveWForwPos.Text = "Save W Forward Pos"
        '
        'cmdYPocket1
        '
        Me.cmdYPocket1.Location = New System.Drawing.Point(358, 288)
        Me.cmdYPocket1.Name = "cmdYPocket1"
        Me.cmdYPocket1.Size = New System.Drawing.Size(181, 23)
        Me.cmdYPocket1.TabIndex = 19
        Me.cmdYPocket1.Text = "Set CH1 Pocket Y"
        '
        'txtYPocket1
        '
        Me.txtYPocket1.AcceptsReturn = True
        Me.txtYPocket1.Location = New System.Drawing.Point(548, 288)
        Me.txtYPocket1.MaxLength = 0
        Me.txtYPocket1.Name = "txtYPocket1"
        Me.txtYPocket1.Size = New System.Drawing.Size(75, 21)
        Me.txtYPocket1.TabIndex = 18
        Me.txtYPocket1.Text = "Text1"
        '
        'cmdYPocket0
        '
        Me.cmdYPocket0.Location = New System.Drawing.Point(358, 266)
        Me.cmdYPocket0.Name = "cmdYPocket0"
        Me.cmdYPocket0.Size = New System.Drawing.Size(181, 23)
        Me.cmdYPocket0.TabIndex = 17
        Me.cmdYPocket0.Text = "Set CH0 Pocket Y"
        '
        'txtYPocket0
        '
        Me.txtYPocket0.AcceptsReturn = True
        Me.txtYPocket0.Location = New System.Drawing.Point(548, 266)
        Me.txtYPocket0.MaxLength = 0
        Me.txtYPocket0.Name = "txtYPocket0"
        Me.txtYPocket0.Size = New System.Drawing.Size(75, 21)
        Me.txtYPocket0.TabIndex = 16
        Me.txtYPocket0.Text = "Text1"
        '
        'txtZOCRPos
        '
        Me.txtZOCRPos.AcceptsReturn = True
        Me.txtZOCRPos.Location = New System.Drawing.Point(548, 218)
        Me.txtZOCRPos.MaxLength = 0
        Me.txtZOCRPos.Name = "txtZOCRPos"
        Me.txtZOCRPos.Size = New System.Drawing.Size(75, 21)
        Me.txtZOCRPos.TabIndex = 15
        Me.txtZOCRPos.Text = "Text1"
        '
        'txtHoldingHeight
        '
        Me.txtHoldingHeight.AcceptsReturn = True
        Me.txtHoldingHeight.Location = New System.Drawing.Point(548, 78)
        Me.txtHoldingHeight.MaxLength = 0
        Me.txtHoldingHeight.Name = "txtHoldingHeight"
        Me.txtHoldingHeight.Size = New System.Drawing.Size(75, 21)
        Me.txtHoldingHeight.TabIndex = 13
        Me.txtHoldingHeight.Text = "Text1"
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(510, 340)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtTrayBottomPosition
        '
        Me.txtTrayBottomPosition.AcceptsReturn = True
        Me.txtTrayBottomPosition.Location = New System.Drawing.Point(548, 100)
        Me.txtTrayBottomPosition.MaxLength = 0
        Me.txtTrayBottomPosition.Name = "txtTrayBottomPosition"
        Me.txtTrayBottomPosition.Size = New System.Drawing.Size(75, 21)
        Me.txtTrayBottomPosition.TabIndex = 10
        Me.txtTrayBottomPosition.Text = "Text1"
        '
        '_cmbMoveTo_4
        '
        Me._cmbMoveTo_4.Location = New System.Drawing.Point(170, 114)
        Me._cmbMoveTo_4.Name = "_cmbMoveTo_4"
        Me._cmbMoveTo_4.Size = New System.Drawing.Size(173, 21)
        Me._cmbMoveTo_4.TabIndex = 8
        Me._cmbMoveTo_4.Text = "Combo1"
        '
        '_cmbMoveTo_3
        '
        Me._cmbMoveTo_3.Location = New System.Drawing.Point(170, 80)
        Me._cmbMoveTo_3.Name = "_cmbMoveTo_3"
        Me._cmbMoveTo_3.Size = New System.Drawing.Size(173, 21)
        Me._cmbMoveTo_3.TabIndex = 7
        Me._cmbMoveTo_3.Text = "Combo1"
        '
        '_cmbMoveTo_2
        '
        Me._cmbMoveTo_2.Location = New System.Drawing.Point(170, 44)
        Me._cmbMoveTo_2.Name = "_cmbMoveTo_2"
        Me._cmbMoveTo_2.Size = New System.Drawing.Size(173, 21)
        Me._cmbMoveTo_2.TabIndex = 6
        Me._cmbMoveTo_2.Text = "Combo1"
        '
        '_cmbMoveTo_1
        '
        Me._cmbMoveTo_1.Location = New System.Drawing.Point(170, 10)
        Me._cmbMoveTo_1.Name = "_cmbMoveTo_1"
        Me._cmbMoveTo_1.Size = New System.Drawing.Size(173, 21)
        Me._cmbMoveTo_1.TabIndex = 5
        Me._cmbMoveTo_1.Text = "Combo1"
        '
        '_cmdMoveTo_1
        '
        Me._cmdMoveTo_1.Location = New System.Drawing.Point(10, 4)
        Me._cmdMoveTo_1.Name = "_cmdMoveTo_1"
        Me._cmdMoveTo_1.Size = New System.Drawing.Size(135, 33)
        Me._cmdMoveTo_1.TabIndex = 4
        Me._cmdMoveTo_1.Text = "Move To X"
        '
        '_cmdMoveTo_4
        '
        Me._cmdMoveTo_4.Location = New System.Drawing.Point(10, 106)
        Me._cmdMoveTo_4.Name = "_cmdMoveTo_4"
        Me._cmdMoveTo_4.Size = New System.Drawing.Size(135, 33)
        Me._cmdMoveTo_4.TabIndex = 3
        Me._cmdMoveTo_4.Text = "Move To W"
        '
        '_cmdMoveTo_3
        '
        Me._cmdMoveTo_3.Location = New System.Drawing.Point(10, 72)
        Me._cmdMoveTo_3.Name = "_cmdMoveTo_3"
        Me._cmdMoveTo_3.Size = New System.Drawing.Size(135, 33)
        Me._cmdMoveTo_3.TabIndex = 2
        Me._cmdMoveTo_3.Text = "Move To Z"
        '
        '_cmdMoveTo_2
        '
        Me._cmdMoveTo_2.Location = New System.Drawing.Point(10, 38)
        Me._cmdMoveTo_2.Name = "_cmdMoveTo_2"
        Me._cmdMoveTo_2.Size = New System.Drawing.Size(135, 33)
        Me._cmdMoveTo_2.TabIndex = 1
        Me._cmdMoveTo_2.Text = "Move To Y"
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(554, 340)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
        Me.cmdCloseForm.TabIndex = 0
        Me.cmdCloseForm.Text = "Close"
        '
        'CamNozzle
        '
        Me.CamNozzle.Controls.Add(Me.chkUpdate)
        Me.CamNozzle.Controls.Add(Me.calcOffset)
        Me.CamNozzle.Controls.Add(Me.cmdZoffset)
        Me.CamNozzle.Controls.Add(Me.txtYNozzleOffset)
        Me.CamNozzle.Controls.Add(Me.txtXNozzleOffset)
        Me.CamNozzle.Controls.Add(Me.cmdYoffset)
        Me.CamNozzle.Controls.Add(Me.cmdXoffset)
        Me.CamNozzle.Controls.Add(Me.lblDeltaZ)
        Me.CamNozzle.Location = New System.Drawing.Point(4, 144)
        Me.CamNozzle.Name = "CamNozzle"
        Me.CamNozzle.Padding = New System.Windows.Forms.Padding(0)
        Me.CamNozzle.Size = New System.Drawing.Size(339, 167)
        Me.CamNozzle.TabIndex = 20
        Me.CamNozzle.TabStop = False
        Me.CamNozzle.Text = "Nozzle Change Procedure"
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoSize = True
        Me.chkUpdate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpdate.Checked = True
        Me.chkUpdate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdate.Location = New System.Drawing.Point(6, 80)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(309, 17)
        Me.chkUpdate.TabIndex = 42
        Me.chkUpdate.Text = "Recalculate X, Y or Z positions after changing Nozzle Offset"
        '
        'calcOffset
        '
        Me.calcOffset.Controls.Add(Me.cmdCamPos)
        Me.calcOffset.Controls.Add(Me._chkOffsetFind_1)
        Me.calcOffset.Controls.Add(Me._chkOffsetFind_0)
        Me.calcOffset.Controls.Add(Me.cmdNozzlePos)
        Me.calcOffset.Controls.Add(Me._lblX_1)
        Me.calcOffset.Controls.Add(Me._lblY_1)
        Me.calcOffset.Controls.Add(Me._lblX_0)
        Me.calcOffset.Controls.Add(Me._lblY_0)
        Me.calcOffset.Location = New System.Drawing.Point(4, 12)
        Me.calcOffset.Name = "calcOffset"
        Me.calcOffset.Padding = New System.Windows.Forms.Padding(0)
        Me.calcOffset.Size = New System.Drawing.Size(331, 65)
        Me.calcOffset.TabIndex = 37
        Me.calcOffset.TabStop = False
        Me.calcOffset.Text = "Finding New Offset"
        '
        'cmdCamPos
        '
        Me.cmdCamPos.Location = New System.Drawing.Point(4, 36)
        Me.cmdCamPos.Name = "cmdCamPos"
        Me.cmdCamPos.Size = New System.Drawing.Size(179, 23)
        Me.cmdCamPos.TabIndex = 38
        Me.cmdCamPos.Text = "Retain Camera XY"
        '
        '_chkOffsetFind_1
        '
        Me._chkOffsetFind_1.Enabled = False
        Me._chkOffsetFind_1.Location = New System.Drawing.Point(186, 40)
        Me._chkOffsetFind_1.Name = "_chkOffsetFind_1"
        Me._chkOffsetFind_1.Size = New System.Drawing.Size(21, 15)
        Me._chkOffsetFind_1.TabIndex = 41
        '
        '_chkOffsetFind_0
        '
        Me._chkOffsetFind_0.Enabled = False
        Me._chkOffsetFind_0.Location = New System.Drawing.Point(186, 16)
        Me._chkOffsetFind_0.Name = "_chkOffsetFind_0"
        Me._chkOffsetFind_0.Size = New System.Drawing.Size(19, 15)
        Me._chkOffsetFind_0.TabIndex = 40
        '
        'cmdNozzlePos
        '
        Me.cmdNozzlePos.Location = New System.Drawing.Point(4, 14)
        Me.cmdNozzlePos.Name = "cmdNozzlePos"
        Me.cmdNozzlePos.Size = New System.Drawing.Size(179, 23)
        Me.cmdNozzlePos.TabIndex = 39
        Me.cmdNozzlePos.Text = "Retain Nozzle XY"
        '
        '_lblX_1
        '
        Me._lblX_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblX_1.Location = New System.Drawing.Point(208, 38)
        Me._lblX_1.Name = "_lblX_1"
        Me._lblX_1.Size = New System.Drawing.Size(57, 17)
        Me._lblX_1.TabIndex = 47
        '
        '_lblY_1
        '
        Me._lblY_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblY_1.Location = New System.Drawing.Point(268, 38)
        Me._lblY_1.Name = "_lblY_1"
        Me._lblY_1.Size = New System.Drawing.Size(59, 17)
        Me._lblY_1.TabIndex = 46
        '
        '_lblX_0
        '
        Me._lblX_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblX_0.Location = New System.Drawing.Point(208, 16)
        Me._lblX_0.Name = "_lblX_0"
        Me._lblX_0.Size = New System.Drawing.Size(57, 17)
        Me._lblX_0.TabIndex = 45
        '
        '_lblY_0
        '
        Me._lblY_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblY_0.Location = New System.Drawing.Point(268, 16)
        Me._lblY_0.Name = "_lblY_0"
        Me._lblY_0.Size = New System.Drawing.Size(59, 17)
        Me._lblY_0.TabIndex = 44
        '
        'cmdZoffset
        '
        Me.cmdZoffset.Location = New System.Drawing.Point(6, 140)
        Me.cmdZoffset.Name = "cmdZoffset"
        Me.cmdZoffset.Size = New System.Drawing.Size(181, 23)
        Me.cmdZoffset.TabIndex = 33
        Me.cmdZoffset.Text = "Calulate Test Pocket Z"
        '
        'txtYNozzleOffset
        '
        Me.txtYNozzleOffset.AcceptsReturn = True
        Me.txtYNozzleOffset.Location = New System.Drawing.Point(260, 122)
        Me.txtYNozzleOffset.MaxLength = 0
        Me.txtYNozzleOffset.Name = "txtYNozzleOffset"
        Me.txtYNozzleOffset.Size = New System.Drawing.Size(75, 21)
        Me.txtYNozzleOffset.TabIndex = 32
        Me.txtYNozzleOffset.Text = "Text1"
        '
        'txtXNozzleOffset
        '
        Me.txtXNozzleOffset.AcceptsReturn = True
        Me.txtXNozzleOffset.Location = New System.Drawing.Point(260, 98)
        Me.txtXNozzleOffset.MaxLength = 0
        Me.txtXNozzleOffset.Name = "txtXNozzleOffset"
        Me.txtXNozzleOffset.Size = New System.Drawing.Size(75, 21)
        Me.txtXNozzleOffset.TabIndex = 31
        Me.txtXNozzleOffset.Text = "Text1"
        '
        'cmdYoffset
        '
        Me.cmdYoffset.Location = New System.Drawing.Point(6, 118)
        Me.cmdYoffset.Name = "cmdYoffset"
        Me.cmdYoffset.Size = New System.Drawing.Size(181, 23)
        Me.cmdYoffset.TabIndex = 34
        Me.cmdYoffset.Text = "Set Nozzle-Camera Offset Y"
        '
        'cmdXoffset
        '
        Me.cmdXoffset.Location = New System.Drawing.Point(6, 96)
        Me.cmdXoffset.Name = "cmdXoffset"
        Me.cmdXoffset.Size = New System.Drawing.Size(181, 23)
        Me.cmdXoffset.TabIndex = 35
        Me.cmdXoffset.Text = "Set Nozzle-Camera Offset X "
        '
        'cmdWPocketPos
        '
        Me.cmdWPocketPos.Location = New System.Drawing.Point(358, 244)
        Me.cmdWPocketPos.Name = "cmdWPocketPos"
        Me.cmdWPocketPos.Size = New System.Drawing.Size(181, 23)
        Me.cmdWPocketPos.TabIndex = 48
        Me.cmdWPocketPos.Text = "Set Test Pocket W"
        '
        'txtWPocket
        '
        Me.txtWPocket.AcceptsReturn = True
        Me.txtWPocket.Location = New System.Drawing.Point(548, 244)
        Me.txtWPocket.MaxLength = 0
        Me.txtWPocket.Name = "txtWPocket"
        Me.txtWPocket.Size = New System.Drawing.Size(75, 21)
        Me.txtWPocket.TabIndex = 49
        Me.txtWPocket.Text = "Text1"
        '
        'lblWReverse
        '
        Me.lblWReverse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWReverse.Location = New System.Drawing.Point(264, 342)
        Me.lblWReverse.Name = "lblWReverse"
        Me.lblWReverse.Size = New System.Drawing.Size(75, 17)
        Me.lblWReverse.TabIndex = 59
        '
        'lblWForward
        '
        Me.lblWForward.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWForward.Location = New System.Drawing.Point(264, 318)
        Me.lblWForward.Name = "lblWForward"
        Me.lblWForward.Size = New System.Drawing.Size(75, 17)
        Me.lblWForward.TabIndex = 58
        '
        'frmTesterAlignment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 379)
        Me.Controls.Add(Me.cmdHideArmZ)
        Me.Controls.Add(Me.cmdHideArmY)
        Me.Controls.Add(Me.cmdHideArmX)
        Me.Controls.Add(Me.txtHideArmZ)
        Me.Controls.Add(Me.txtHideArmY)
        Me.Controls.Add(Me.txtHideArmX)
        Me.Controls.Add(Me.cmdZOCRPos)
        Me.Controls.Add(Me.cmdYOCR)
        Me.Controls.Add(Me.txtYOCRPos)
        Me.Controls.Add(Me.PBarSave)
        Me.Controls.Add(Me.cmdOCRBumpZ)
        Me.Controls.Add(Me.cmdOCRBumpY)
        Me.Controls.Add(Me.txtOCRBumpW)
        Me.Controls.Add(Me.txtOCRBumpY)
        Me.Controls.Add(Me.txtOCRBumpZ)
        Me.Controls.Add(Me.cmdWOCRBump)
        Me.Controls.Add(Me.cmdCalculateTrayBottom)
        Me.Controls.Add(Me.cmdCalcZPocketPos)
        Me.Controls.Add(Me.txtZPocketPos)
        Me.Controls.Add(Me.cmdZHoldingHeight)
        Me.Controls.Add(Me.cmdSaveWRevPos)
        Me.Controls.Add(Me.cmdSaveWForwPos)
        Me.Controls.Add(Me.cmdYPocket1)
        Me.Controls.Add(Me.txtYPocket1)
        Me.Controls.Add(Me.cmdYPocket0)
        Me.Controls.Add(Me.txtYPocket0)
        Me.Controls.Add(Me.txtZOCRPos)
        Me.Controls.Add(Me.txtHoldingHeight)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtTrayBottomPosition)
        Me.Controls.Add(Me._cmbMoveTo_4)
        Me.Controls.Add(Me._cmbMoveTo_3)
        Me.Controls.Add(Me._cmbMoveTo_2)
        Me.Controls.Add(Me._cmbMoveTo_1)
        Me.Controls.Add(Me._cmdMoveTo_1)
        Me.Controls.Add(Me._cmdMoveTo_4)
        Me.Controls.Add(Me._cmdMoveTo_3)
        Me.Controls.Add(Me._cmdMoveTo_2)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.CamNozzle)
        Me.Controls.Add(Me.cmdWPocketPos)
        Me.Controls.Add(Me.txtWPocket)
        Me.Controls.Add(Me.lblWReverse)
        Me.Controls.Add(Me.lblWForward)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmTesterAlignment"
        Me.Text = "Tester Alignment Menu"
        Me.CamNozzle.ResumeLayout(False)
        Me.CamNozzle.PerformLayout()
        Me.calcOffset.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
