<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
    Public WithEvents _mnuOpenBar_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuOpenBar_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuBarSave_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuBarSave_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuBarSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSN As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBarType As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuTrayOpen_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuTrayOpen_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuTraySave_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuTraySave_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTraySetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnusep3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMap As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAlignment As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTray As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTester As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTesterAlignment As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProbeCard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNozzle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuVision As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Tester As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBarContDiag As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMtnCtrlDiag As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Diagnostics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents tmrFrmMainDone As System.Windows.Forms.Timer
    Public WithEvents btnArmVacPresOff As CheckedButton
    Public WithEvents chkGlobalAbort As System.Windows.Forms.CheckBox
    Public WithEvents _chkStatus_8 As System.Windows.Forms.CheckBox
    Public WithEvents _chkStatus_4 As System.Windows.Forms.CheckBox
    Public WithEvents _chkStatus_2 As System.Windows.Forms.CheckBox
    Public WithEvents _chkStatus_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkAlignMode As System.Windows.Forms.CheckBox
    Public WithEvents chkValveConfirm As System.Windows.Forms.CheckBox
    Public WithEvents btnArmPresON As CheckedButton
    Public WithEvents btnArmVacOn As CheckedButton
    Public WithEvents _chkVacuum_0 As System.Windows.Forms.CheckBox
    Public WithEvents _chkVacuum_1 As System.Windows.Forms.CheckBox
    Public WithEvents txtStepW As System.Windows.Forms.TextBox
    Public WithEvents txtStepZ As System.Windows.Forms.TextBox
    Public WithEvents txtStepY As System.Windows.Forms.TextBox
    Public WithEvents txtStepX As System.Windows.Forms.TextBox
    Public WithEvents frmXYAlignment As System.Windows.Forms.GroupBox
    Public WithEvents sldZ As System.Windows.Forms.TrackBar
    Public WithEvents cmdCloseForm As System.Windows.Forms.Button
    Public WithEvents _optNozleCam_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optNozleCam_0 As System.Windows.Forms.RadioButton
    Public WithEvents cmdCameraToNozzle As System.Windows.Forms.Button
    Public WithEvents cmdNozzleToCamera As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents cmdHold As System.Windows.Forms.Button
    Public WithEvents cmbTrayNum As System.Windows.Forms.ComboBox
    Public WithEvents txtSliderX As System.Windows.Forms.TextBox
    Public WithEvents cmdSlider As System.Windows.Forms.Button
    Public WithEvents chkXOffset As System.Windows.Forms.CheckBox
    Public WithEvents _optPickUp_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optPickUp_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optPickUp_1 As System.Windows.Forms.RadioButton
    Public WithEvents cmdMoveToSN As System.Windows.Forms.Button
    Public WithEvents txtSliderY As System.Windows.Forms.TextBox
    Public WithEvents btnVideo As System.Windows.Forms.CheckBox
    Public WithEvents cmdPutDown As System.Windows.Forms.Button
    Public WithEvents cmdPickup As System.Windows.Forms.Button
    Public WithEvents cmdLocateSlider As System.Windows.Forms.Button
    Public WithEvents _btnStart_0 As System.Windows.Forms.Button
    Public WithEvents btnProbesUp As System.Windows.Forms.Button
    Public WithEvents btnnextSlider As System.Windows.Forms.Button
    Public WithEvents _btnStart_1 As System.Windows.Forms.Button
    Public WithEvents cmdMoveToPocket As System.Windows.Forms.Button
    Public WithEvents btnPreviousSlider As System.Windows.Forms.Button
    Public WithEvents frmNavigation As System.Windows.Forms.GroupBox
    Public WithEvents cmbPosition As System.Windows.Forms.ComboBox
    Public WithEvents lblPosX As System.Windows.Forms.Label
    Public WithEvents lblPosY As System.Windows.Forms.Label
    Public WithEvents lblPosW As System.Windows.Forms.Label
    Public WithEvents lblPosZ As System.Windows.Forms.Label
    Public WithEvents _sbStatusBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
    Public WithEvents tmrVelMove As System.Windows.Forms.Timer
    Public WithEvents shpHardwareFail As LEDIndicator
    Public WithEvents shpAlignCancel As LEDIndicator
    Public WithEvents lblHDWPresent As System.Windows.Forms.Label
    Public WithEvents shpPock0 As LEDIndicator
    Public WithEvents shpArmVac As LEDIndicator
    Public WithEvents shpPock1 As LEDIndicator
    Public WithEvents _lblStep_3 As System.Windows.Forms.Label
    Public WithEvents _lblStep_2 As System.Windows.Forms.Label
    Public WithEvents _lblStep_1 As System.Windows.Forms.Label
    Public WithEvents _lblStep_0 As System.Windows.Forms.Label
    Public WithEvents btnWLeft As System.Windows.Forms.Button
    Public WithEvents btnWRight As System.Windows.Forms.Button
    Public WithEvents btnMoveUp As System.Windows.Forms.Button
    Public WithEvents btnMoveDown As System.Windows.Forms.Button
    Public WithEvents btnMoveIn As System.Windows.Forms.Button
    Public WithEvents btnMoveOut As System.Windows.Forms.Button
    Public WithEvents btnMoveRight As System.Windows.Forms.Button
    Public WithEvents btnMoveLeft As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim _Label4_1 As System.Windows.Forms.Label
        Dim _Label4_0 As System.Windows.Forms.Label
        Dim _Label2_1 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCameraToNozzle = New System.Windows.Forms.Button
        Me.cmdNozzleToCamera = New System.Windows.Forms.Button
        Me.cmdPutDown = New System.Windows.Forms.Button
        Me.cmdPickup = New System.Windows.Forms.Button
        Me.cmdLocateSlider = New System.Windows.Forms.Button
        Me.btnMoveIn = New System.Windows.Forms.Button
        Me.btnMoveOut = New System.Windows.Forms.Button
        Me.btnMoveRight = New System.Windows.Forms.Button
        Me.btnMoveLeft = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuBarType = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuOpenBar_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuOpenBar_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuBarSave_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuBarSave_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBarSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSN = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTray = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuTrayOpen_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuTrayOpen_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuTraySave_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuTraySave_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTraySetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnusep3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMap = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlignment = New System.Windows.Forms.ToolStripMenuItem
        Me.Tester = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTester = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTesterAlignment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuProbeCard = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNozzle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVision = New System.Windows.Forms.ToolStripMenuItem
        Me.Diagnostics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBarContDiag = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMtnCtrlDiag = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrFrmMainDone = New System.Windows.Forms.Timer(Me.components)
        Me.chkGlobalAbort = New System.Windows.Forms.CheckBox
        Me._chkStatus_8 = New System.Windows.Forms.CheckBox
        Me._chkStatus_4 = New System.Windows.Forms.CheckBox
        Me._chkStatus_2 = New System.Windows.Forms.CheckBox
        Me._chkStatus_1 = New System.Windows.Forms.CheckBox
        Me.chkAlignMode = New System.Windows.Forms.CheckBox
        Me.chkValveConfirm = New System.Windows.Forms.CheckBox
        Me._chkVacuum_0 = New System.Windows.Forms.CheckBox
        Me._chkVacuum_1 = New System.Windows.Forms.CheckBox
        Me.txtStepW = New System.Windows.Forms.TextBox
        Me.txtStepZ = New System.Windows.Forms.TextBox
        Me.txtStepY = New System.Windows.Forms.TextBox
        Me.txtStepX = New System.Windows.Forms.TextBox
        Me.frmXYAlignment = New System.Windows.Forms.GroupBox
        Me.cmbPosition = New System.Windows.Forms.ComboBox
        Me.sldZ = New System.Windows.Forms.TrackBar
        Me.btnWLeft = New System.Windows.Forms.Button
        Me.lblPosW = New System.Windows.Forms.Label
        Me.lblPosY = New System.Windows.Forms.Label
        Me.lblPosZ = New System.Windows.Forms.Label
        Me.lblPosX = New System.Windows.Forms.Label
        Me.btnWRight = New System.Windows.Forms.Button
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me._lblStep_0 = New System.Windows.Forms.Label
        Me._lblStep_1 = New System.Windows.Forms.Label
        Me._lblStep_2 = New System.Windows.Forms.Label
        Me._lblStep_3 = New System.Windows.Forms.Label
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me.frmNavigation = New System.Windows.Forms.GroupBox
        Me.Frame1 = New System.Windows.Forms.Panel
        Me._optNozleCam_1 = New System.Windows.Forms.RadioButton
        Me._optNozleCam_0 = New System.Windows.Forms.RadioButton
        Me.cmdHold = New System.Windows.Forms.Button
        Me.cmbTrayNum = New System.Windows.Forms.ComboBox
        Me.txtSliderX = New System.Windows.Forms.TextBox
        Me.cmdSlider = New System.Windows.Forms.Button
        Me.chkXOffset = New System.Windows.Forms.CheckBox
        Me._optPickUp_2 = New System.Windows.Forms.RadioButton
        Me._optPickUp_0 = New System.Windows.Forms.RadioButton
        Me._optPickUp_1 = New System.Windows.Forms.RadioButton
        Me.cmdMoveToSN = New System.Windows.Forms.Button
        Me.txtSliderY = New System.Windows.Forms.TextBox
        Me.btnVideo = New System.Windows.Forms.CheckBox
        Me._btnStart_0 = New System.Windows.Forms.Button
        Me.btnProbesUp = New System.Windows.Forms.Button
        Me.btnnextSlider = New System.Windows.Forms.Button
        Me._btnStart_1 = New System.Windows.Forms.Button
        Me.cmdMoveToPocket = New System.Windows.Forms.Button
        Me.btnPreviousSlider = New System.Windows.Forms.Button
        Me.sbStatusBar = New System.Windows.Forms.StatusStrip
        Me._sbStatusBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tmrVelMove = New System.Windows.Forms.Timer(Me.components)
        Me.lblHDWPresent = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.shpHardwareFail = New LEDIndicator()
        Me.shpAlignCancel = New LEDIndicator()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.shpArmVac = New LEDIndicator()
        Me.btnArmVacPresOff = New CheckedButton()
        Me.btnArmVacOn = New CheckedButton()
        Me.btnArmPresON = New CheckedButton()
        Me.shpPock1 = New LEDIndicator()
        Me.shpPock0 = New LEDIndicator()
        _Label4_1 = New System.Windows.Forms.Label
        _Label4_0 = New System.Windows.Forms.Label
        _Label2_1 = New System.Windows.Forms.Label
        Me.MainMenu1.SuspendLayout()
        Me.frmXYAlignment.SuspendLayout()
        CType(Me.sldZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmNavigation.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.sbStatusBar.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Label4_1
        '
        _Label4_1.AutoSize = True
        _Label4_1.Location = New System.Drawing.Point(62, 16)
        _Label4_1.Name = "_Label4_1"
        _Label4_1.Size = New System.Drawing.Size(29, 13)
        _Label4_1.TabIndex = 60
        _Label4_1.Text = "Row"
        '
        '_Label4_0
        '
        _Label4_0.AutoSize = True
        _Label4_0.Location = New System.Drawing.Point(104, 18)
        _Label4_0.Name = "_Label4_0"
        _Label4_0.Size = New System.Drawing.Size(22, 13)
        _Label4_0.TabIndex = 62
        _Label4_0.Text = "Col"
        '
        '_Label2_1
        '
        _Label2_1.AutoSize = True
        _Label2_1.Location = New System.Drawing.Point(14, 16)
        _Label2_1.Name = "_Label2_1"
        _Label2_1.Size = New System.Drawing.Size(28, 13)
        _Label2_1.TabIndex = 61
        _Label2_1.Text = "Tray"
        '
        'cmdCameraToNozzle
        '
        Me.cmdCameraToNozzle.Image = CType(resources.GetObject("cmdCameraToNozzle.Image"), System.Drawing.Image)
        Me.cmdCameraToNozzle.Location = New System.Drawing.Point(100, 2)
        Me.cmdCameraToNozzle.Name = "cmdCameraToNozzle"
        Me.cmdCameraToNozzle.Size = New System.Drawing.Size(49, 39)
        Me.cmdCameraToNozzle.TabIndex = 70
        Me.cmdCameraToNozzle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCameraToNozzle, "Move Camera to Current Nozzle Position")
        '
        'cmdNozzleToCamera
        '
        Me.cmdNozzleToCamera.Image = CType(resources.GetObject("cmdNozzleToCamera.Image"), System.Drawing.Image)
        Me.cmdNozzleToCamera.Location = New System.Drawing.Point(50, 2)
        Me.cmdNozzleToCamera.Name = "cmdNozzleToCamera"
        Me.cmdNozzleToCamera.Size = New System.Drawing.Size(49, 39)
        Me.cmdNozzleToCamera.TabIndex = 69
        Me.cmdNozzleToCamera.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdNozzleToCamera, "Move Nozzle To current Camera Position")
        '
        'cmdPutDown
        '
        Me.cmdPutDown.Image = CType(resources.GetObject("cmdPutDown.Image"), System.Drawing.Image)
        Me.cmdPutDown.Location = New System.Drawing.Point(231, 72)
        Me.cmdPutDown.Name = "cmdPutDown"
        Me.cmdPutDown.Size = New System.Drawing.Size(45, 37)
        Me.cmdPutDown.TabIndex = 72
        Me.cmdPutDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPutDown, "Place slider into tray")
        '
        'cmdPickup
        '
        Me.cmdPickup.Image = CType(resources.GetObject("cmdPickup.Image"), System.Drawing.Image)
        Me.cmdPickup.Location = New System.Drawing.Point(231, 32)
        Me.cmdPickup.Name = "cmdPickup"
        Me.cmdPickup.Size = New System.Drawing.Size(45, 37)
        Me.cmdPickup.TabIndex = 71
        Me.cmdPickup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPickup, "Pick Up Slider from Tray")
        '
        'cmdLocateSlider
        '
        Me.cmdLocateSlider.Image = CType(resources.GetObject("cmdLocateSlider.Image"), System.Drawing.Image)
        Me.cmdLocateSlider.Location = New System.Drawing.Point(126, 32)
        Me.cmdLocateSlider.Name = "cmdLocateSlider"
        Me.cmdLocateSlider.Size = New System.Drawing.Size(51, 49)
        Me.cmdLocateSlider.TabIndex = 68
        Me.cmdLocateSlider.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLocateSlider, "Locate Next Slider")
        '
        'btnMoveIn
        '
        Me.btnMoveIn.AutoSize = True
        Me.btnMoveIn.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnMoveIn.Image = CType(resources.GetObject("btnMoveIn.Image"), System.Drawing.Image)
        Me.btnMoveIn.Location = New System.Drawing.Point(121, 77)
        Me.btnMoveIn.Name = "btnMoveIn"
        Me.btnMoveIn.Size = New System.Drawing.Size(38, 38)
        Me.btnMoveIn.TabIndex = 70
        Me.btnMoveIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnMoveIn, "Y")
        Me.btnMoveIn.UseVisualStyleBackColor = True
        '
        'btnMoveOut
        '
        Me.btnMoveOut.AutoSize = True
        Me.btnMoveOut.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnMoveOut.Image = CType(resources.GetObject("btnMoveOut.Image"), System.Drawing.Image)
        Me.btnMoveOut.Location = New System.Drawing.Point(83, 77)
        Me.btnMoveOut.Name = "btnMoveOut"
        Me.btnMoveOut.Size = New System.Drawing.Size(38, 38)
        Me.btnMoveOut.TabIndex = 69
        Me.btnMoveOut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnMoveOut, "Y")
        Me.btnMoveOut.UseVisualStyleBackColor = True
        '
        'btnMoveRight
        '
        Me.btnMoveRight.AutoSize = True
        Me.btnMoveRight.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnMoveRight.Image = CType(resources.GetObject("btnMoveRight.Image"), System.Drawing.Image)
        Me.btnMoveRight.Location = New System.Drawing.Point(121, 39)
        Me.btnMoveRight.Name = "btnMoveRight"
        Me.btnMoveRight.Size = New System.Drawing.Size(38, 38)
        Me.btnMoveRight.TabIndex = 68
        Me.btnMoveRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnMoveRight, "X")
        Me.btnMoveRight.UseVisualStyleBackColor = True
        '
        'btnMoveLeft
        '
        Me.btnMoveLeft.AutoSize = True
        Me.btnMoveLeft.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnMoveLeft.Image = CType(resources.GetObject("btnMoveLeft.Image"), System.Drawing.Image)
        Me.btnMoveLeft.Location = New System.Drawing.Point(83, 39)
        Me.btnMoveLeft.Name = "btnMoveLeft"
        Me.btnMoveLeft.Size = New System.Drawing.Size(38, 38)
        Me.btnMoveLeft.TabIndex = 67
        Me.btnMoveLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnMoveLeft, "X")
        Me.btnMoveLeft.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBarType, Me.mnuTray, Me.Tester, Me.Diagnostics, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(633, 24)
        Me.MainMenu1.TabIndex = 80
        '
        'mnuBarType
        '
        Me.mnuBarType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuOpenBar_0, Me._mnuOpenBar_1, Me._mnuBarSave_0, Me._mnuBarSave_1, Me.mnuSep1, Me.mnuBarSetup, Me.mnuSN})
        Me.mnuBarType.Name = "mnuBarType"
        Me.mnuBarType.Size = New System.Drawing.Size(48, 20)
        Me.mnuBarType.Text = "&Slider"
        '
        '_mnuOpenBar_0
        '
        Me._mnuOpenBar_0.Name = "_mnuOpenBar_0"
        Me._mnuOpenBar_0.Size = New System.Drawing.Size(154, 22)
        Me._mnuOpenBar_0.Text = "&New"
        '
        '_mnuOpenBar_1
        '
        Me._mnuOpenBar_1.Name = "_mnuOpenBar_1"
        Me._mnuOpenBar_1.Size = New System.Drawing.Size(154, 22)
        Me._mnuOpenBar_1.Text = "&Open"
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
        'mnuTray
        '
        Me.mnuTray.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuTrayOpen_0, Me._mnuTrayOpen_1, Me._mnuTraySave_0, Me._mnuTraySave_1, Me.mnuSep2, Me.mnuTraySetup, Me.mnusep3, Me.mnuMap, Me.mnuAlignment})
        Me.mnuTray.Name = "mnuTray"
        Me.mnuTray.Size = New System.Drawing.Size(41, 20)
        Me.mnuTray.Text = "&Tray"
        '
        '_mnuTrayOpen_0
        '
        Me._mnuTrayOpen_0.Name = "_mnuTrayOpen_0"
        Me._mnuTrayOpen_0.Size = New System.Drawing.Size(152, 22)
        Me._mnuTrayOpen_0.Text = "&New"
        '
        '_mnuTrayOpen_1
        '
        Me._mnuTrayOpen_1.Name = "_mnuTrayOpen_1"
        Me._mnuTrayOpen_1.Size = New System.Drawing.Size(152, 22)
        Me._mnuTrayOpen_1.Text = "&Open"
        '
        '_mnuTraySave_0
        '
        Me._mnuTraySave_0.Name = "_mnuTraySave_0"
        Me._mnuTraySave_0.Size = New System.Drawing.Size(152, 22)
        Me._mnuTraySave_0.Text = "&Save"
        '
        '_mnuTraySave_1
        '
        Me._mnuTraySave_1.Name = "_mnuTraySave_1"
        Me._mnuTraySave_1.Size = New System.Drawing.Size(152, 22)
        Me._mnuTraySave_1.Text = "Save &As"
        '
        'mnuSep2
        '
        Me.mnuSep2.Name = "mnuSep2"
        Me.mnuSep2.Size = New System.Drawing.Size(149, 6)
        '
        'mnuTraySetup
        '
        Me.mnuTraySetup.Name = "mnuTraySetup"
        Me.mnuTraySetup.Size = New System.Drawing.Size(152, 22)
        Me.mnuTraySetup.Text = "&Tray Setup"
        '
        'mnusep3
        '
        Me.mnusep3.Name = "mnusep3"
        Me.mnusep3.Size = New System.Drawing.Size(149, 6)
        '
        'mnuMap
        '
        Me.mnuMap.Name = "mnuMap"
        Me.mnuMap.Size = New System.Drawing.Size(152, 22)
        Me.mnuMap.Text = "Map"
        '
        'mnuAlignment
        '
        Me.mnuAlignment.Name = "mnuAlignment"
        Me.mnuAlignment.Size = New System.Drawing.Size(152, 22)
        Me.mnuAlignment.Text = "Alignment"
        '
        'Tester
        '
        Me.Tester.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTester, Me.mnuTesterAlignment, Me.mnuProbeCard, Me.mnuNozzle, Me.mnuVision})
        Me.Tester.Name = "Tester"
        Me.Tester.Size = New System.Drawing.Size(50, 20)
        Me.Tester.Text = "T&ester"
        '
        'mnuTester
        '
        Me.mnuTester.Name = "mnuTester"
        Me.mnuTester.Size = New System.Drawing.Size(140, 22)
        Me.mnuTester.Text = "&Options"
        '
        'mnuTesterAlignment
        '
        Me.mnuTesterAlignment.Name = "mnuTesterAlignment"
        Me.mnuTesterAlignment.Size = New System.Drawing.Size(140, 22)
        Me.mnuTesterAlignment.Text = "&Alignment"
        '
        'mnuProbeCard
        '
        Me.mnuProbeCard.Name = "mnuProbeCard"
        Me.mnuProbeCard.Size = New System.Drawing.Size(140, 22)
        Me.mnuProbeCard.Text = "&Probe Card"
        '
        'mnuNozzle
        '
        Me.mnuNozzle.Name = "mnuNozzle"
        Me.mnuNozzle.Size = New System.Drawing.Size(140, 22)
        Me.mnuNozzle.Text = "&Nozzle Tools"
        '
        'mnuVision
        '
        Me.mnuVision.Name = "mnuVision"
        Me.mnuVision.Size = New System.Drawing.Size(140, 22)
        Me.mnuVision.Text = "&Vision"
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
        Me.mnuBarContDiag.Text = "&Slider"
        '
        'mnuMtnCtrlDiag
        '
        Me.mnuMtnCtrlDiag.Name = "mnuMtnCtrlDiag"
        Me.mnuMtnCtrlDiag.Size = New System.Drawing.Size(156, 22)
        Me.mnuMtnCtrlDiag.Text = "&Motion Control"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(107, 22)
        Me.mnuAbout.Text = "&About"
        '
        'tmrFrmMainDone
        '
        Me.tmrFrmMainDone.Enabled = True
        '
        'chkGlobalAbort
        '
        Me.chkGlobalAbort.Location = New System.Drawing.Point(15, 134)
        Me.chkGlobalAbort.Name = "chkGlobalAbort"
        Me.chkGlobalAbort.Size = New System.Drawing.Size(87, 17)
        Me.chkGlobalAbort.TabIndex = 56
        Me.chkGlobalAbort.TabStop = False
        Me.chkGlobalAbort.Text = "Abort Motion"
        '
        '_chkStatus_8
        '
        Me._chkStatus_8.AutoSize = True
        Me._chkStatus_8.Enabled = False
        Me._chkStatus_8.Location = New System.Drawing.Point(15, 111)
        Me._chkStatus_8.Name = "_chkStatus_8"
        Me._chkStatus_8.Size = New System.Drawing.Size(62, 17)
        Me._chkStatus_8.TabIndex = 55
        Me._chkStatus_8.TabStop = False
        Me._chkStatus_8.Text = "Probing"
        '
        '_chkStatus_4
        '
        Me._chkStatus_4.AutoSize = True
        Me._chkStatus_4.Enabled = False
        Me._chkStatus_4.Location = New System.Drawing.Point(15, 94)
        Me._chkStatus_4.Name = "_chkStatus_4"
        Me._chkStatus_4.Size = New System.Drawing.Size(86, 17)
        Me._chkStatus_4.TabIndex = 54
        Me._chkStatus_4.TabStop = False
        Me._chkStatus_4.Text = "CH1 Loaded"
        '
        '_chkStatus_2
        '
        Me._chkStatus_2.AutoSize = True
        Me._chkStatus_2.Enabled = False
        Me._chkStatus_2.Location = New System.Drawing.Point(15, 77)
        Me._chkStatus_2.Name = "_chkStatus_2"
        Me._chkStatus_2.Size = New System.Drawing.Size(86, 17)
        Me._chkStatus_2.TabIndex = 53
        Me._chkStatus_2.TabStop = False
        Me._chkStatus_2.Text = "CH0 Loaded"
        '
        '_chkStatus_1
        '
        Me._chkStatus_1.AutoSize = True
        Me._chkStatus_1.Enabled = False
        Me._chkStatus_1.Location = New System.Drawing.Point(15, 60)
        Me._chkStatus_1.Name = "_chkStatus_1"
        Me._chkStatus_1.Size = New System.Drawing.Size(91, 17)
        Me._chkStatus_1.TabIndex = 52
        Me._chkStatus_1.TabStop = False
        Me._chkStatus_1.Text = "Holding Slider"
        '
        'chkAlignMode
        '
        Me.chkAlignMode.AutoSize = True
        Me.chkAlignMode.Location = New System.Drawing.Point(15, 37)
        Me.chkAlignMode.Name = "chkAlignMode"
        Me.chkAlignMode.Size = New System.Drawing.Size(102, 17)
        Me.chkAlignMode.TabIndex = 43
        Me.chkAlignMode.Text = "Alignment Mode"
        '
        'chkValveConfirm
        '
        Me.chkValveConfirm.AutoSize = True
        Me.chkValveConfirm.Location = New System.Drawing.Point(6, 15)
        Me.chkValveConfirm.Name = "chkValveConfirm"
        Me.chkValveConfirm.Size = New System.Drawing.Size(96, 17)
        Me.chkValveConfirm.TabIndex = 42
        Me.chkValveConfirm.Text = "Confirm Valves"
        '
        '_chkVacuum_0
        '
        Me._chkVacuum_0.AutoSize = True
        Me._chkVacuum_0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._chkVacuum_0.Enabled = False
        Me._chkVacuum_0.Location = New System.Drawing.Point(27, 51)
        Me._chkVacuum_0.Name = "_chkVacuum_0"
        Me._chkVacuum_0.Size = New System.Drawing.Size(92, 17)
        Me._chkVacuum_0.TabIndex = 38
        Me._chkVacuum_0.Text = "Vacuum CH 0"
        '
        '_chkVacuum_1
        '
        Me._chkVacuum_1.AutoSize = True
        Me._chkVacuum_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._chkVacuum_1.Enabled = False
        Me._chkVacuum_1.Location = New System.Drawing.Point(27, 33)
        Me._chkVacuum_1.Name = "_chkVacuum_1"
        Me._chkVacuum_1.Size = New System.Drawing.Size(92, 17)
        Me._chkVacuum_1.TabIndex = 32
        Me._chkVacuum_1.Text = "Vacuum CH 1"
        '
        'txtStepW
        '
        Me.txtStepW.AcceptsReturn = True
        Me.txtStepW.Enabled = False
        Me.txtStepW.Location = New System.Drawing.Point(24, 154)
        Me.txtStepW.MaxLength = 0
        Me.txtStepW.Name = "txtStepW"
        Me.txtStepW.Size = New System.Drawing.Size(53, 20)
        Me.txtStepW.TabIndex = 27
        Me.txtStepW.Text = "0"
        Me.txtStepW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStepZ
        '
        Me.txtStepZ.AcceptsReturn = True
        Me.txtStepZ.Enabled = False
        Me.txtStepZ.Location = New System.Drawing.Point(24, 115)
        Me.txtStepZ.MaxLength = 0
        Me.txtStepZ.Name = "txtStepZ"
        Me.txtStepZ.Size = New System.Drawing.Size(53, 20)
        Me.txtStepZ.TabIndex = 22
        Me.txtStepZ.Text = "0"
        Me.txtStepZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStepY
        '
        Me.txtStepY.AcceptsReturn = True
        Me.txtStepY.Enabled = False
        Me.txtStepY.Location = New System.Drawing.Point(24, 77)
        Me.txtStepY.MaxLength = 0
        Me.txtStepY.Name = "txtStepY"
        Me.txtStepY.Size = New System.Drawing.Size(53, 20)
        Me.txtStepY.TabIndex = 21
        Me.txtStepY.Text = "0"
        Me.txtStepY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStepX
        '
        Me.txtStepX.AcceptsReturn = True
        Me.txtStepX.Enabled = False
        Me.txtStepX.Location = New System.Drawing.Point(24, 39)
        Me.txtStepX.MaxLength = 0
        Me.txtStepX.Name = "txtStepX"
        Me.txtStepX.Size = New System.Drawing.Size(53, 20)
        Me.txtStepX.TabIndex = 20
        Me.txtStepX.Text = "0"
        Me.txtStepX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmXYAlignment
        '
        Me.frmXYAlignment.Controls.Add(Me.cmbPosition)
        Me.frmXYAlignment.Controls.Add(Me.sldZ)
        Me.frmXYAlignment.Controls.Add(Me.btnWLeft)
        Me.frmXYAlignment.Controls.Add(Me.lblPosW)
        Me.frmXYAlignment.Controls.Add(Me.lblPosY)
        Me.frmXYAlignment.Controls.Add(Me.lblPosZ)
        Me.frmXYAlignment.Controls.Add(Me.lblPosX)
        Me.frmXYAlignment.Controls.Add(Me.btnWRight)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveUp)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveDown)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveIn)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveOut)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveRight)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveLeft)
        Me.frmXYAlignment.Controls.Add(Me.txtStepX)
        Me.frmXYAlignment.Controls.Add(Me._lblStep_0)
        Me.frmXYAlignment.Controls.Add(Me._lblStep_1)
        Me.frmXYAlignment.Controls.Add(Me._lblStep_2)
        Me.frmXYAlignment.Controls.Add(Me._lblStep_3)
        Me.frmXYAlignment.Controls.Add(Me.txtStepW)
        Me.frmXYAlignment.Controls.Add(Me.txtStepY)
        Me.frmXYAlignment.Controls.Add(Me.txtStepZ)
        Me.frmXYAlignment.Enabled = False
        Me.frmXYAlignment.Location = New System.Drawing.Point(453, 28)
        Me.frmXYAlignment.Name = "frmXYAlignment"
        Me.frmXYAlignment.Padding = New System.Windows.Forms.Padding(0)
        Me.frmXYAlignment.Size = New System.Drawing.Size(173, 239)
        Me.frmXYAlignment.TabIndex = 15
        Me.frmXYAlignment.TabStop = False
        Me.frmXYAlignment.Text = "Manual Move"
        '
        'cmbPosition
        '
        Me.cmbPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosition.Items.AddRange(New Object() {"Absolute", "Encoders", "Enc Distance", "Steps", "Nozzle Camera", "Enc Error"})
        Me.cmbPosition.Location = New System.Drawing.Point(3, 16)
        Me.cmbPosition.Name = "cmbPosition"
        Me.cmbPosition.Size = New System.Drawing.Size(156, 21)
        Me.cmbPosition.TabIndex = 6
        '
        'sldZ
        '
        Me.sldZ.Location = New System.Drawing.Point(3, 194)
        Me.sldZ.Maximum = 100
        Me.sldZ.Minimum = -100
        Me.sldZ.Name = "sldZ"
        Me.sldZ.Size = New System.Drawing.Size(156, 45)
        Me.sldZ.TabIndex = 77
        Me.sldZ.Visible = False
        '
        'btnWLeft
        '
        Me.btnWLeft.AutoSize = True
        Me.btnWLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWLeft.Image = CType(resources.GetObject("btnWLeft.Image"), System.Drawing.Image)
        Me.btnWLeft.Location = New System.Drawing.Point(83, 153)
        Me.btnWLeft.Name = "btnWLeft"
        Me.btnWLeft.Size = New System.Drawing.Size(38, 38)
        Me.btnWLeft.TabIndex = 74
        Me.btnWLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnWLeft.UseVisualStyleBackColor = True
        '
        'lblPosW
        '
        Me.lblPosW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPosW.Location = New System.Drawing.Point(3, 173)
        Me.lblPosW.Name = "lblPosW"
        Me.lblPosW.Size = New System.Drawing.Size(74, 17)
        Me.lblPosW.TabIndex = 47
        Me.lblPosW.Text = "8888"
        Me.lblPosW.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPosY
        '
        Me.lblPosY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPosY.Location = New System.Drawing.Point(3, 96)
        Me.lblPosY.Name = "lblPosY"
        Me.lblPosY.Size = New System.Drawing.Size(74, 17)
        Me.lblPosY.TabIndex = 48
        Me.lblPosY.Text = "888"
        Me.lblPosY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPosZ
        '
        Me.lblPosZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPosZ.Location = New System.Drawing.Point(3, 134)
        Me.lblPosZ.Name = "lblPosZ"
        Me.lblPosZ.Size = New System.Drawing.Size(74, 17)
        Me.lblPosZ.TabIndex = 46
        Me.lblPosZ.Text = "8888"
        Me.lblPosZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPosX
        '
        Me.lblPosX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPosX.Location = New System.Drawing.Point(3, 58)
        Me.lblPosX.Name = "lblPosX"
        Me.lblPosX.Size = New System.Drawing.Size(74, 17)
        Me.lblPosX.TabIndex = 49
        Me.lblPosX.Text = "888"
        Me.lblPosX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnWRight
        '
        Me.btnWRight.AutoSize = True
        Me.btnWRight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWRight.Image = CType(resources.GetObject("btnWRight.Image"), System.Drawing.Image)
        Me.btnWRight.Location = New System.Drawing.Point(121, 153)
        Me.btnWRight.Name = "btnWRight"
        Me.btnWRight.Size = New System.Drawing.Size(38, 38)
        Me.btnWRight.TabIndex = 73
        Me.btnWRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnWRight.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.btnMoveUp.AutoSize = True
        Me.btnMoveUp.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.Location = New System.Drawing.Point(121, 115)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(38, 38)
        Me.btnMoveUp.TabIndex = 72
        Me.btnMoveUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.AutoSize = True
        Me.btnMoveDown.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.Location = New System.Drawing.Point(83, 115)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(38, 38)
        Me.btnMoveDown.TabIndex = 71
        Me.btnMoveDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        '_lblStep_0
        '
        Me._lblStep_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblStep_0.Enabled = False
        Me._lblStep_0.Location = New System.Drawing.Point(3, 39)
        Me._lblStep_0.Name = "_lblStep_0"
        Me._lblStep_0.Size = New System.Drawing.Size(20, 18)
        Me._lblStep_0.TabIndex = 23
        Me._lblStep_0.Text = "X"
        '
        '_lblStep_1
        '
        Me._lblStep_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblStep_1.Enabled = False
        Me._lblStep_1.Location = New System.Drawing.Point(3, 77)
        Me._lblStep_1.Name = "_lblStep_1"
        Me._lblStep_1.Size = New System.Drawing.Size(20, 18)
        Me._lblStep_1.TabIndex = 24
        Me._lblStep_1.Text = "Y"
        '
        '_lblStep_2
        '
        Me._lblStep_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblStep_2.Enabled = False
        Me._lblStep_2.Location = New System.Drawing.Point(3, 115)
        Me._lblStep_2.Name = "_lblStep_2"
        Me._lblStep_2.Size = New System.Drawing.Size(20, 18)
        Me._lblStep_2.TabIndex = 25
        Me._lblStep_2.Text = "Z"
        '
        '_lblStep_3
        '
        Me._lblStep_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblStep_3.Enabled = False
        Me._lblStep_3.Location = New System.Drawing.Point(3, 153)
        Me._lblStep_3.Name = "_lblStep_3"
        Me._lblStep_3.Size = New System.Drawing.Size(20, 18)
        Me._lblStep_3.TabIndex = 26
        Me._lblStep_3.Text = "W"
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(507, 287)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(67, 33)
        Me.cmdCloseForm.TabIndex = 11
        Me.cmdCloseForm.Text = "Close"
        '
        'frmNavigation
        '
        Me.frmNavigation.Controls.Add(Me.Frame1)
        Me.frmNavigation.Controls.Add(Me.cmdHold)
        Me.frmNavigation.Controls.Add(Me.cmbTrayNum)
        Me.frmNavigation.Controls.Add(Me.txtSliderX)
        Me.frmNavigation.Controls.Add(Me.cmdSlider)
        Me.frmNavigation.Controls.Add(Me.chkXOffset)
        Me.frmNavigation.Controls.Add(Me._optPickUp_2)
        Me.frmNavigation.Controls.Add(Me._optPickUp_0)
        Me.frmNavigation.Controls.Add(Me._optPickUp_1)
        Me.frmNavigation.Controls.Add(Me.cmdMoveToSN)
        Me.frmNavigation.Controls.Add(Me.txtSliderY)
        Me.frmNavigation.Controls.Add(Me.btnVideo)
        Me.frmNavigation.Controls.Add(Me.cmdPutDown)
        Me.frmNavigation.Controls.Add(Me.cmdPickup)
        Me.frmNavigation.Controls.Add(Me.cmdLocateSlider)
        Me.frmNavigation.Controls.Add(Me._btnStart_0)
        Me.frmNavigation.Controls.Add(Me.btnProbesUp)
        Me.frmNavigation.Controls.Add(Me.btnnextSlider)
        Me.frmNavigation.Controls.Add(Me._btnStart_1)
        Me.frmNavigation.Controls.Add(Me.cmdMoveToPocket)
        Me.frmNavigation.Controls.Add(Me.btnPreviousSlider)
        Me.frmNavigation.Controls.Add(_Label4_1)
        Me.frmNavigation.Controls.Add(_Label4_0)
        Me.frmNavigation.Controls.Add(_Label2_1)
        Me.frmNavigation.Location = New System.Drawing.Point(6, 28)
        Me.frmNavigation.Name = "frmNavigation"
        Me.frmNavigation.Padding = New System.Windows.Forms.Padding(0)
        Me.frmNavigation.Size = New System.Drawing.Size(286, 309)
        Me.frmNavigation.TabIndex = 8
        Me.frmNavigation.TabStop = False
        Me.frmNavigation.Text = "Navigator"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me._optNozleCam_1)
        Me.Frame1.Controls.Add(Me._optNozleCam_0)
        Me.Frame1.Controls.Add(Me.cmdCameraToNozzle)
        Me.Frame1.Controls.Add(Me.cmdNozzleToCamera)
        Me.Frame1.Location = New System.Drawing.Point(6, 211)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(153, 41)
        Me.Frame1.TabIndex = 65
        '
        '_optNozleCam_1
        '
        Me._optNozleCam_1.AutoSize = True
        Me._optNozleCam_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._optNozleCam_1.Location = New System.Drawing.Point(5, 4)
        Me._optNozleCam_1.Name = "_optNozleCam_1"
        Me._optNozleCam_1.Size = New System.Drawing.Size(36, 17)
        Me._optNozleCam_1.TabIndex = 67
        Me._optNozleCam_1.Text = "W"
        '
        '_optNozleCam_0
        '
        Me._optNozleCam_0.AutoSize = True
        Me._optNozleCam_0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._optNozleCam_0.Checked = True
        Me._optNozleCam_0.Location = New System.Drawing.Point(9, 21)
        Me._optNozleCam_0.Name = "_optNozleCam_0"
        Me._optNozleCam_0.Size = New System.Drawing.Size(32, 17)
        Me._optNozleCam_0.TabIndex = 66
        Me._optNozleCam_0.TabStop = True
        Me._optNozleCam_0.Text = "X"
        '
        'cmdHold
        '
        Me.cmdHold.Location = New System.Drawing.Point(108, 163)
        Me.cmdHold.Name = "cmdHold"
        Me.cmdHold.Size = New System.Drawing.Size(88, 25)
        Me.cmdHold.TabIndex = 58
        Me.cmdHold.Text = "<- Unprobe"
        '
        'cmbTrayNum
        '
        Me.cmbTrayNum.Location = New System.Drawing.Point(8, 32)
        Me.cmbTrayNum.Name = "cmbTrayNum"
        Me.cmbTrayNum.Size = New System.Drawing.Size(45, 21)
        Me.cmbTrayNum.TabIndex = 64
        Me.cmbTrayNum.Text = "1"
        '
        'txtSliderX
        '
        Me.txtSliderX.AcceptsReturn = True
        Me.txtSliderX.Location = New System.Drawing.Point(56, 32)
        Me.txtSliderX.MaxLength = 0
        Me.txtSliderX.Name = "txtSliderX"
        Me.txtSliderX.Size = New System.Drawing.Size(31, 20)
        Me.txtSliderX.TabIndex = 59
        Me.txtSliderX.Text = "1"
        Me.txtSliderX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdSlider
        '
        Me.cmdSlider.Location = New System.Drawing.Point(6, 56)
        Me.cmdSlider.Name = "cmdSlider"
        Me.cmdSlider.Size = New System.Drawing.Size(117, 25)
        Me.cmdSlider.TabIndex = 0
        Me.cmdSlider.Text = "Move to Slider"
        '
        'chkXOffset
        '
        Me.chkXOffset.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkXOffset.Checked = True
        Me.chkXOffset.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkXOffset.Location = New System.Drawing.Point(132, 86)
        Me.chkXOffset.Name = "chkXOffset"
        Me.chkXOffset.Size = New System.Drawing.Size(69, 19)
        Me.chkXOffset.TabIndex = 39
        Me.chkXOffset.TabStop = False
        Me.chkXOffset.Text = "X Offset"
        '
        '_optPickUp_2
        '
        Me._optPickUp_2.Checked = True
        Me._optPickUp_2.Location = New System.Drawing.Point(188, 30)
        Me._optPickUp_2.Name = "_optPickUp_2"
        Me._optPickUp_2.Size = New System.Drawing.Size(25, 21)
        Me._optPickUp_2.TabIndex = 37
        Me._optPickUp_2.TabStop = True
        Me._optPickUp_2.Text = "1"
        '
        '_optPickUp_0
        '
        Me._optPickUp_0.Location = New System.Drawing.Point(188, 48)
        Me._optPickUp_0.Name = "_optPickUp_0"
        Me._optPickUp_0.Size = New System.Drawing.Size(25, 21)
        Me._optPickUp_0.TabIndex = 36
        Me._optPickUp_0.Text = " "
        '
        '_optPickUp_1
        '
        Me._optPickUp_1.Location = New System.Drawing.Point(188, 66)
        Me._optPickUp_1.Name = "_optPickUp_1"
        Me._optPickUp_1.Size = New System.Drawing.Size(25, 21)
        Me._optPickUp_1.TabIndex = 35
        Me._optPickUp_1.Text = "0"
        '
        'cmdMoveToSN
        '
        Me.cmdMoveToSN.Location = New System.Drawing.Point(6, 126)
        Me.cmdMoveToSN.Name = "cmdMoveToSN"
        Me.cmdMoveToSN.Size = New System.Drawing.Size(89, 31)
        Me.cmdMoveToSN.TabIndex = 34
        Me.cmdMoveToSN.Text = "Move to OCR"
        '
        'txtSliderY
        '
        Me.txtSliderY.AcceptsReturn = True
        Me.txtSliderY.Location = New System.Drawing.Point(90, 32)
        Me.txtSliderY.MaxLength = 0
        Me.txtSliderY.Name = "txtSliderY"
        Me.txtSliderY.Size = New System.Drawing.Size(33, 20)
        Me.txtSliderY.TabIndex = 33
        Me.txtSliderY.Text = "1"
        Me.txtSliderY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnVideo
        '
        Me.btnVideo.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnVideo.Location = New System.Drawing.Point(168, 213)
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.Size = New System.Drawing.Size(108, 39)
        Me.btnVideo.TabIndex = 73
        Me.btnVideo.Text = "Video"
        Me.btnVideo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_btnStart_0
        '
        Me._btnStart_0.Location = New System.Drawing.Point(107, 126)
        Me._btnStart_0.Name = "_btnStart_0"
        Me._btnStart_0.Size = New System.Drawing.Size(88, 31)
        Me._btnStart_0.TabIndex = 3
        Me._btnStart_0.Text = "Unload Ch 0"
        '
        'btnProbesUp
        '
        Me.btnProbesUp.Location = New System.Drawing.Point(195, 163)
        Me.btnProbesUp.Name = "btnProbesUp"
        Me.btnProbesUp.Size = New System.Drawing.Size(82, 25)
        Me.btnProbesUp.TabIndex = 57
        Me.btnProbesUp.Text = "Probe ->"
        '
        'btnnextSlider
        '
        Me.btnnextSlider.Location = New System.Drawing.Point(68, 84)
        Me.btnnextSlider.Name = "btnnextSlider"
        Me.btnnextSlider.Size = New System.Drawing.Size(55, 25)
        Me.btnnextSlider.TabIndex = 2
        Me.btnnextSlider.Text = "->"
        '
        '_btnStart_1
        '
        Me._btnStart_1.Location = New System.Drawing.Point(195, 126)
        Me._btnStart_1.Name = "_btnStart_1"
        Me._btnStart_1.Size = New System.Drawing.Size(81, 31)
        Me._btnStart_1.TabIndex = 4
        Me._btnStart_1.Text = "Unload Ch 1"
        '
        'cmdMoveToPocket
        '
        Me.cmdMoveToPocket.Location = New System.Drawing.Point(7, 163)
        Me.cmdMoveToPocket.Name = "cmdMoveToPocket"
        Me.cmdMoveToPocket.Size = New System.Drawing.Size(85, 25)
        Me.cmdMoveToPocket.TabIndex = 9
        Me.cmdMoveToPocket.Text = "|_| Pocket"
        '
        'btnPreviousSlider
        '
        Me.btnPreviousSlider.Location = New System.Drawing.Point(6, 84)
        Me.btnPreviousSlider.Name = "btnPreviousSlider"
        Me.btnPreviousSlider.Size = New System.Drawing.Size(55, 25)
        Me.btnPreviousSlider.TabIndex = 1
        Me.btnPreviousSlider.Text = "<-"
        '
        'sbStatusBar
        '
        Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbStatusBar_Panel1})
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 343)
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.sbStatusBar.Size = New System.Drawing.Size(633, 22)
        Me.sbStatusBar.TabIndex = 10
        '
        '_sbStatusBar_Panel1
        '
        Me._sbStatusBar_Panel1.AutoSize = False
        Me._sbStatusBar_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbStatusBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbStatusBar_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._sbStatusBar_Panel1.Name = "_sbStatusBar_Panel1"
        Me._sbStatusBar_Panel1.Size = New System.Drawing.Size(698, 22)
        Me._sbStatusBar_Panel1.Spring = True
        Me._sbStatusBar_Panel1.Text = "Status"
        Me._sbStatusBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrVelMove
        '
        Me.tmrVelMove.Enabled = True
        Me.tmrVelMove.Interval = 500
        '
        'lblHDWPresent
        '
        Me.lblHDWPresent.AutoSize = True
        Me.lblHDWPresent.Location = New System.Drawing.Point(12, 18)
        Me.lblHDWPresent.Name = "lblHDWPresent"
        Me.lblHDWPresent.Size = New System.Drawing.Size(84, 13)
        Me.lblHDWPresent.TabIndex = 44
        Me.lblHDWPresent.Text = "Hardware Failed"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._chkStatus_8)
        Me.GroupBox1.Controls.Add(Me._chkStatus_4)
        Me.GroupBox1.Controls.Add(Me.chkGlobalAbort)
        Me.GroupBox1.Controls.Add(Me._chkStatus_2)
        Me.GroupBox1.Controls.Add(Me.chkAlignMode)
        Me.GroupBox1.Controls.Add(Me._chkStatus_1)
        Me.GroupBox1.Controls.Add(Me.shpHardwareFail)
        Me.GroupBox1.Controls.Add(Me.shpAlignCancel)
        Me.GroupBox1.Controls.Add(Me.lblHDWPresent)
        Me.GroupBox1.Location = New System.Drawing.Point(298, 186)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(149, 152)
        Me.GroupBox1.TabIndex = 81
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Status"
        '
        'shpHardwareFail
        '
        Me.shpHardwareFail.Checked = True
        Me.shpHardwareFail.ForeColor = System.Drawing.Color.Red
        Me.shpHardwareFail.Location = New System.Drawing.Point(123, 16)
        Me.shpHardwareFail.Name = "shpHardwareFail"
        Me.shpHardwareFail.Size = New System.Drawing.Size(18, 18)
        Me.shpHardwareFail.TabIndex = 75
        '
        'shpAlignCancel
        '
        Me.shpAlignCancel.Checked = True
        Me.shpAlignCancel.ForeColor = System.Drawing.Color.Yellow
        Me.shpAlignCancel.Location = New System.Drawing.Point(102, 16)
        Me.shpAlignCancel.Name = "shpAlignCancel"
        Me.shpAlignCancel.Size = New System.Drawing.Size(18, 18)
        Me.shpAlignCancel.TabIndex = 76
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.shpArmVac)
        Me.GroupBox2.Controls.Add(Me.chkValveConfirm)
        Me.GroupBox2.Controls.Add(Me._chkVacuum_1)
        Me.GroupBox2.Controls.Add(Me._chkVacuum_0)
        Me.GroupBox2.Controls.Add(Me.btnArmVacPresOff)
        Me.GroupBox2.Controls.Add(Me.btnArmVacOn)
        Me.GroupBox2.Controls.Add(Me.btnArmPresON)
        Me.GroupBox2.Controls.Add(Me.shpPock1)
        Me.GroupBox2.Controls.Add(Me.shpPock0)
        Me.GroupBox2.Location = New System.Drawing.Point(298, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(149, 153)
        Me.GroupBox2.TabIndex = 82
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Vacuum"
        '
        'shpArmVac
        '
        Me.shpArmVac.Checked = True
        Me.shpArmVac.ForeColor = System.Drawing.Color.Lime
        Me.shpArmVac.Location = New System.Drawing.Point(125, 78)
        Me.shpArmVac.Name = "shpArmVac"
        Me.shpArmVac.Size = New System.Drawing.Size(18, 18)
        Me.shpArmVac.TabIndex = 78
        '
        'btnArmVacPresOff
        '
        Me.btnArmVacPresOff.Checked = False
        Me.btnArmVacPresOff.Enabled = False
        Me.btnArmVacPresOff.Image = CType(resources.GetObject("btnArmVacPresOff.Image"), System.Drawing.Image)
        Me.btnArmVacPresOff.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnArmVacPresOff.Location = New System.Drawing.Point(6, 123)
        Me.btnArmVacPresOff.Name = "btnArmVacPresOff"
        Me.btnArmVacPresOff.Size = New System.Drawing.Size(137, 25)
        Me.btnArmVacPresOff.TabIndex = 63
        Me.btnArmVacPresOff.Text = "Arm Vac/Press OFF"
        Me.btnArmVacPresOff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnArmVacOn
        '
        Me.btnArmVacOn.Checked = False
        Me.btnArmVacOn.Enabled = False
        Me.btnArmVacOn.Image = CType(resources.GetObject("btnArmVacOn.Image"), System.Drawing.Image)
        Me.btnArmVacOn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnArmVacOn.Location = New System.Drawing.Point(6, 75)
        Me.btnArmVacOn.Name = "btnArmVacOn"
        Me.btnArmVacOn.Size = New System.Drawing.Size(116, 25)
        Me.btnArmVacOn.TabIndex = 40
        Me.btnArmVacOn.Text = "Arm Vacuum ON"
        Me.btnArmVacOn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnArmPresON
        '
        Me.btnArmPresON.Checked = False
        Me.btnArmPresON.Enabled = False
        Me.btnArmPresON.Image = CType(resources.GetObject("btnArmPresON.Image"), System.Drawing.Image)
        Me.btnArmPresON.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnArmPresON.Location = New System.Drawing.Point(6, 99)
        Me.btnArmPresON.Name = "btnArmPresON"
        Me.btnArmPresON.Size = New System.Drawing.Size(116, 25)
        Me.btnArmPresON.TabIndex = 41
        Me.btnArmPresON.Text = "Arm Pressure ON"
        Me.btnArmPresON.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'shpPock1
        '
        Me.shpPock1.Checked = True
        Me.shpPock1.ForeColor = System.Drawing.Color.Lime
        Me.shpPock1.Location = New System.Drawing.Point(125, 30)
        Me.shpPock1.Name = "shpPock1"
        Me.shpPock1.Size = New System.Drawing.Size(18, 18)
        Me.shpPock1.TabIndex = 79
        '
        'shpPock0
        '
        Me.shpPock0.Checked = True
        Me.shpPock0.ForeColor = System.Drawing.Color.Lime
        Me.shpPock0.Location = New System.Drawing.Point(125, 50)
        Me.shpPock0.Name = "shpPock0"
        Me.shpPock0.Size = New System.Drawing.Size(18, 18)
        Me.shpPock0.TabIndex = 77
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(633, 365)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.frmXYAlignment)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.frmNavigation)
        Me.Controls.Add(Me.sbStatusBar)
        Me.Controls.Add(Me.MainMenu1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(36, 256)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "VELVOVO Slider Tester"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.frmXYAlignment.ResumeLayout(False)
        Me.frmXYAlignment.PerformLayout()
        CType(Me.sldZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmNavigation.ResumeLayout(False)
        Me.frmNavigation.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.sbStatusBar.ResumeLayout(False)
        Me.sbStatusBar.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
