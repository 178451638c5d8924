<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdgeReference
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
	Public WithEvents cmdAlignmentMenu As System.Windows.Forms.Button
	Public WithEvents cmdSetOCRPixelPos As System.Windows.Forms.Button
	Public WithEvents cmdOCRSetEDOffset As System.Windows.Forms.Button
	Public WithEvents cmdCalibrateOCRWinSize As System.Windows.Forms.Button
	Public WithEvents cmdFindOCR As System.Windows.Forms.Button
	Public WithEvents txtOCRresult As System.Windows.Forms.TextBox
	Public WithEvents cmdGoOCR As System.Windows.Forms.Button
	Public WithEvents txtOCRPixelPos As System.Windows.Forms.TextBox
	Public WithEvents chkCorrectbyOCR As System.Windows.Forms.CheckBox
	Public WithEvents txtEdgeMarker As System.Windows.Forms.TextBox
	Public WithEvents txtEDAcceptScore As System.Windows.Forms.TextBox
	Public WithEvents cmdLoadMarker As System.Windows.Forms.Button
	Public WithEvents txtEDWindowSize As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cmbEdgeReference As System.Windows.Forms.ComboBox
	Public WithEvents cmbFirstEdge As System.Windows.Forms.ComboBox
	Public WithEvents chkHideConfirmAlign As System.Windows.Forms.CheckBox
	Public WithEvents txtMaxBarShift As System.Windows.Forms.TextBox
	Public WithEvents txtERMoveBack As System.Windows.Forms.TextBox
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents fmeEdgeReference As System.Windows.Forms.GroupBox
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents lstSeekOutput As System.Windows.Forms.ListBox
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents chkOPA As System.Windows.Forms.CheckBox
	Public WithEvents cmbOPAFailAction As System.Windows.Forms.ComboBox
	Public WithEvents cmbOPAPosSelect As System.Windows.Forms.ComboBox
	Public WithEvents cmbOFAPreceedsOCR As System.Windows.Forms.ComboBox
    Public WithEvents chkAssumeNextSlider As System.Windows.Forms.CheckBox
	Public WithEvents txtOPAumScale As System.Windows.Forms.TextBox
	Public WithEvents cmdCalibrateUmScale As System.Windows.Forms.Button
	Public WithEvents cmdFindOFA As System.Windows.Forms.Button
	Public WithEvents cmdGoOPA As System.Windows.Forms.Button
    Public WithEvents txtOPAresult As System.Windows.Forms.TextBox
	Public WithEvents cmbOFALED As System.Windows.Forms.ComboBox
	Public WithEvents txtOPAZpos As System.Windows.Forms.TextBox
	Public WithEvents cmdSetOPAYPos As System.Windows.Forms.Button
	Public WithEvents txtOPAdY As System.Windows.Forms.TextBox
	Public WithEvents txtOFANumSliders As System.Windows.Forms.TextBox
	Public WithEvents txtROIY1 As System.Windows.Forms.TextBox
	Public WithEvents txtROIX1 As System.Windows.Forms.TextBox
	Public WithEvents txtROIY2 As System.Windows.Forms.TextBox
	Public WithEvents txtROIX2 As System.Windows.Forms.TextBox
    Public WithEvents cmdSnSRCHRGN As System.Windows.Forms.Button
	Public WithEvents txtOFAMaxShift As System.Windows.Forms.TextBox
	Public WithEvents cmbOFAChannel As System.Windows.Forms.ComboBox
	Public WithEvents lblCapOPAFailAction As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents fmeOFA As System.Windows.Forms.GroupBox
    Public WithEvents txtOPALEDIntensity As System.Windows.Forms.TextBox
    Public WithEvents txtOPASettleTime As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKeepLEDIntensity As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtOPAdX As System.Windows.Forms.TextBox
    Friend WithEvents tbOPActrl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents cmdModifyHeadList As System.Windows.Forms.Button
    Friend WithEvents tbOPAHeads As System.Windows.Forms.TabPage
    Friend WithEvents objUCOPAHeads As BarContLib.ucOPAHeads
    Friend WithEvents Label12 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdgeReference))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdAlignmentMenu = New System.Windows.Forms.Button()
		Me.Frame3 = New System.Windows.Forms.GroupBox()
		Me.cmdSetOCRPixelPos = New System.Windows.Forms.Button()
		Me.cmdOCRSetEDOffset = New System.Windows.Forms.Button()
		Me.cmdCalibrateOCRWinSize = New System.Windows.Forms.Button()
		Me.cmdFindOCR = New System.Windows.Forms.Button()
		Me.txtOCRresult = New System.Windows.Forms.TextBox()
		Me.cmdGoOCR = New System.Windows.Forms.Button()
		Me.txtOCRPixelPos = New System.Windows.Forms.TextBox()
		Me.chkCorrectbyOCR = New System.Windows.Forms.CheckBox()
		Me.txtEdgeMarker = New System.Windows.Forms.TextBox()
		Me.txtEDAcceptScore = New System.Windows.Forms.TextBox()
		Me.cmdLoadMarker = New System.Windows.Forms.Button()
		Me.txtEDWindowSize = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.fmeEdgeReference = New System.Windows.Forms.GroupBox()
		Me.cmbEdgeReference = New System.Windows.Forms.ComboBox()
		Me.cmbFirstEdge = New System.Windows.Forms.ComboBox()
		Me.chkHideConfirmAlign = New System.Windows.Forms.CheckBox()
		Me.txtMaxBarShift = New System.Windows.Forms.TextBox()
		Me.txtERMoveBack = New System.Windows.Forms.TextBox()
		Me._Label2_1 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.lstSeekOutput = New System.Windows.Forms.ListBox()
		Me.cmdCloseForm = New System.Windows.Forms.Button()
		Me.PBarSave = New System.Windows.Forms.ProgressBar()
		Me.fmeOFA = New System.Windows.Forms.GroupBox()
		Me.tbOPActrl = New System.Windows.Forms.TabControl()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.cmdModifyHeadList = New System.Windows.Forms.Button()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.txtOPAdX = New System.Windows.Forms.TextBox()
		Me.txtOPAdY = New System.Windows.Forms.TextBox()
		Me.cmdSetOPAYPos = New System.Windows.Forms.Button()
		Me.txtOPAZpos = New System.Windows.Forms.TextBox()
		Me.cmbOPAPosSelect = New System.Windows.Forms.ComboBox()
		Me.cmdGoOPA = New System.Windows.Forms.Button()
		Me.tbOPAHeads = New System.Windows.Forms.TabPage()
		Me.objUCOPAHeads = New BarContLib.ucOPAHeads()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.txtOFANumSliders = New System.Windows.Forms.TextBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmbOPAFailAction = New System.Windows.Forms.ComboBox()
		Me.lblCapOPAFailAction = New System.Windows.Forms.Label()
		Me.cmbOFAPreceedsOCR = New System.Windows.Forms.ComboBox()
		Me.txtOFAMaxShift = New System.Windows.Forms.TextBox()
		Me.chkAssumeNextSlider = New System.Windows.Forms.CheckBox()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.cmdSnSRCHRGN = New System.Windows.Forms.Button()
		Me.txtROIX1 = New System.Windows.Forms.TextBox()
		Me.txtROIY2 = New System.Windows.Forms.TextBox()
		Me.txtROIX2 = New System.Windows.Forms.TextBox()
		Me.txtROIY1 = New System.Windows.Forms.TextBox()
		Me.txtOPAresult = New System.Windows.Forms.TextBox()
		Me.cmdCalibrateUmScale = New System.Windows.Forms.Button()
		Me.cmdFindOFA = New System.Windows.Forms.Button()
		Me.txtOPAumScale = New System.Windows.Forms.TextBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.chkKeepLEDIntensity = New System.Windows.Forms.CheckBox()
		Me.txtOPALEDIntensity = New System.Windows.Forms.TextBox()
		Me.cmbOFALED = New System.Windows.Forms.ComboBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.cmbOFAChannel = New System.Windows.Forms.ComboBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtOPASettleTime = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.chkOPA = New System.Windows.Forms.CheckBox()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.Frame3.SuspendLayout()
		Me.fmeEdgeReference.SuspendLayout()
		Me.fmeOFA.SuspendLayout()
		Me.tbOPActrl.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.tbOPAHeads.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdAlignmentMenu
		'
		Me.cmdAlignmentMenu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAlignmentMenu.Image = CType(resources.GetObject("cmdAlignmentMenu.Image"), System.Drawing.Image)
		Me.cmdAlignmentMenu.Location = New System.Drawing.Point(539, 349)
		Me.cmdAlignmentMenu.Name = "cmdAlignmentMenu"
		Me.cmdAlignmentMenu.Size = New System.Drawing.Size(37, 37)
		Me.cmdAlignmentMenu.TabIndex = 43
		Me.cmdAlignmentMenu.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdAlignmentMenu, "Barcont Alignment Menu")
		Me.cmdAlignmentMenu.UseVisualStyleBackColor = True
		'
		'Frame3
		'
		Me.Frame3.Controls.Add(Me.cmdSetOCRPixelPos)
		Me.Frame3.Controls.Add(Me.cmdOCRSetEDOffset)
		Me.Frame3.Controls.Add(Me.cmdCalibrateOCRWinSize)
		Me.Frame3.Controls.Add(Me.cmdFindOCR)
		Me.Frame3.Controls.Add(Me.txtOCRresult)
		Me.Frame3.Controls.Add(Me.cmdGoOCR)
		Me.Frame3.Controls.Add(Me.txtOCRPixelPos)
		Me.Frame3.Controls.Add(Me.chkCorrectbyOCR)
		Me.Frame3.Controls.Add(Me.txtEdgeMarker)
		Me.Frame3.Controls.Add(Me.txtEDAcceptScore)
		Me.Frame3.Controls.Add(Me.cmdLoadMarker)
		Me.Frame3.Controls.Add(Me.txtEDWindowSize)
		Me.Frame3.Controls.Add(Me.Label5)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(4, 128)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.Size = New System.Drawing.Size(251, 189)
		Me.Frame3.TabIndex = 13
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "OCR / Edge Detect"
		'
		'cmdSetOCRPixelPos
		'
		Me.cmdSetOCRPixelPos.Location = New System.Drawing.Point(8, 106)
		Me.cmdSetOCRPixelPos.Name = "cmdSetOCRPixelPos"
		Me.cmdSetOCRPixelPos.Size = New System.Drawing.Size(159, 23)
		Me.cmdSetOCRPixelPos.TabIndex = 38
		Me.cmdSetOCRPixelPos.Text = "Set Target Model Pos"
		Me.cmdSetOCRPixelPos.UseVisualStyleBackColor = True
		'
		'cmdOCRSetEDOffset
		'
		Me.cmdOCRSetEDOffset.Location = New System.Drawing.Point(8, 82)
		Me.cmdOCRSetEDOffset.Name = "cmdOCRSetEDOffset"
		Me.cmdOCRSetEDOffset.Size = New System.Drawing.Size(237, 25)
		Me.cmdOCRSetEDOffset.TabIndex = 47
		Me.cmdOCRSetEDOffset.Text = "Set ED Offset"
		Me.cmdOCRSetEDOffset.UseVisualStyleBackColor = True
		'
		'cmdCalibrateOCRWinSize
		'
		Me.cmdCalibrateOCRWinSize.Location = New System.Drawing.Point(8, 30)
		Me.cmdCalibrateOCRWinSize.Name = "cmdCalibrateOCRWinSize"
		Me.cmdCalibrateOCRWinSize.Size = New System.Drawing.Size(159, 21)
		Me.cmdCalibrateOCRWinSize.TabIndex = 49
		Me.cmdCalibrateOCRWinSize.Text = "Calibrate Video Window Size"
		Me.cmdCalibrateOCRWinSize.UseVisualStyleBackColor = True
		'
		'cmdFindOCR
		'
		Me.cmdFindOCR.Location = New System.Drawing.Point(68, 54)
		Me.cmdFindOCR.Name = "cmdFindOCR"
		Me.cmdFindOCR.Size = New System.Drawing.Size(99, 25)
		Me.cmdFindOCR.TabIndex = 48
		Me.cmdFindOCR.Text = "FIND!"
		Me.cmdFindOCR.UseVisualStyleBackColor = True
		'
		'txtOCRresult
		'
		Me.txtOCRresult.AcceptsReturn = True
		Me.txtOCRresult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtOCRresult.Location = New System.Drawing.Point(188, 56)
		Me.txtOCRresult.MaxLength = 0
		Me.txtOCRresult.Name = "txtOCRresult"
		Me.txtOCRresult.Size = New System.Drawing.Size(57, 20)
		Me.txtOCRresult.TabIndex = 46
		Me.txtOCRresult.Text = "0"
		Me.txtOCRresult.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdGoOCR
		'
		Me.cmdGoOCR.Location = New System.Drawing.Point(8, 54)
		Me.cmdGoOCR.Name = "cmdGoOCR"
		Me.cmdGoOCR.Size = New System.Drawing.Size(61, 25)
		Me.cmdGoOCR.TabIndex = 40
		Me.cmdGoOCR.Text = "GO!"
		Me.cmdGoOCR.UseVisualStyleBackColor = True
		'
		'txtOCRPixelPos
		'
		Me.txtOCRPixelPos.AcceptsReturn = True
		Me.txtOCRPixelPos.Location = New System.Drawing.Point(188, 108)
		Me.txtOCRPixelPos.MaxLength = 0
		Me.txtOCRPixelPos.Name = "txtOCRPixelPos"
		Me.txtOCRPixelPos.Size = New System.Drawing.Size(57, 20)
		Me.txtOCRPixelPos.TabIndex = 39
		Me.txtOCRPixelPos.Text = "0"
		Me.txtOCRPixelPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkCorrectbyOCR
		'
		Me.chkCorrectbyOCR.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkCorrectbyOCR.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCorrectbyOCR.Location = New System.Drawing.Point(10, 14)
		Me.chkCorrectbyOCR.Name = "chkCorrectbyOCR"
		Me.chkCorrectbyOCR.Size = New System.Drawing.Size(235, 15)
		Me.chkCorrectbyOCR.TabIndex = 37
		Me.chkCorrectbyOCR.Text = "Use OCR as Pad Position Reference"
		Me.chkCorrectbyOCR.UseVisualStyleBackColor = False
		'
		'txtEdgeMarker
		'
		Me.txtEdgeMarker.AcceptsReturn = True
		Me.txtEdgeMarker.Enabled = False
		Me.txtEdgeMarker.Location = New System.Drawing.Point(86, 160)
		Me.txtEdgeMarker.MaxLength = 0
		Me.txtEdgeMarker.Name = "txtEdgeMarker"
		Me.txtEdgeMarker.Size = New System.Drawing.Size(159, 20)
		Me.txtEdgeMarker.TabIndex = 16
		Me.txtEdgeMarker.Text = "Text1"
		'
		'txtEDAcceptScore
		'
		Me.txtEDAcceptScore.AcceptsReturn = True
		Me.txtEDAcceptScore.Enabled = False
		Me.txtEDAcceptScore.Location = New System.Drawing.Point(188, 138)
		Me.txtEDAcceptScore.MaxLength = 0
		Me.txtEDAcceptScore.Name = "txtEDAcceptScore"
		Me.txtEDAcceptScore.Size = New System.Drawing.Size(57, 20)
		Me.txtEDAcceptScore.TabIndex = 15
		Me.txtEDAcceptScore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdLoadMarker
		'
		Me.cmdLoadMarker.Enabled = False
		Me.cmdLoadMarker.Location = New System.Drawing.Point(6, 160)
		Me.cmdLoadMarker.Name = "cmdLoadMarker"
		Me.cmdLoadMarker.Size = New System.Drawing.Size(77, 21)
		Me.cmdLoadMarker.TabIndex = 14
		Me.cmdLoadMarker.Text = "Edge Marker"
		Me.cmdLoadMarker.UseVisualStyleBackColor = True
		'
		'txtEDWindowSize
		'
		Me.txtEDWindowSize.AcceptsReturn = True
		Me.txtEDWindowSize.Location = New System.Drawing.Point(188, 32)
		Me.txtEDWindowSize.MaxLength = 0
		Me.txtEDWindowSize.Name = "txtEDWindowSize"
		Me.txtEDWindowSize.Size = New System.Drawing.Size(57, 20)
		Me.txtEDWindowSize.TabIndex = 18
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Enabled = False
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 140)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(107, 13)
		Me.Label5.TabIndex = 17
		Me.Label5.Text = "ED Accept Score (%)"
		'
		'fmeEdgeReference
		'
		Me.fmeEdgeReference.Controls.Add(Me.cmbEdgeReference)
		Me.fmeEdgeReference.Controls.Add(Me.cmbFirstEdge)
		Me.fmeEdgeReference.Controls.Add(Me.chkHideConfirmAlign)
		Me.fmeEdgeReference.Controls.Add(Me.txtMaxBarShift)
		Me.fmeEdgeReference.Controls.Add(Me.txtERMoveBack)
		Me.fmeEdgeReference.Controls.Add(Me._Label2_1)
		Me.fmeEdgeReference.Controls.Add(Me.Label7)
		Me.fmeEdgeReference.Controls.Add(Me.Label8)
		Me.fmeEdgeReference.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeEdgeReference.Location = New System.Drawing.Point(4, 2)
		Me.fmeEdgeReference.Name = "fmeEdgeReference"
		Me.fmeEdgeReference.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeEdgeReference.Size = New System.Drawing.Size(251, 125)
		Me.fmeEdgeReference.TabIndex = 3
		Me.fmeEdgeReference.TabStop = False
		Me.fmeEdgeReference.Text = "Edge Reference"
		'
		'cmbEdgeReference
		'
		Me.cmbEdgeReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbEdgeReference.Items.AddRange(New Object() {"Single Bump", "Edge Detect", "OCR Locate (not supported)", "Double Bump (Split)", "Double Bump (Before Test)", "Double Bump (Conditional)"})
		Me.cmbEdgeReference.Location = New System.Drawing.Point(6, 14)
		Me.cmbEdgeReference.Name = "cmbEdgeReference"
		Me.cmbEdgeReference.Size = New System.Drawing.Size(239, 21)
		Me.cmbEdgeReference.TabIndex = 6
		'
		'cmbFirstEdge
		'
		Me.cmbFirstEdge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFirstEdge.Items.AddRange(New Object() {"Forward", "Reverse"})
		Me.cmbFirstEdge.Location = New System.Drawing.Point(170, 38)
		Me.cmbFirstEdge.Name = "cmbFirstEdge"
		Me.cmbFirstEdge.Size = New System.Drawing.Size(75, 21)
		Me.cmbFirstEdge.TabIndex = 5
		'
		'chkHideConfirmAlign
		'
		Me.chkHideConfirmAlign.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkHideConfirmAlign.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHideConfirmAlign.Location = New System.Drawing.Point(6, 82)
		Me.chkHideConfirmAlign.Name = "chkHideConfirmAlign"
		Me.chkHideConfirmAlign.Size = New System.Drawing.Size(239, 17)
		Me.chkHideConfirmAlign.TabIndex = 4
		Me.chkHideConfirmAlign.Text = "Skip Confirm Align Dialog"
		Me.chkHideConfirmAlign.UseVisualStyleBackColor = False
		'
		'txtMaxBarShift
		'
		Me.txtMaxBarShift.AcceptsReturn = True
		Me.txtMaxBarShift.Location = New System.Drawing.Point(172, 100)
		Me.txtMaxBarShift.MaxLength = 0
		Me.txtMaxBarShift.Name = "txtMaxBarShift"
		Me.txtMaxBarShift.Size = New System.Drawing.Size(73, 20)
		Me.txtMaxBarShift.TabIndex = 11
		'
		'txtERMoveBack
		'
		Me.txtERMoveBack.AcceptsReturn = True
		Me.txtERMoveBack.Location = New System.Drawing.Point(172, 62)
		Me.txtERMoveBack.MaxLength = 0
		Me.txtERMoveBack.Name = "txtERMoveBack"
		Me.txtERMoveBack.Size = New System.Drawing.Size(73, 20)
		Me.txtERMoveBack.TabIndex = 8
		'
		'_Label2_1
		'
		Me._Label2_1.AutoSize = True
		Me._Label2_1.BackColor = System.Drawing.Color.Transparent
		Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label2_1.Location = New System.Drawing.Point(8, 102)
		Me._Label2_1.Name = "_Label2_1"
		Me._Label2_1.Size = New System.Drawing.Size(133, 13)
		Me._Label2_1.TabIndex = 10
		Me._Label2_1.Text = "Maximum Shift by Operator"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(8, 62)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(76, 13)
		Me.Label7.TabIndex = 9
		Me.Label7.Text = "ER Moveback"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 42)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(91, 13)
		Me.Label8.TabIndex = 7
		Me.Label8.Text = "1st Edge to Bump"
		'
		'lstSeekOutput
		'
		Me.lstSeekOutput.Location = New System.Drawing.Point(6, 320)
		Me.lstSeekOutput.Name = "lstSeekOutput"
		Me.lstSeekOutput.Size = New System.Drawing.Size(251, 69)
		Me.lstSeekOutput.TabIndex = 1
		'
		'cmdCloseForm
		'
		Me.cmdCloseForm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCloseForm.Location = New System.Drawing.Point(623, 349)
		Me.cmdCloseForm.Name = "cmdCloseForm"
		Me.cmdCloseForm.Size = New System.Drawing.Size(75, 37)
		Me.cmdCloseForm.TabIndex = 0
		Me.cmdCloseForm.Text = "Close"
		Me.cmdCloseForm.UseVisualStyleBackColor = True
		'
		'PBarSave
		'
		Me.PBarSave.Location = New System.Drawing.Point(580, 323)
		Me.PBarSave.Name = "PBarSave"
		Me.PBarSave.Size = New System.Drawing.Size(115, 19)
		Me.PBarSave.TabIndex = 44
		Me.PBarSave.Visible = False
		'
		'fmeOFA
		'
		Me.fmeOFA.Controls.Add(Me.tbOPActrl)
		Me.fmeOFA.Controls.Add(Me.GroupBox4)
		Me.fmeOFA.Controls.Add(Me.GroupBox3)
		Me.fmeOFA.Controls.Add(Me.GroupBox2)
		Me.fmeOFA.Controls.Add(Me.chkOPA)
		Me.fmeOFA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeOFA.Location = New System.Drawing.Point(266, 2)
		Me.fmeOFA.Name = "fmeOFA"
		Me.fmeOFA.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeOFA.Size = New System.Drawing.Size(437, 315)
		Me.fmeOFA.TabIndex = 12
		Me.fmeOFA.TabStop = False
		'
		'tbOPActrl
		'
		Me.tbOPActrl.Controls.Add(Me.TabPage1)
		Me.tbOPActrl.Controls.Add(Me.tbOPAHeads)
		Me.tbOPActrl.Location = New System.Drawing.Point(3, 16)
		Me.tbOPActrl.Multiline = True
		Me.tbOPActrl.Name = "tbOPActrl"
		Me.tbOPActrl.SelectedIndex = 0
		Me.tbOPActrl.Size = New System.Drawing.Size(224, 153)
		Me.tbOPActrl.TabIndex = 45
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.GroupBox1)
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(216, 127)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "XY Pos"
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label12)
		Me.GroupBox1.Controls.Add(Me.cmdModifyHeadList)
		Me.GroupBox1.Controls.Add(Me.Label9)
		Me.GroupBox1.Controls.Add(Me.Label6)
		Me.GroupBox1.Controls.Add(Me.txtOPAdX)
		Me.GroupBox1.Controls.Add(Me.txtOPAdY)
		Me.GroupBox1.Controls.Add(Me.cmdSetOPAYPos)
		Me.GroupBox1.Controls.Add(Me.txtOPAZpos)
		Me.GroupBox1.Controls.Add(Me.cmbOPAPosSelect)
		Me.GroupBox1.Controls.Add(Me.cmdGoOPA)
		Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(210, 121)
		Me.GroupBox1.TabIndex = 65
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Move"
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.Location = New System.Drawing.Point(86, 102)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(60, 13)
		Me.Label12.TabIndex = 61
		Me.Label12.Text = "OPA Z Pos"
		'
		'cmdModifyHeadList
		'
		Me.cmdModifyHeadList.Location = New System.Drawing.Point(109, 35)
		Me.cmdModifyHeadList.Name = "cmdModifyHeadList"
		Me.cmdModifyHeadList.Size = New System.Drawing.Size(95, 22)
		Me.cmdModifyHeadList.TabIndex = 60
		Me.cmdModifyHeadList.Text = "Modify Hd List"
		Me.cmdModifyHeadList.UseVisualStyleBackColor = True
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(78, 81)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(68, 13)
		Me.Label9.TabIndex = 59
		Me.Label9.Text = "OPA dX (um)"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(78, 60)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(68, 13)
		Me.Label6.TabIndex = 59
		Me.Label6.Text = "OPA dY (um)"
		'
		'txtOPAdX
		'
		Me.txtOPAdX.AcceptsReturn = True
		Me.txtOPAdX.Location = New System.Drawing.Point(148, 78)
		Me.txtOPAdX.MaxLength = 0
		Me.txtOPAdX.Name = "txtOPAdX"
		Me.txtOPAdX.Size = New System.Drawing.Size(55, 20)
		Me.txtOPAdX.TabIndex = 33
		Me.txtOPAdX.Text = "Text1"
		'
		'txtOPAdY
		'
		Me.txtOPAdY.AcceptsReturn = True
		Me.txtOPAdY.Location = New System.Drawing.Point(148, 57)
		Me.txtOPAdY.MaxLength = 0
		Me.txtOPAdY.Name = "txtOPAdY"
		Me.txtOPAdY.Size = New System.Drawing.Size(55, 20)
		Me.txtOPAdY.TabIndex = 33
		Me.txtOPAdY.Text = "Text1"
		'
		'cmdSetOPAYPos
		'
		Me.cmdSetOPAYPos.Location = New System.Drawing.Point(7, 57)
		Me.cmdSetOPAYPos.Name = "cmdSetOPAYPos"
		Me.cmdSetOPAYPos.Size = New System.Drawing.Size(59, 62)
		Me.cmdSetOPAYPos.TabIndex = 34
		Me.cmdSetOPAYPos.Text = "Set OPA XYZ"
		Me.cmdSetOPAYPos.UseVisualStyleBackColor = True
		'
		'txtOPAZpos
		'
		Me.txtOPAZpos.AcceptsReturn = True
		Me.txtOPAZpos.Location = New System.Drawing.Point(148, 99)
		Me.txtOPAZpos.MaxLength = 0
		Me.txtOPAZpos.Name = "txtOPAZpos"
		Me.txtOPAZpos.Size = New System.Drawing.Size(55, 20)
		Me.txtOPAZpos.TabIndex = 35
		Me.txtOPAZpos.Text = "Text1"
		'
		'cmbOPAPosSelect
		'
		Me.cmbOPAPosSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOPAPosSelect.Location = New System.Drawing.Point(72, 12)
		Me.cmbOPAPosSelect.Name = "cmbOPAPosSelect"
		Me.cmbOPAPosSelect.Size = New System.Drawing.Size(131, 21)
		Me.cmbOPAPosSelect.TabIndex = 58
		'
		'cmdGoOPA
		'
		Me.cmdGoOPA.Location = New System.Drawing.Point(7, 12)
		Me.cmdGoOPA.Name = "cmdGoOPA"
		Me.cmdGoOPA.Size = New System.Drawing.Size(59, 22)
		Me.cmdGoOPA.TabIndex = 50
		Me.cmdGoOPA.Text = "GO!"
		Me.cmdGoOPA.UseVisualStyleBackColor = True
		'
		'tbOPAHeads
		'
		Me.tbOPAHeads.Controls.Add(Me.objUCOPAHeads)
		Me.tbOPAHeads.Location = New System.Drawing.Point(4, 22)
		Me.tbOPAHeads.Name = "tbOPAHeads"
		Me.tbOPAHeads.Padding = New System.Windows.Forms.Padding(3)
		Me.tbOPAHeads.Size = New System.Drawing.Size(216, 127)
		Me.tbOPAHeads.TabIndex = 1
		Me.tbOPAHeads.Text = "OPA Heads"
		Me.tbOPAHeads.UseVisualStyleBackColor = True
		'
		'objUCOPAHeads
		'
		Me.objUCOPAHeads.Dock = System.Windows.Forms.DockStyle.Fill
		Me.objUCOPAHeads.Location = New System.Drawing.Point(3, 3)
		Me.objUCOPAHeads.Name = "objUCOPAHeads"
		Me.objUCOPAHeads.Size = New System.Drawing.Size(210, 121)
		Me.objUCOPAHeads.TabIndex = 0
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.txtOFANumSliders)
		Me.GroupBox4.Controls.Add(Me.Label10)
		Me.GroupBox4.Controls.Add(Me.Label11)
		Me.GroupBox4.Controls.Add(Me.Label1)
		Me.GroupBox4.Controls.Add(Me.cmbOPAFailAction)
		Me.GroupBox4.Controls.Add(Me.lblCapOPAFailAction)
		Me.GroupBox4.Controls.Add(Me.cmbOFAPreceedsOCR)
		Me.GroupBox4.Controls.Add(Me.txtOFAMaxShift)
		Me.GroupBox4.Controls.Add(Me.chkAssumeNextSlider)
		Me.GroupBox4.Location = New System.Drawing.Point(227, 175)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(207, 131)
		Me.GroupBox4.TabIndex = 65
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "OPA Control "
		'
		'txtOFANumSliders
		'
		Me.txtOFANumSliders.AcceptsReturn = True
		Me.txtOFANumSliders.Location = New System.Drawing.Point(145, 14)
		Me.txtOFANumSliders.MaxLength = 0
		Me.txtOFANumSliders.Name = "txtOFANumSliders"
		Me.txtOFANumSliders.Size = New System.Drawing.Size(55, 20)
		Me.txtOFANumSliders.TabIndex = 31
		Me.txtOFANumSliders.Text = "Text1"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(11, 37)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(117, 13)
		Me.Label10.TabIndex = 24
		Me.Label10.Text = "Max Reverse Shift (um)"
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(11, 18)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(110, 13)
		Me.Label11.TabIndex = 32
		Me.Label11.Text = "# Sliders to try if failed"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(11, 81)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 13)
		Me.Label1.TabIndex = 55
		Me.Label1.Text = "Sequence"
		'
		'cmbOPAFailAction
		'
		Me.cmbOPAFailAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOPAFailAction.Items.AddRange(New Object() {"Continue", "Abort Test", "Wait For Operator"})
		Me.cmbOPAFailAction.Location = New System.Drawing.Point(91, 104)
		Me.cmbOPAFailAction.Name = "cmbOPAFailAction"
		Me.cmbOPAFailAction.Size = New System.Drawing.Size(109, 21)
		Me.cmbOPAFailAction.TabIndex = 61
		'
		'lblCapOPAFailAction
		'
		Me.lblCapOPAFailAction.AutoSize = True
		Me.lblCapOPAFailAction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCapOPAFailAction.Location = New System.Drawing.Point(11, 106)
		Me.lblCapOPAFailAction.Name = "lblCapOPAFailAction"
		Me.lblCapOPAFailAction.Size = New System.Drawing.Size(62, 13)
		Me.lblCapOPAFailAction.TabIndex = 62
		Me.lblCapOPAFailAction.Text = "If OPA Fails"
		'
		'cmbOFAPreceedsOCR
		'
		Me.cmbOFAPreceedsOCR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOFAPreceedsOCR.Items.AddRange(New Object() {"OCR->OPA", "OPA->OCR"})
		Me.cmbOFAPreceedsOCR.Location = New System.Drawing.Point(91, 79)
		Me.cmbOFAPreceedsOCR.Name = "cmbOFAPreceedsOCR"
		Me.cmbOFAPreceedsOCR.Size = New System.Drawing.Size(109, 21)
		Me.cmbOFAPreceedsOCR.TabIndex = 54
		'
		'txtOFAMaxShift
		'
		Me.txtOFAMaxShift.AcceptsReturn = True
		Me.txtOFAMaxShift.Location = New System.Drawing.Point(145, 34)
		Me.txtOFAMaxShift.MaxLength = 0
		Me.txtOFAMaxShift.Name = "txtOFAMaxShift"
		Me.txtOFAMaxShift.Size = New System.Drawing.Size(55, 20)
		Me.txtOFAMaxShift.TabIndex = 23
		Me.txtOFAMaxShift.Text = "Text1"
		'
		'chkAssumeNextSlider
		'
		Me.chkAssumeNextSlider.AutoSize = True
		Me.chkAssumeNextSlider.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAssumeNextSlider.Location = New System.Drawing.Point(11, 60)
		Me.chkAssumeNextSlider.Name = "chkAssumeNextSlider"
		Me.chkAssumeNextSlider.Size = New System.Drawing.Size(182, 17)
		Me.chkAssumeNextSlider.TabIndex = 53
		Me.chkAssumeNextSlider.Text = "Assume next slider for bigger shift"
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.cmdSnSRCHRGN)
		Me.GroupBox3.Controls.Add(Me.txtROIX1)
		Me.GroupBox3.Controls.Add(Me.txtROIY2)
		Me.GroupBox3.Controls.Add(Me.txtROIX2)
		Me.GroupBox3.Controls.Add(Me.txtROIY1)
		Me.GroupBox3.Controls.Add(Me.txtOPAresult)
		Me.GroupBox3.Controls.Add(Me.cmdCalibrateUmScale)
		Me.GroupBox3.Controls.Add(Me.cmdFindOFA)
		Me.GroupBox3.Controls.Add(Me.txtOPAumScale)
		Me.GroupBox3.Location = New System.Drawing.Point(3, 175)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(220, 131)
		Me.GroupBox3.TabIndex = 65
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Analyze"
		'
		'cmdSnSRCHRGN
		'
		Me.cmdSnSRCHRGN.Location = New System.Drawing.Point(7, 11)
		Me.cmdSnSRCHRGN.Name = "cmdSnSRCHRGN"
		Me.cmdSnSRCHRGN.Size = New System.Drawing.Size(122, 42)
		Me.cmdSnSRCHRGN.TabIndex = 26
		Me.cmdSnSRCHRGN.Text = "Set Region of Interest"
		Me.cmdSnSRCHRGN.UseVisualStyleBackColor = True
		'
		'txtROIX1
		'
		Me.txtROIX1.AcceptsReturn = True
		Me.txtROIX1.Enabled = False
		Me.txtROIX1.Location = New System.Drawing.Point(135, 10)
		Me.txtROIX1.MaxLength = 0
		Me.txtROIX1.Name = "txtROIX1"
		Me.txtROIX1.Size = New System.Drawing.Size(32, 20)
		Me.txtROIX1.TabIndex = 29
		Me.txtROIX1.Text = "30"
		'
		'txtROIY2
		'
		Me.txtROIY2.AcceptsReturn = True
		Me.txtROIY2.Location = New System.Drawing.Point(173, 32)
		Me.txtROIY2.MaxLength = 0
		Me.txtROIY2.Name = "txtROIY2"
		Me.txtROIY2.Size = New System.Drawing.Size(30, 20)
		Me.txtROIY2.TabIndex = 28
		Me.txtROIY2.Text = "30"
		'
		'txtROIX2
		'
		Me.txtROIX2.AcceptsReturn = True
		Me.txtROIX2.Enabled = False
		Me.txtROIX2.Location = New System.Drawing.Point(135, 32)
		Me.txtROIX2.MaxLength = 0
		Me.txtROIX2.Name = "txtROIX2"
		Me.txtROIX2.Size = New System.Drawing.Size(32, 20)
		Me.txtROIX2.TabIndex = 27
		Me.txtROIX2.Text = "30"
		'
		'txtROIY1
		'
		Me.txtROIY1.AcceptsReturn = True
		Me.txtROIY1.Location = New System.Drawing.Point(173, 10)
		Me.txtROIY1.MaxLength = 0
		Me.txtROIY1.Name = "txtROIY1"
		Me.txtROIY1.Size = New System.Drawing.Size(30, 20)
		Me.txtROIY1.TabIndex = 30
		Me.txtROIY1.Text = "30"
		'
		'txtOPAresult
		'
		Me.txtOPAresult.AcceptsReturn = True
		Me.txtOPAresult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtOPAresult.Location = New System.Drawing.Point(148, 86)
		Me.txtOPAresult.MaxLength = 0
		Me.txtOPAresult.Name = "txtOPAresult"
		Me.txtOPAresult.Size = New System.Drawing.Size(55, 20)
		Me.txtOPAresult.TabIndex = 45
		Me.txtOPAresult.Text = "0"
		Me.txtOPAresult.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdCalibrateUmScale
		'
		Me.cmdCalibrateUmScale.Location = New System.Drawing.Point(7, 57)
		Me.cmdCalibrateUmScale.Name = "cmdCalibrateUmScale"
		Me.cmdCalibrateUmScale.Size = New System.Drawing.Size(122, 23)
		Me.cmdCalibrateUmScale.TabIndex = 51
		Me.cmdCalibrateUmScale.Text = "Calibrate um/pxl"
		Me.cmdCalibrateUmScale.UseVisualStyleBackColor = True
		'
		'cmdFindOFA
		'
		Me.cmdFindOFA.Location = New System.Drawing.Point(7, 82)
		Me.cmdFindOFA.Name = "cmdFindOFA"
		Me.cmdFindOFA.Size = New System.Drawing.Size(122, 25)
		Me.cmdFindOFA.TabIndex = 25
		Me.cmdFindOFA.Text = "FIND!"
		Me.cmdFindOFA.UseVisualStyleBackColor = True
		'
		'txtOPAumScale
		'
		Me.txtOPAumScale.AcceptsReturn = True
		Me.txtOPAumScale.Location = New System.Drawing.Point(148, 60)
		Me.txtOPAumScale.MaxLength = 0
		Me.txtOPAumScale.Name = "txtOPAumScale"
		Me.txtOPAumScale.Size = New System.Drawing.Size(55, 20)
		Me.txtOPAumScale.TabIndex = 52
		Me.txtOPAumScale.Text = "Text1"
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.chkKeepLEDIntensity)
		Me.GroupBox2.Controls.Add(Me.txtOPALEDIntensity)
		Me.GroupBox2.Controls.Add(Me.cmbOFALED)
		Me.GroupBox2.Controls.Add(Me.Label4)
		Me.GroupBox2.Controls.Add(Me.cmbOFAChannel)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Controls.Add(Me.txtOPASettleTime)
		Me.GroupBox2.Controls.Add(Me.Label3)
		Me.GroupBox2.Location = New System.Drawing.Point(227, 22)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(207, 147)
		Me.GroupBox2.TabIndex = 65
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Acquire"
		'
		'chkKeepLEDIntensity
		'
		Me.chkKeepLEDIntensity.AutoSize = True
		Me.chkKeepLEDIntensity.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkKeepLEDIntensity.Location = New System.Drawing.Point(80, 82)
		Me.chkKeepLEDIntensity.Name = "chkKeepLEDIntensity"
		Me.chkKeepLEDIntensity.Size = New System.Drawing.Size(117, 17)
		Me.chkKeepLEDIntensity.TabIndex = 53
		Me.chkKeepLEDIntensity.Text = "Keep LED Intensity"
		Me.chkKeepLEDIntensity.UseVisualStyleBackColor = True
		'
		'txtOPALEDIntensity
		'
		Me.txtOPALEDIntensity.AcceptsReturn = True
		Me.txtOPALEDIntensity.Location = New System.Drawing.Point(158, 61)
		Me.txtOPALEDIntensity.MaxLength = 0
		Me.txtOPALEDIntensity.Name = "txtOPALEDIntensity"
		Me.txtOPALEDIntensity.Size = New System.Drawing.Size(39, 20)
		Me.txtOPALEDIntensity.TabIndex = 76
		Me.txtOPALEDIntensity.Text = "0"
		Me.txtOPALEDIntensity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmbOFALED
		'
		Me.cmbOFALED.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOFALED.Items.AddRange(New Object() {"none", "Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
		Me.cmbOFALED.Location = New System.Drawing.Point(142, 16)
		Me.cmbOFALED.Name = "cmbOFALED"
		Me.cmbOFALED.Size = New System.Drawing.Size(55, 21)
		Me.cmbOFALED.TabIndex = 41
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(6, 20)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(72, 13)
		Me.Label4.TabIndex = 19
		Me.Label4.Text = "Channel/LED"
		'
		'cmbOFAChannel
		'
		Me.cmbOFAChannel.Location = New System.Drawing.Point(78, 16)
		Me.cmbOFAChannel.Name = "cmbOFAChannel"
		Me.cmbOFAChannel.Size = New System.Drawing.Size(61, 21)
		Me.cmbOFAChannel.TabIndex = 20
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(17, 43)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(115, 13)
		Me.Label2.TabIndex = 75
		Me.Label2.Text = "OPA Settling Time (ms)"
		'
		'txtOPASettleTime
		'
		Me.txtOPASettleTime.AcceptsReturn = True
		Me.txtOPASettleTime.Location = New System.Drawing.Point(158, 40)
		Me.txtOPASettleTime.MaxLength = 0
		Me.txtOPASettleTime.Name = "txtOPASettleTime"
		Me.txtOPASettleTime.Size = New System.Drawing.Size(39, 20)
		Me.txtOPASettleTime.TabIndex = 74
		Me.txtOPASettleTime.Text = "0"
		Me.txtOPASettleTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(17, 65)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(95, 13)
		Me.Label3.TabIndex = 77
		Me.Label3.Text = "OPA LED Intensity"
		'
		'chkOPA
		'
		Me.chkOPA.AutoSize = True
		Me.chkOPA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOPA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOPA.Location = New System.Drawing.Point(10, 0)
		Me.chkOPA.Name = "chkOPA"
		Me.chkOPA.Size = New System.Drawing.Size(146, 18)
		Me.chkOPA.TabIndex = 64
		Me.chkOPA.Text = "Optical Pad Alignment"
		Me.chkOPA.UseVisualStyleBackColor = False
		'
		'cmdSave
		'
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
		Me.cmdSave.Location = New System.Drawing.Point(583, 349)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(37, 37)
		Me.cmdSave.TabIndex = 2
		Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdSave.UseVisualStyleBackColor = True
		'
		'frmEdgeReference
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(707, 392)
		Me.Controls.Add(Me.cmdAlignmentMenu)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.fmeEdgeReference)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.lstSeekOutput)
		Me.Controls.Add(Me.cmdCloseForm)
		Me.Controls.Add(Me.PBarSave)
		Me.Controls.Add(Me.fmeOFA)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmEdgeReference"
		Me.Text = "Edge Reference Options"
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.fmeEdgeReference.ResumeLayout(False)
		Me.fmeEdgeReference.PerformLayout()
		Me.fmeOFA.ResumeLayout(False)
		Me.fmeOFA.PerformLayout()
		Me.tbOPActrl.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.tbOPAHeads.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
