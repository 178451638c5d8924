<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiagnostics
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
    Public WithEvents chkPxAlign As System.Windows.Forms.CheckBox
    Public WithEvents cmdCloseLoop As System.Windows.Forms.Button
    Public WithEvents txtSlider As System.Windows.Forms.TextBox
    Public WithEvents lstPadSeek As System.Windows.Forms.ListBox
    Public WithEvents txtMeasure As System.Windows.Forms.TextBox
    Public WithEvents txtSettle As System.Windows.Forms.TextBox
    Public WithEvents _txtCurPos_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtCurPos_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtCurPos_1 As System.Windows.Forms.TextBox
    Public WithEvents txtXYZStep As System.Windows.Forms.TextBox
    Public WithEvents _txtY_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtY_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtZ_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtX_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtZ_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtX_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtZ_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtX_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtZ_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtX_0 As System.Windows.Forms.TextBox

    Public WithEvents _pBar_2 As System.Windows.Forms.ProgressBar
    Public WithEvents _pBar_3 As System.Windows.Forms.ProgressBar
    Public WithEvents _pBar_1 As System.Windows.Forms.ProgressBar
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents cmdFactoryReset As System.Windows.Forms.Button
    Public WithEvents cmdConfirmAlign As System.Windows.Forms.Button
    Public WithEvents cmdTestVacuumSense As System.Windows.Forms.Button
    Public WithEvents chkMainPressure As System.Windows.Forms.CheckBox
    Public WithEvents cmdAbortTest As System.Windows.Forms.Button
    Public WithEvents txtNumCycles As System.Windows.Forms.TextBox
    Public WithEvents cmdFindHomes As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiagnostics))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCloseLoop = New System.Windows.Forms.Button
		Me.txtSettle = New System.Windows.Forms.TextBox
		Me._txtCurPos_3 = New System.Windows.Forms.TextBox
		Me._txtCurPos_2 = New System.Windows.Forms.TextBox
		Me._txtCurPos_1 = New System.Windows.Forms.TextBox
		Me.txtXYZStep = New System.Windows.Forms.TextBox
		Me._txtY_1 = New System.Windows.Forms.TextBox
		Me._txtY_0 = New System.Windows.Forms.TextBox
		Me._txtZ_3 = New System.Windows.Forms.TextBox
		Me._txtX_3 = New System.Windows.Forms.TextBox
		Me._txtZ_2 = New System.Windows.Forms.TextBox
		Me._txtX_2 = New System.Windows.Forms.TextBox
		Me._txtZ_1 = New System.Windows.Forms.TextBox
		Me._txtX_1 = New System.Windows.Forms.TextBox
		Me._txtZ_0 = New System.Windows.Forms.TextBox
		Me._txtX_0 = New System.Windows.Forms.TextBox
		Me.chkPxAlign = New System.Windows.Forms.CheckBox
		Me.txtSlider = New System.Windows.Forms.TextBox
		Me.lstPadSeek = New System.Windows.Forms.ListBox
		Me.txtMeasure = New System.Windows.Forms.TextBox
		Me.cmdMeasure = New System.Windows.Forms.Button
		Me._cmdY_1 = New System.Windows.Forms.Button
		Me._cmdY_0 = New System.Windows.Forms.Button
		Me._cmdPos_3 = New System.Windows.Forms.Button
		Me._cmdPos_2 = New System.Windows.Forms.Button
		Me._cmdPos_1 = New System.Windows.Forms.Button
		Me._cmdPos_0 = New System.Windows.Forms.Button
		Me._pBar_2 = New System.Windows.Forms.ProgressBar
		Me._pBar_3 = New System.Windows.Forms.ProgressBar
		Me._pBar_1 = New System.Windows.Forms.ProgressBar
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.chkStoreFailedOPA = New System.Windows.Forms.CheckBox
		Me.chkDebug = New System.Windows.Forms.CheckBox
		Me.chkLogForDiag = New System.Windows.Forms.CheckBox
		Me.cmdFactoryReset = New System.Windows.Forms.Button
		Me.cmdConfirmAlign = New System.Windows.Forms.Button
		Me.cmdTestVacuumSense = New System.Windows.Forms.Button
		Me.chkMainPressure = New System.Windows.Forms.CheckBox
		Me.cmdAbortTest = New System.Windows.Forms.Button
		Me.txtNumCycles = New System.Windows.Forms.TextBox
		Me.chkRespondToQSTEvents = New System.Windows.Forms.CheckBox
		Me.cmdFindHomes = New System.Windows.Forms.Button
		Me.Label6 = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.txtCurCycle = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.rbMagnetProfiler = New System.Windows.Forms.RadioButton
		Me.rbRandomSliderTest = New System.Windows.Forms.RadioButton
		Me.btnRunTest = New System.Windows.Forms.Button
		Me.tabCtrl = New System.Windows.Forms.TabControl
		Me.tbCommon = New System.Windows.Forms.TabPage
		Me.txtElapsed = New System.Windows.Forms.TextBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me.tbProfiler = New System.Windows.Forms.TabPage
		Me.tbMasterReset = New System.Windows.Forms.TabPage
		Me.rbOneTrayPosTest = New System.Windows.Forms.RadioButton
		Me.rbPadSeek = New System.Windows.Forms.RadioButton
		Me.rbProducionTest = New System.Windows.Forms.RadioButton
		Me.rbMechDemo = New System.Windows.Forms.RadioButton
		Me.grpCommands = New System.Windows.Forms.GroupBox
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.tabCtrl.SuspendLayout()
		Me.tbCommon.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.tbProfiler.SuspendLayout()
		Me.tbMasterReset.SuspendLayout()
		Me.grpCommands.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdCloseLoop
		'
		Me.cmdCloseLoop.Location = New System.Drawing.Point(6, 48)
		Me.cmdCloseLoop.Name = "cmdCloseLoop"
		Me.cmdCloseLoop.Size = New System.Drawing.Size(126, 30)
		Me.cmdCloseLoop.TabIndex = 57
		Me.cmdCloseLoop.Text = "Close Loop (Y)"
		Me.ToolTip1.SetToolTip(Me.cmdCloseLoop, "Will move such that New_Encoder=Cur_Absolute position")
		Me.cmdCloseLoop.UseVisualStyleBackColor = True
		'
		'txtSettle
		'
		Me.txtSettle.AcceptsReturn = True
		Me.txtSettle.Location = New System.Drawing.Point(58, 174)
		Me.txtSettle.MaxLength = 0
		Me.txtSettle.Name = "txtSettle"
		Me.txtSettle.Size = New System.Drawing.Size(57, 20)
		Me.txtSettle.TabIndex = 50
		Me.txtSettle.Text = "0"
		Me.txtSettle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtSettle, "X Position")
		'
		'_txtCurPos_3
		'
		Me._txtCurPos_3.AcceptsReturn = True
		Me._txtCurPos_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtCurPos_3.Location = New System.Drawing.Point(24, 264)
		Me._txtCurPos_3.MaxLength = 0
		Me._txtCurPos_3.Name = "_txtCurPos_3"
		Me._txtCurPos_3.ReadOnly = True
		Me._txtCurPos_3.Size = New System.Drawing.Size(47, 20)
		Me._txtCurPos_3.TabIndex = 48
		Me._txtCurPos_3.Text = "0"
		Me._txtCurPos_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtCurPos_3, "X Position")
		'
		'_txtCurPos_2
		'
		Me._txtCurPos_2.AcceptsReturn = True
		Me._txtCurPos_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtCurPos_2.Location = New System.Drawing.Point(24, 246)
		Me._txtCurPos_2.MaxLength = 0
		Me._txtCurPos_2.Name = "_txtCurPos_2"
		Me._txtCurPos_2.ReadOnly = True
		Me._txtCurPos_2.Size = New System.Drawing.Size(47, 20)
		Me._txtCurPos_2.TabIndex = 47
		Me._txtCurPos_2.Text = "0"
		Me._txtCurPos_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtCurPos_2, "X Position")
		'
		'_txtCurPos_1
		'
		Me._txtCurPos_1.AcceptsReturn = True
		Me._txtCurPos_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtCurPos_1.Location = New System.Drawing.Point(24, 228)
		Me._txtCurPos_1.MaxLength = 0
		Me._txtCurPos_1.Name = "_txtCurPos_1"
		Me._txtCurPos_1.ReadOnly = True
		Me._txtCurPos_1.Size = New System.Drawing.Size(47, 20)
		Me._txtCurPos_1.TabIndex = 46
		Me._txtCurPos_1.Text = "0"
		Me._txtCurPos_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtCurPos_1, "X Position")
		'
		'txtXYZStep
		'
		Me.txtXYZStep.AcceptsReturn = True
		Me.txtXYZStep.Location = New System.Drawing.Point(58, 150)
		Me.txtXYZStep.MaxLength = 0
		Me.txtXYZStep.Name = "txtXYZStep"
		Me.txtXYZStep.Size = New System.Drawing.Size(57, 20)
		Me.txtXYZStep.TabIndex = 39
		Me.txtXYZStep.Text = "10"
		Me.txtXYZStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtXYZStep, "X Position")
		'
		'_txtY_1
		'
		Me._txtY_1.AcceptsReturn = True
		Me._txtY_1.Location = New System.Drawing.Point(58, 126)
		Me._txtY_1.MaxLength = 0
		Me._txtY_1.Name = "_txtY_1"
		Me._txtY_1.Size = New System.Drawing.Size(57, 20)
		Me._txtY_1.TabIndex = 37
		Me._txtY_1.Text = "0"
		Me._txtY_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtY_1, "X Position")
		'
		'_txtY_0
		'
		Me._txtY_0.AcceptsReturn = True
		Me._txtY_0.Location = New System.Drawing.Point(58, 104)
		Me._txtY_0.MaxLength = 0
		Me._txtY_0.Name = "_txtY_0"
		Me._txtY_0.Size = New System.Drawing.Size(57, 20)
		Me._txtY_0.TabIndex = 36
		Me._txtY_0.Text = "0"
		Me._txtY_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtY_0, "X Position")
		'
		'_txtZ_3
		'
		Me._txtZ_3.AcceptsReturn = True
		Me._txtZ_3.Location = New System.Drawing.Point(116, 72)
		Me._txtZ_3.MaxLength = 0
		Me._txtZ_3.Name = "_txtZ_3"
		Me._txtZ_3.Size = New System.Drawing.Size(57, 20)
		Me._txtZ_3.TabIndex = 33
		Me._txtZ_3.Text = "0"
		Me._txtZ_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtZ_3, "Z Position")
		'
		'_txtX_3
		'
		Me._txtX_3.AcceptsReturn = True
		Me._txtX_3.Location = New System.Drawing.Point(56, 72)
		Me._txtX_3.MaxLength = 0
		Me._txtX_3.Name = "_txtX_3"
		Me._txtX_3.Size = New System.Drawing.Size(57, 20)
		Me._txtX_3.TabIndex = 32
		Me._txtX_3.Text = "0"
		Me._txtX_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtX_3, "X Position")
		'
		'_txtZ_2
		'
		Me._txtZ_2.AcceptsReturn = True
		Me._txtZ_2.Location = New System.Drawing.Point(116, 50)
		Me._txtZ_2.MaxLength = 0
		Me._txtZ_2.Name = "_txtZ_2"
		Me._txtZ_2.Size = New System.Drawing.Size(57, 20)
		Me._txtZ_2.TabIndex = 31
		Me._txtZ_2.Text = "0"
		Me._txtZ_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtZ_2, "Z Position")
		'
		'_txtX_2
		'
		Me._txtX_2.AcceptsReturn = True
		Me._txtX_2.Location = New System.Drawing.Point(56, 50)
		Me._txtX_2.MaxLength = 0
		Me._txtX_2.Name = "_txtX_2"
		Me._txtX_2.Size = New System.Drawing.Size(57, 20)
		Me._txtX_2.TabIndex = 30
		Me._txtX_2.Text = "0"
		Me._txtX_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtX_2, "X Position")
		'
		'_txtZ_1
		'
		Me._txtZ_1.AcceptsReturn = True
		Me._txtZ_1.Location = New System.Drawing.Point(116, 28)
		Me._txtZ_1.MaxLength = 0
		Me._txtZ_1.Name = "_txtZ_1"
		Me._txtZ_1.Size = New System.Drawing.Size(57, 20)
		Me._txtZ_1.TabIndex = 29
		Me._txtZ_1.Text = "0"
		Me._txtZ_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtZ_1, "Z Position")
		'
		'_txtX_1
		'
		Me._txtX_1.AcceptsReturn = True
		Me._txtX_1.Location = New System.Drawing.Point(56, 28)
		Me._txtX_1.MaxLength = 0
		Me._txtX_1.Name = "_txtX_1"
		Me._txtX_1.Size = New System.Drawing.Size(57, 20)
		Me._txtX_1.TabIndex = 28
		Me._txtX_1.Text = "0"
		Me._txtX_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtX_1, "X Position")
		'
		'_txtZ_0
		'
		Me._txtZ_0.AcceptsReturn = True
		Me._txtZ_0.Location = New System.Drawing.Point(116, 6)
		Me._txtZ_0.MaxLength = 0
		Me._txtZ_0.Name = "_txtZ_0"
		Me._txtZ_0.Size = New System.Drawing.Size(57, 20)
		Me._txtZ_0.TabIndex = 27
		Me._txtZ_0.Text = "0"
		Me._txtZ_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtZ_0, "Z Position")
		'
		'_txtX_0
		'
		Me._txtX_0.AcceptsReturn = True
		Me._txtX_0.Location = New System.Drawing.Point(56, 6)
		Me._txtX_0.MaxLength = 0
		Me._txtX_0.Name = "_txtX_0"
		Me._txtX_0.Size = New System.Drawing.Size(57, 20)
		Me._txtX_0.TabIndex = 26
		Me._txtX_0.Text = "0"
		Me._txtX_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me._txtX_0, "X Position")
		'
		'chkPxAlign
		'
		Me.chkPxAlign.AutoSize = True
		Me.chkPxAlign.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkPxAlign.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPxAlign.Location = New System.Drawing.Point(6, 19)
		Me.chkPxAlign.Name = "chkPxAlign"
		Me.chkPxAlign.Size = New System.Drawing.Size(129, 17)
		Me.chkPxAlign.TabIndex = 58
		Me.chkPxAlign.Text = "Store Px Align Images"
		Me.chkPxAlign.UseVisualStyleBackColor = False
		'
		'txtSlider
		'
		Me.txtSlider.AcceptsReturn = True
		Me.txtSlider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSlider.Location = New System.Drawing.Point(86, 42)
		Me.txtSlider.MaxLength = 0
		Me.txtSlider.Name = "txtSlider"
		Me.txtSlider.Size = New System.Drawing.Size(213, 20)
		Me.txtSlider.TabIndex = 55
		'
		'lstPadSeek
		'
		Me.lstPadSeek.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstPadSeek.Location = New System.Drawing.Point(6, 68)
		Me.lstPadSeek.Name = "lstPadSeek"
		Me.lstPadSeek.Size = New System.Drawing.Size(293, 69)
		Me.lstPadSeek.TabIndex = 54
		'
		'txtMeasure
		'
		Me.txtMeasure.AcceptsReturn = True
		Me.txtMeasure.Location = New System.Drawing.Point(218, 102)
		Me.txtMeasure.MaxLength = 0
		Me.txtMeasure.Name = "txtMeasure"
		Me.txtMeasure.Size = New System.Drawing.Size(75, 20)
		Me.txtMeasure.TabIndex = 52
		Me.txtMeasure.Text = "-"
		'
		'cmdMeasure
		'
		Me.cmdMeasure.Location = New System.Drawing.Point(152, 102)
		Me.cmdMeasure.Name = "cmdMeasure"
		Me.cmdMeasure.Size = New System.Drawing.Size(63, 23)
		Me.cmdMeasure.TabIndex = 51
		Me.cmdMeasure.Text = "Measure"
		Me.cmdMeasure.UseVisualStyleBackColor = True
		'
		'_cmdY_1
		'
		Me._cmdY_1.Location = New System.Drawing.Point(6, 126)
		Me._cmdY_1.Name = "_cmdY_1"
		Me._cmdY_1.Size = New System.Drawing.Size(47, 21)
		Me._cmdY_1.TabIndex = 35
		Me._cmdY_1.Text = "Y2"
		Me._cmdY_1.UseVisualStyleBackColor = True
		'
		'_cmdY_0
		'
		Me._cmdY_0.Location = New System.Drawing.Point(6, 104)
		Me._cmdY_0.Name = "_cmdY_0"
		Me._cmdY_0.Size = New System.Drawing.Size(47, 21)
		Me._cmdY_0.TabIndex = 34
		Me._cmdY_0.Text = "Y1"
		Me._cmdY_0.UseVisualStyleBackColor = True
		'
		'_cmdPos_3
		'
		Me._cmdPos_3.Location = New System.Drawing.Point(6, 72)
		Me._cmdPos_3.Name = "_cmdPos_3"
		Me._cmdPos_3.Size = New System.Drawing.Size(47, 23)
		Me._cmdPos_3.TabIndex = 25
		Me._cmdPos_3.Text = "X4 Z4"
		Me._cmdPos_3.UseVisualStyleBackColor = True
		'
		'_cmdPos_2
		'
		Me._cmdPos_2.Location = New System.Drawing.Point(6, 50)
		Me._cmdPos_2.Name = "_cmdPos_2"
		Me._cmdPos_2.Size = New System.Drawing.Size(47, 23)
		Me._cmdPos_2.TabIndex = 24
		Me._cmdPos_2.Text = "X3 Z3"
		Me._cmdPos_2.UseVisualStyleBackColor = True
		'
		'_cmdPos_1
		'
		Me._cmdPos_1.Location = New System.Drawing.Point(6, 28)
		Me._cmdPos_1.Name = "_cmdPos_1"
		Me._cmdPos_1.Size = New System.Drawing.Size(47, 23)
		Me._cmdPos_1.TabIndex = 23
		Me._cmdPos_1.Text = "X2 Z2"
		Me._cmdPos_1.UseVisualStyleBackColor = True
		'
		'_cmdPos_0
		'
		Me._cmdPos_0.Location = New System.Drawing.Point(6, 6)
		Me._cmdPos_0.Name = "_cmdPos_0"
		Me._cmdPos_0.Size = New System.Drawing.Size(47, 23)
		Me._cmdPos_0.TabIndex = 22
		Me._cmdPos_0.Text = "X1 Z1"
		Me._cmdPos_0.UseVisualStyleBackColor = True
		'
		'_pBar_2
		'
		Me._pBar_2.Location = New System.Drawing.Point(74, 248)
		Me._pBar_2.Name = "_pBar_2"
		Me._pBar_2.Size = New System.Drawing.Size(67, 15)
		Me._pBar_2.TabIndex = 40
		'
		'_pBar_3
		'
		Me._pBar_3.Location = New System.Drawing.Point(74, 266)
		Me._pBar_3.Name = "_pBar_3"
		Me._pBar_3.Size = New System.Drawing.Size(67, 15)
		Me._pBar_3.TabIndex = 41
		'
		'_pBar_1
		'
		Me._pBar_1.Location = New System.Drawing.Point(74, 230)
		Me._pBar_1.Name = "_pBar_1"
		Me._pBar_1.Size = New System.Drawing.Size(67, 15)
		Me._pBar_1.TabIndex = 42
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(6, 178)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(56, 13)
		Me.Label5.TabIndex = 49
		Me.Label5.Text = "Settle (ms)"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(10, 270)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(14, 13)
		Me.Label4.TabIndex = 45
		Me.Label4.Text = "Z"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(10, 250)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(14, 13)
		Me.Label3.TabIndex = 44
		Me.Label3.Text = "Y"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(10, 230)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(14, 13)
		Me.Label2.TabIndex = 43
		Me.Label2.Text = "X"
		'
		'Label1
		'
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 156)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(47, 15)
		Me.Label1.TabIndex = 38
		Me.Label1.Text = "XYZ Step"
		'
		'Image1
		'
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(148, 132)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(148, 153)
		Me.Image1.TabIndex = 53
		Me.Image1.TabStop = False
		'
		'chkStoreFailedOPA
		'
		Me.chkStoreFailedOPA.AutoSize = True
		Me.chkStoreFailedOPA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkStoreFailedOPA.Location = New System.Drawing.Point(20, 70)
		Me.chkStoreFailedOPA.Name = "chkStoreFailedOPA"
		Me.chkStoreFailedOPA.Size = New System.Drawing.Size(112, 17)
		Me.chkStoreFailedOPA.TabIndex = 18
		Me.chkStoreFailedOPA.Text = "Store OPA images"
		Me.chkStoreFailedOPA.UseVisualStyleBackColor = True
		'
		'chkDebug
		'
		Me.chkDebug.AutoSize = True
		Me.chkDebug.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkDebug.Location = New System.Drawing.Point(49, 53)
		Me.chkDebug.Name = "chkDebug"
		Me.chkDebug.Size = New System.Drawing.Size(83, 17)
		Me.chkDebug.TabIndex = 17
		Me.chkDebug.Text = "OPA Debug"
		Me.chkDebug.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkDebug.UseVisualStyleBackColor = True
		'
		'chkLogForDiag
		'
		Me.chkLogForDiag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkLogForDiag.Location = New System.Drawing.Point(17, 87)
		Me.chkLogForDiag.Name = "chkLogForDiag"
		Me.chkLogForDiag.Size = New System.Drawing.Size(115, 42)
		Me.chkLogForDiag.TabIndex = 16
		Me.chkLogForDiag.Text = "Log Y Encoder for Diagnostics"
		Me.chkLogForDiag.UseVisualStyleBackColor = True
		'
		'cmdFactoryReset
		'
		Me.cmdFactoryReset.Location = New System.Drawing.Point(94, 106)
		Me.cmdFactoryReset.Name = "cmdFactoryReset"
		Me.cmdFactoryReset.Size = New System.Drawing.Size(121, 45)
		Me.cmdFactoryReset.TabIndex = 14
		Me.cmdFactoryReset.Text = "Tester Alignment Master Reset"
		Me.cmdFactoryReset.UseVisualStyleBackColor = True
		'
		'cmdConfirmAlign
		'
		Me.cmdConfirmAlign.Location = New System.Drawing.Point(6, 78)
		Me.cmdConfirmAlign.Name = "cmdConfirmAlign"
		Me.cmdConfirmAlign.Size = New System.Drawing.Size(126, 30)
		Me.cmdConfirmAlign.TabIndex = 12
		Me.cmdConfirmAlign.Text = "Show Bar Align Menu"
		Me.cmdConfirmAlign.UseVisualStyleBackColor = True
		'
		'cmdTestVacuumSense
		'
		Me.cmdTestVacuumSense.Location = New System.Drawing.Point(6, 108)
		Me.cmdTestVacuumSense.Name = "cmdTestVacuumSense"
		Me.cmdTestVacuumSense.Size = New System.Drawing.Size(126, 30)
		Me.cmdTestVacuumSense.TabIndex = 9
		Me.cmdTestVacuumSense.Text = "Test Pneumatics"
		Me.cmdTestVacuumSense.UseVisualStyleBackColor = True
		'
		'chkMainPressure
		'
		Me.chkMainPressure.AutoSize = True
		Me.chkMainPressure.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkMainPressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMainPressure.Location = New System.Drawing.Point(39, 19)
		Me.chkMainPressure.Name = "chkMainPressure"
		Me.chkMainPressure.Size = New System.Drawing.Size(93, 17)
		Me.chkMainPressure.TabIndex = 8
		Me.chkMainPressure.Text = "Main Pressure"
		Me.chkMainPressure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cmdAbortTest
		'
		Me.cmdAbortTest.Enabled = False
		Me.cmdAbortTest.ForeColor = System.Drawing.SystemColors.Highlight
		Me.cmdAbortTest.Location = New System.Drawing.Point(6, 182)
		Me.cmdAbortTest.Name = "cmdAbortTest"
		Me.cmdAbortTest.Size = New System.Drawing.Size(71, 38)
		Me.cmdAbortTest.TabIndex = 7
		Me.cmdAbortTest.Text = "ABORT"
		Me.cmdAbortTest.UseVisualStyleBackColor = True
		'
		'txtNumCycles
		'
		Me.txtNumCycles.AcceptsReturn = True
		Me.txtNumCycles.Location = New System.Drawing.Point(120, 12)
		Me.txtNumCycles.MaxLength = 0
		Me.txtNumCycles.Name = "txtNumCycles"
		Me.txtNumCycles.Size = New System.Drawing.Size(42, 20)
		Me.txtNumCycles.TabIndex = 6
		Me.txtNumCycles.Text = "100"
		'
		'chkRespondToQSTEvents
		'
		Me.chkRespondToQSTEvents.AutoSize = True
		Me.chkRespondToQSTEvents.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkRespondToQSTEvents.Location = New System.Drawing.Point(16, 36)
		Me.chkRespondToQSTEvents.Name = "chkRespondToQSTEvents"
		Me.chkRespondToQSTEvents.Size = New System.Drawing.Size(116, 17)
		Me.chkRespondToQSTEvents.TabIndex = 4
		Me.chkRespondToQSTEvents.Text = "Ignore QST events"
		Me.chkRespondToQSTEvents.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cmdFindHomes
		'
		Me.cmdFindHomes.Location = New System.Drawing.Point(6, 18)
		Me.cmdFindHomes.Name = "cmdFindHomes"
		Me.cmdFindHomes.Size = New System.Drawing.Size(126, 30)
		Me.cmdFindHomes.TabIndex = 2
		Me.cmdFindHomes.Text = "Find Homes"
		Me.cmdFindHomes.UseVisualStyleBackColor = True
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 45)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(72, 13)
		Me.Label6.TabIndex = 56
		Me.Label6.Text = "Pad Seek on;"
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.GroupBox1.Controls.Add(Me.chkDebug)
		Me.GroupBox1.Controls.Add(Me.chkLogForDiag)
		Me.GroupBox1.Controls.Add(Me.chkStoreFailedOPA)
		Me.GroupBox1.Controls.Add(Me.chkMainPressure)
		Me.GroupBox1.Controls.Add(Me.chkRespondToQSTEvents)
		Me.GroupBox1.Location = New System.Drawing.Point(2, 153)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(142, 187)
		Me.GroupBox1.TabIndex = 59
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Options"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(98, 15)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(16, 13)
		Me.Label7.TabIndex = 60
		Me.Label7.Text = "of"
		'
		'txtCurCycle
		'
		Me.txtCurCycle.AcceptsReturn = True
		Me.txtCurCycle.Location = New System.Drawing.Point(50, 12)
		Me.txtCurCycle.MaxLength = 0
		Me.txtCurCycle.Name = "txtCurCycle"
		Me.txtCurCycle.ReadOnly = True
		Me.txtCurCycle.Size = New System.Drawing.Size(42, 20)
		Me.txtCurCycle.TabIndex = 61
		Me.txtCurCycle.Text = "1"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(10, 15)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(33, 13)
		Me.Label8.TabIndex = 62
		Me.Label8.Text = "Cycle"
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox2.Controls.Add(Me.rbMagnetProfiler)
		Me.GroupBox2.Controls.Add(Me.rbRandomSliderTest)
		Me.GroupBox2.Controls.Add(Me.btnRunTest)
		Me.GroupBox2.Controls.Add(Me.tabCtrl)
		Me.GroupBox2.Controls.Add(Me.rbOneTrayPosTest)
		Me.GroupBox2.Controls.Add(Me.cmdAbortTest)
		Me.GroupBox2.Controls.Add(Me.rbPadSeek)
		Me.GroupBox2.Controls.Add(Me.rbProducionTest)
		Me.GroupBox2.Controls.Add(Me.rbMechDemo)
		Me.GroupBox2.Location = New System.Drawing.Point(150, 3)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(476, 337)
		Me.GroupBox2.TabIndex = 63
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Procedure"
		'
		'rbMagnetProfiler
		'
		Me.rbMagnetProfiler.Appearance = System.Windows.Forms.Appearance.Button
		Me.rbMagnetProfiler.Location = New System.Drawing.Point(6, 143)
		Me.rbMagnetProfiler.Name = "rbMagnetProfiler"
		Me.rbMagnetProfiler.Size = New System.Drawing.Size(142, 26)
		Me.rbMagnetProfiler.TabIndex = 66
		Me.rbMagnetProfiler.Text = "Magnet Profiler"
		Me.rbMagnetProfiler.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.rbMagnetProfiler.UseVisualStyleBackColor = True
		Me.rbMagnetProfiler.Visible = False
		'
		'rbRandomSliderTest
		'
		Me.rbRandomSliderTest.Appearance = System.Windows.Forms.Appearance.Button
		Me.rbRandomSliderTest.Location = New System.Drawing.Point(6, 117)
		Me.rbRandomSliderTest.Name = "rbRandomSliderTest"
		Me.rbRandomSliderTest.Size = New System.Drawing.Size(142, 26)
		Me.rbRandomSliderTest.TabIndex = 64
		Me.rbRandomSliderTest.Text = "Random Slider Test"
		Me.rbRandomSliderTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.rbRandomSliderTest.UseVisualStyleBackColor = True
		'
		'btnRunTest
		'
		Me.btnRunTest.ForeColor = System.Drawing.SystemColors.Highlight
		Me.btnRunTest.Location = New System.Drawing.Point(77, 182)
		Me.btnRunTest.Name = "btnRunTest"
		Me.btnRunTest.Size = New System.Drawing.Size(71, 38)
		Me.btnRunTest.TabIndex = 63
		Me.btnRunTest.Text = "RUN"
		Me.btnRunTest.UseVisualStyleBackColor = True
		'
		'tabCtrl
		'
		Me.tabCtrl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tabCtrl.Controls.Add(Me.tbCommon)
		Me.tabCtrl.Controls.Add(Me.tbProfiler)
		Me.tabCtrl.Controls.Add(Me.tbMasterReset)
		Me.tabCtrl.Location = New System.Drawing.Point(154, 13)
		Me.tabCtrl.Name = "tabCtrl"
		Me.tabCtrl.SelectedIndex = 0
		Me.tabCtrl.Size = New System.Drawing.Size(319, 320)
		Me.tabCtrl.TabIndex = 65
		'
		'tbCommon
		'
		Me.tbCommon.Controls.Add(Me.txtElapsed)
		Me.tbCommon.Controls.Add(Me.Label9)
		Me.tbCommon.Controls.Add(Me.GroupBox4)
		Me.tbCommon.Controls.Add(Me.txtNumCycles)
		Me.tbCommon.Controls.Add(Me.Label7)
		Me.tbCommon.Controls.Add(Me.txtCurCycle)
		Me.tbCommon.Controls.Add(Me.Label8)
		Me.tbCommon.Location = New System.Drawing.Point(4, 22)
		Me.tbCommon.Name = "tbCommon"
		Me.tbCommon.Size = New System.Drawing.Size(311, 294)
		Me.tbCommon.TabIndex = 7
		Me.tbCommon.Text = "Common"
		Me.tbCommon.UseVisualStyleBackColor = True
		'
		'txtElapsed
		'
		Me.txtElapsed.AcceptsReturn = True
		Me.txtElapsed.Location = New System.Drawing.Point(213, 12)
		Me.txtElapsed.MaxLength = 0
		Me.txtElapsed.Name = "txtElapsed"
		Me.txtElapsed.ReadOnly = True
		Me.txtElapsed.Size = New System.Drawing.Size(95, 20)
		Me.txtElapsed.TabIndex = 64
		Me.txtElapsed.Text = "-"
		Me.txtElapsed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(168, 15)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(45, 13)
		Me.Label9.TabIndex = 63
		Me.Label9.Text = "Elapsed"
		'
		'GroupBox4
		'
		Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox4.Controls.Add(Me.chkPxAlign)
		Me.GroupBox4.Controls.Add(Me.lstPadSeek)
		Me.GroupBox4.Controls.Add(Me.Label6)
		Me.GroupBox4.Controls.Add(Me.txtSlider)
		Me.GroupBox4.Location = New System.Drawing.Point(3, 36)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(305, 143)
		Me.GroupBox4.TabIndex = 59
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Pad Seek"
		'
		'tbProfiler
		'
		Me.tbProfiler.Controls.Add(Me.txtMeasure)
		Me.tbProfiler.Controls.Add(Me._cmdPos_0)
		Me.tbProfiler.Controls.Add(Me.cmdMeasure)
		Me.tbProfiler.Controls.Add(Me.Image1)
		Me.tbProfiler.Controls.Add(Me.txtSettle)
		Me.tbProfiler.Controls.Add(Me.Label1)
		Me.tbProfiler.Controls.Add(Me._txtCurPos_3)
		Me.tbProfiler.Controls.Add(Me.Label2)
		Me.tbProfiler.Controls.Add(Me._txtCurPos_2)
		Me.tbProfiler.Controls.Add(Me.Label3)
		Me.tbProfiler.Controls.Add(Me._txtCurPos_1)
		Me.tbProfiler.Controls.Add(Me.Label4)
		Me.tbProfiler.Controls.Add(Me.txtXYZStep)
		Me.tbProfiler.Controls.Add(Me.Label5)
		Me.tbProfiler.Controls.Add(Me._txtY_1)
		Me.tbProfiler.Controls.Add(Me._pBar_1)
		Me.tbProfiler.Controls.Add(Me._txtY_0)
		Me.tbProfiler.Controls.Add(Me._pBar_3)
		Me.tbProfiler.Controls.Add(Me._cmdY_1)
		Me.tbProfiler.Controls.Add(Me._pBar_2)
		Me.tbProfiler.Controls.Add(Me._cmdY_0)
		Me.tbProfiler.Controls.Add(Me._txtZ_3)
		Me.tbProfiler.Controls.Add(Me._txtX_3)
		Me.tbProfiler.Controls.Add(Me._cmdPos_1)
		Me.tbProfiler.Controls.Add(Me._txtZ_2)
		Me.tbProfiler.Controls.Add(Me._cmdPos_2)
		Me.tbProfiler.Controls.Add(Me._txtX_2)
		Me.tbProfiler.Controls.Add(Me._cmdPos_3)
		Me.tbProfiler.Controls.Add(Me._txtZ_1)
		Me.tbProfiler.Controls.Add(Me._txtX_0)
		Me.tbProfiler.Controls.Add(Me._txtX_1)
		Me.tbProfiler.Controls.Add(Me._txtZ_0)
		Me.tbProfiler.Location = New System.Drawing.Point(4, 22)
		Me.tbProfiler.Name = "tbProfiler"
		Me.tbProfiler.Padding = New System.Windows.Forms.Padding(3)
		Me.tbProfiler.Size = New System.Drawing.Size(311, 294)
		Me.tbProfiler.TabIndex = 0
		Me.tbProfiler.Text = "Profiler"
		Me.tbProfiler.UseVisualStyleBackColor = True
		'
		'tbMasterReset
		'
		Me.tbMasterReset.Controls.Add(Me.cmdFactoryReset)
		Me.tbMasterReset.Location = New System.Drawing.Point(4, 22)
		Me.tbMasterReset.Name = "tbMasterReset"
		Me.tbMasterReset.Size = New System.Drawing.Size(311, 294)
		Me.tbMasterReset.TabIndex = 6
		Me.tbMasterReset.Text = "Master Reset"
		Me.tbMasterReset.UseVisualStyleBackColor = True
		'
		'rbOneTrayPosTest
		'
		Me.rbOneTrayPosTest.Appearance = System.Windows.Forms.Appearance.Button
		Me.rbOneTrayPosTest.Location = New System.Drawing.Point(6, 91)
		Me.rbOneTrayPosTest.Name = "rbOneTrayPosTest"
		Me.rbOneTrayPosTest.Size = New System.Drawing.Size(142, 26)
		Me.rbOneTrayPosTest.TabIndex = 63
		Me.rbOneTrayPosTest.Text = "One Tray Position Test"
		Me.rbOneTrayPosTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.rbOneTrayPosTest.UseVisualStyleBackColor = True
		'
		'rbPadSeek
		'
		Me.rbPadSeek.Appearance = System.Windows.Forms.Appearance.Button
		Me.rbPadSeek.Location = New System.Drawing.Point(6, 65)
		Me.rbPadSeek.Name = "rbPadSeek"
		Me.rbPadSeek.Size = New System.Drawing.Size(142, 26)
		Me.rbPadSeek.TabIndex = 62
		Me.rbPadSeek.Text = "Pad Seek"
		Me.rbPadSeek.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.rbPadSeek.UseVisualStyleBackColor = True
		'
		'rbProducionTest
		'
		Me.rbProducionTest.Appearance = System.Windows.Forms.Appearance.Button
		Me.rbProducionTest.Location = New System.Drawing.Point(6, 39)
		Me.rbProducionTest.Name = "rbProducionTest"
		Me.rbProducionTest.Size = New System.Drawing.Size(142, 26)
		Me.rbProducionTest.TabIndex = 61
		Me.rbProducionTest.Text = "Production Test"
		Me.rbProducionTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.rbProducionTest.UseVisualStyleBackColor = True
		'
		'rbMechDemo
		'
		Me.rbMechDemo.Appearance = System.Windows.Forms.Appearance.Button
		Me.rbMechDemo.Checked = True
		Me.rbMechDemo.Location = New System.Drawing.Point(6, 13)
		Me.rbMechDemo.Name = "rbMechDemo"
		Me.rbMechDemo.Size = New System.Drawing.Size(142, 26)
		Me.rbMechDemo.TabIndex = 60
		Me.rbMechDemo.TabStop = True
		Me.rbMechDemo.Text = "Mechanical Demo"
		Me.rbMechDemo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.rbMechDemo.UseVisualStyleBackColor = True
		'
		'grpCommands
		'
		Me.grpCommands.Controls.Add(Me.cmdFindHomes)
		Me.grpCommands.Controls.Add(Me.cmdCloseLoop)
        Me.grpCommands.Controls.Add(Me.cmdConfirmAlign)
		Me.grpCommands.Controls.Add(Me.cmdTestVacuumSense)
		Me.grpCommands.Location = New System.Drawing.Point(2, 2)
		Me.grpCommands.Name = "grpCommands"
		Me.grpCommands.Size = New System.Drawing.Size(142, 145)
		Me.grpCommands.TabIndex = 64
		Me.grpCommands.TabStop = False
		Me.grpCommands.Text = "Commands"
		'
		'frmDiagnostics
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(631, 344)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.grpCommands)
		Me.Controls.Add(Me.GroupBox2)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(283, 188)
		Me.Name = "frmDiagnostics"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Barcont Diagnostics"
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.tabCtrl.ResumeLayout(False)
		Me.tbCommon.ResumeLayout(False)
		Me.tbCommon.PerformLayout()
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		Me.tbProfiler.ResumeLayout(False)
		Me.tbProfiler.PerformLayout()
		Me.tbMasterReset.ResumeLayout(False)
		Me.grpCommands.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents txtCurCycle As System.Windows.Forms.TextBox
	Friend WithEvents grpCommands As System.Windows.Forms.GroupBox
	Friend WithEvents tbProfiler As System.Windows.Forms.TabPage

    Private WithEvents cmdMeasure As System.Windows.Forms.Button
    Dim WithEvents _cmdY_1 As System.Windows.Forms.Button
    Dim WithEvents _cmdY_0 As System.Windows.Forms.Button

    Dim WithEvents _cmdPos_3 As System.Windows.Forms.Button
    Dim WithEvents _cmdPos_2 As System.Windows.Forms.Button
    Dim WithEvents _cmdPos_1 As System.Windows.Forms.Button
    Dim WithEvents _cmdPos_0 As System.Windows.Forms.Button
    Public WithEvents btnRunTest As System.Windows.Forms.Button
    Private WithEvents chkStoreFailedOPA As System.Windows.Forms.CheckBox
    Private WithEvents chkDebug As System.Windows.Forms.CheckBox
    Private WithEvents chkLogForDiag As System.Windows.Forms.CheckBox
    Private WithEvents tabCtrl As System.Windows.Forms.TabControl
    Friend WithEvents tbMasterReset As System.Windows.Forms.TabPage
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents tbCommon As System.Windows.Forms.TabPage
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents chkRespondToQSTEvents As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRandomSliderTest As System.Windows.Forms.RadioButton
    Friend WithEvents rbOneTrayPosTest As System.Windows.Forms.RadioButton
    Friend WithEvents rbPadSeek As System.Windows.Forms.RadioButton
    Friend WithEvents rbProducionTest As System.Windows.Forms.RadioButton
    Friend WithEvents rbMechDemo As System.Windows.Forms.RadioButton
    Private WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rbMagnetProfiler As System.Windows.Forms.RadioButton
    Public WithEvents txtElapsed As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
#End Region
End Class
