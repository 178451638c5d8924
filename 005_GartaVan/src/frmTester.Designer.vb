<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTester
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
    Public WithEvents chkSliderSorting As System.Windows.Forms.CheckBox
    Public WithEvents chkSimultaneous As System.Windows.Forms.CheckBox
    Public WithEvents cmdTechnicianPassword As CheckedButton
    Public WithEvents chkShowMainMenu As System.Windows.Forms.CheckBox
    Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
    Public WithEvents txtLEDName As System.Windows.Forms.TextBox
    Public WithEvents cmbLEDSelection As System.Windows.Forms.ComboBox
    Public WithEvents txtIntensityControl As System.Windows.Forms.TextBox
    Public WithEvents _cmbLEDON_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cmbLEDON_1 As System.Windows.Forms.ComboBox
    Public WithEvents sldLEDIntensity As System.Windows.Forms.TrackBar
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents FrmLEDControl As System.Windows.Forms.GroupBox
    Public WithEvents chkAllowOpToChangeTrayMap As System.Windows.Forms.CheckBox
    Public WithEvents txtOperWindowTimeOut As System.Windows.Forms.TextBox
    Public WithEvents _CHKPocket_0 As System.Windows.Forms.CheckBox
    Public WithEvents cmbOCRLED As System.Windows.Forms.ComboBox
    Public WithEvents chkOCR As System.Windows.Forms.CheckBox
    Public WithEvents txtOCRDelay As System.Windows.Forms.TextBox
    Public WithEvents cmbOCRBumpOption As System.Windows.Forms.ComboBox
    Public WithEvents cmbOCRChannel As System.Windows.Forms.ComboBox
    Public WithEvents BumpOption As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents frmOCR As System.Windows.Forms.GroupBox
    Public WithEvents txtProductionVacuumThresh As System.Windows.Forms.TextBox
    Public WithEvents _chkVacuumSense_2 As System.Windows.Forms.CheckBox
    Public WithEvents _txtVacDelay_3 As System.Windows.Forms.TextBox
    Public WithEvents _chkVacuumSense_1 As System.Windows.Forms.CheckBox
    Public WithEvents _chkVacuumSense_0 As System.Windows.Forms.CheckBox
    Public WithEvents _txtVacDelay_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtVacDelay_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtVacDelay_2 As System.Windows.Forms.TextBox
    Public WithEvents txtVacuumSenseDelay As System.Windows.Forms.TextBox
    Public WithEvents txtBlowOffValveDelay As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents _Label12_0 As System.Windows.Forms.Label
    Public WithEvents _Label12_1 As System.Windows.Forms.Label
    Public WithEvents _Label12_2 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _CHKPocket_1 As System.Windows.Forms.CheckBox
    Public WithEvents grdSliderParams As System.Windows.Forms.DataGridView
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdCloseForm As System.Windows.Forms.Button
    Public WithEvents _cmdHotKey_0 As System.Windows.Forms.Button
    Public WithEvents _cmdHotKey_2 As System.Windows.Forms.Button
    Public WithEvents _cmdHotKey_1 As System.Windows.Forms.Button
    Public WithEvents cmbRestoreTrayMap As System.Windows.Forms.ComboBox
    Public WithEvents txtSetupFolder As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents lblTrayFileValue As System.Windows.Forms.Label
    Public WithEvents lblTrayFile As System.Windows.Forms.Label
    Public WithEvents _lblSCut_0 As System.Windows.Forms.Label
    Public WithEvents _lblSCut_2 As System.Windows.Forms.Label
    Public WithEvents _lblSCut_1 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTester))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTrayFile = New System.Windows.Forms.Label
        Me.chkSliderSorting = New System.Windows.Forms.CheckBox
        Me.chkSimultaneous = New System.Windows.Forms.CheckBox
        Me.cmdTechnicianPassword = New GartaVan.CheckedButton
        Me.chkShowMainMenu = New System.Windows.Forms.CheckBox
        Me.PBarSave = New System.Windows.Forms.ProgressBar
        Me.FrmLEDControl = New System.Windows.Forms.GroupBox
        Me.txtLEDName = New System.Windows.Forms.TextBox
        Me.cmbLEDSelection = New System.Windows.Forms.ComboBox
        Me.txtIntensityControl = New System.Windows.Forms.TextBox
        Me._cmbLEDON_0 = New System.Windows.Forms.ComboBox
        Me._cmbLEDON_1 = New System.Windows.Forms.ComboBox
        Me.sldLEDIntensity = New System.Windows.Forms.TrackBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkAllowOpToChangeTrayMap = New System.Windows.Forms.CheckBox
        Me.txtOperWindowTimeOut = New System.Windows.Forms.TextBox
        Me._CHKPocket_0 = New System.Windows.Forms.CheckBox
        Me.frmOCR = New System.Windows.Forms.GroupBox
        Me.cmbOCRLED = New System.Windows.Forms.ComboBox
        Me.chkOCR = New System.Windows.Forms.CheckBox
        Me.txtOCRDelay = New System.Windows.Forms.TextBox
        Me.cmbOCRBumpOption = New System.Windows.Forms.ComboBox
        Me.cmbOCRChannel = New System.Windows.Forms.ComboBox
        Me.BumpOption = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtProductionVacuumThresh = New System.Windows.Forms.TextBox
        Me._chkVacuumSense_2 = New System.Windows.Forms.CheckBox
        Me._txtVacDelay_3 = New System.Windows.Forms.TextBox
        Me._chkVacuumSense_1 = New System.Windows.Forms.CheckBox
        Me._chkVacuumSense_0 = New System.Windows.Forms.CheckBox
        Me._txtVacDelay_1 = New System.Windows.Forms.TextBox
        Me._txtVacDelay_0 = New System.Windows.Forms.TextBox
        Me._txtVacDelay_2 = New System.Windows.Forms.TextBox
        Me.txtVacuumSenseDelay = New System.Windows.Forms.TextBox
        Me.txtBlowOffValveDelay = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me._Label12_0 = New System.Windows.Forms.Label
        Me._Label12_1 = New System.Windows.Forms.Label
        Me._Label12_2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me._CHKPocket_1 = New System.Windows.Forms.CheckBox
        Me.grdSliderParams = New System.Windows.Forms.DataGridView
        Me.PNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ValueDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OverrideDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.SliderParamBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me._cmdHotKey_0 = New System.Windows.Forms.Button
        Me._cmdHotKey_2 = New System.Windows.Forms.Button
        Me._cmdHotKey_1 = New System.Windows.Forms.Button
        Me.cmbRestoreTrayMap = New System.Windows.Forms.ComboBox
        Me.txtSetupFolder = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblTrayFileValue = New System.Windows.Forms.Label
        Me._lblSCut_0 = New System.Windows.Forms.Label
        Me._lblSCut_2 = New System.Windows.Forms.Label
        Me._lblSCut_1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.FrmLEDControl.SuspendLayout()
        CType(Me.sldLEDIntensity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmOCR.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.grdSliderParams, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SliderParamBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTrayFile
        '
        Me.lblTrayFile.Location = New System.Drawing.Point(68, 26)
        Me.lblTrayFile.Name = "lblTrayFile"
        Me.lblTrayFile.Size = New System.Drawing.Size(65, 17)
        Me.lblTrayFile.TabIndex = 8
        Me.lblTrayFile.Text = "Default Tray"
        Me.lblTrayFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblTrayFile, "To change default tray file, open Tray Menu and load a new file.")
        '
        'chkSliderSorting
        '
        Me.chkSliderSorting.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSliderSorting.Location = New System.Drawing.Point(183, 94)
        Me.chkSliderSorting.Name = "chkSliderSorting"
        Me.chkSliderSorting.Size = New System.Drawing.Size(172, 17)
        Me.chkSliderSorting.TabIndex = 34
        Me.chkSliderSorting.Text = "Slider Sorting"
        '
        'chkSimultaneous
        '
        Me.chkSimultaneous.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSimultaneous.Location = New System.Drawing.Point(183, 111)
        Me.chkSimultaneous.Name = "chkSimultaneous"
        Me.chkSimultaneous.Size = New System.Drawing.Size(172, 17)
        Me.chkSimultaneous.TabIndex = 57
        Me.chkSimultaneous.Text = "Simultaneous Move"
        Me.chkSimultaneous.Visible = False
        '
        'cmdTechnicianPassword
        '
        Me.cmdTechnicianPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTechnicianPassword.Checked = False
        Me.cmdTechnicianPassword.Image = CType(resources.GetObject("cmdTechnicianPassword.Image"), System.Drawing.Image)
        Me.cmdTechnicianPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTechnicianPassword.Location = New System.Drawing.Point(10, 484)
        Me.cmdTechnicianPassword.Name = "cmdTechnicianPassword"
        Me.cmdTechnicianPassword.Size = New System.Drawing.Size(225, 25)
        Me.cmdTechnicianPassword.TabIndex = 56
        Me.cmdTechnicianPassword.Text = "Technician Password"
        '
        'chkShowMainMenu
        '
        Me.chkShowMainMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowMainMenu.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMainMenu.Location = New System.Drawing.Point(10, 512)
        Me.chkShowMainMenu.Name = "chkShowMainMenu"
        Me.chkShowMainMenu.Size = New System.Drawing.Size(225, 20)
        Me.chkShowMainMenu.TabIndex = 55
        Me.chkShowMainMenu.Text = "Show Alignment Menu on Startup"
        '
        'PBarSave
        '
        Me.PBarSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBarSave.Location = New System.Drawing.Point(480, 476)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(113, 25)
        Me.PBarSave.TabIndex = 54
        Me.PBarSave.Visible = False
        '
        'FrmLEDControl
        '
        Me.FrmLEDControl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrmLEDControl.Controls.Add(Me.txtLEDName)
        Me.FrmLEDControl.Controls.Add(Me.cmbLEDSelection)
        Me.FrmLEDControl.Controls.Add(Me.txtIntensityControl)
        Me.FrmLEDControl.Controls.Add(Me._cmbLEDON_0)
        Me.FrmLEDControl.Controls.Add(Me._cmbLEDON_1)
        Me.FrmLEDControl.Controls.Add(Me.sldLEDIntensity)
        Me.FrmLEDControl.Controls.Add(Me.Label7)
        Me.FrmLEDControl.Location = New System.Drawing.Point(367, 56)
        Me.FrmLEDControl.Name = "FrmLEDControl"
        Me.FrmLEDControl.Padding = New System.Windows.Forms.Padding(0)
        Me.FrmLEDControl.Size = New System.Drawing.Size(229, 91)
        Me.FrmLEDControl.TabIndex = 45
        Me.FrmLEDControl.TabStop = False
        Me.FrmLEDControl.Text = "LED Control"
        '
        'txtLEDName
        '
        Me.txtLEDName.AcceptsReturn = True
        Me.txtLEDName.Location = New System.Drawing.Point(88, 14)
        Me.txtLEDName.MaxLength = 0
        Me.txtLEDName.Name = "txtLEDName"
        Me.txtLEDName.Size = New System.Drawing.Size(81, 20)
        Me.txtLEDName.TabIndex = 58
        '
        'cmbLEDSelection
        '
        Me.cmbLEDSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLEDSelection.Items.AddRange(New Object() {"Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me.cmbLEDSelection.Location = New System.Drawing.Point(6, 14)
        Me.cmbLEDSelection.Name = "cmbLEDSelection"
        Me.cmbLEDSelection.Size = New System.Drawing.Size(79, 21)
        Me.cmbLEDSelection.TabIndex = 49
        '
        'txtIntensityControl
        '
        Me.txtIntensityControl.AcceptsReturn = True
        Me.txtIntensityControl.Location = New System.Drawing.Point(172, 14)
        Me.txtIntensityControl.MaxLength = 0
        Me.txtIntensityControl.Name = "txtIntensityControl"
        Me.txtIntensityControl.Size = New System.Drawing.Size(49, 20)
        Me.txtIntensityControl.TabIndex = 48
        Me.txtIntensityControl.Text = "0"
        '
        '_cmbLEDON_0
        '
        Me._cmbLEDON_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbLEDON_0.Items.AddRange(New Object() {"NONE", "Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me._cmbLEDON_0.Location = New System.Drawing.Point(58, 64)
        Me._cmbLEDON_0.Name = "_cmbLEDON_0"
        Me._cmbLEDON_0.Size = New System.Drawing.Size(81, 21)
        Me._cmbLEDON_0.TabIndex = 47
        '
        '_cmbLEDON_1
        '
        Me._cmbLEDON_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbLEDON_1.Items.AddRange(New Object() {"NONE", "Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me._cmbLEDON_1.Location = New System.Drawing.Point(140, 64)
        Me._cmbLEDON_1.Name = "_cmbLEDON_1"
        Me._cmbLEDON_1.Size = New System.Drawing.Size(81, 21)
        Me._cmbLEDON_1.TabIndex = 46
        '
        'sldLEDIntensity
        '
        Me.sldLEDIntensity.Location = New System.Drawing.Point(10, 42)
        Me.sldLEDIntensity.Maximum = 1000
        Me.sldLEDIntensity.Name = "sldLEDIntensity"
        Me.sldLEDIntensity.Size = New System.Drawing.Size(211, 45)
        Me.sldLEDIntensity.TabIndex = 50
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 11)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "LED ON"
        '
        'chkAllowOpToChangeTrayMap
        '
        Me.chkAllowOpToChangeTrayMap.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowOpToChangeTrayMap.Location = New System.Drawing.Point(183, 128)
        Me.chkAllowOpToChangeTrayMap.Name = "chkAllowOpToChangeTrayMap"
        Me.chkAllowOpToChangeTrayMap.Size = New System.Drawing.Size(172, 17)
        Me.chkAllowOpToChangeTrayMap.TabIndex = 39
        Me.chkAllowOpToChangeTrayMap.Text = "Operator Can Change Tray Pupose"
        '
        'txtOperWindowTimeOut
        '
        Me.txtOperWindowTimeOut.AcceptsReturn = True
        Me.txtOperWindowTimeOut.Location = New System.Drawing.Point(308, 154)
        Me.txtOperWindowTimeOut.MaxLength = 0
        Me.txtOperWindowTimeOut.Name = "txtOperWindowTimeOut"
        Me.txtOperWindowTimeOut.Size = New System.Drawing.Size(47, 20)
        Me.txtOperWindowTimeOut.TabIndex = 37
        Me.txtOperWindowTimeOut.Text = "Text1"
        '
        '_CHKPocket_0
        '
        Me._CHKPocket_0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._CHKPocket_0.Location = New System.Drawing.Point(183, 77)
        Me._CHKPocket_0.Name = "_CHKPocket_0"
        Me._CHKPocket_0.Size = New System.Drawing.Size(172, 17)
        Me._CHKPocket_0.TabIndex = 33
        Me._CHKPocket_0.Text = "Use Pocket CH0"
        '
        'frmOCR
        '
        Me.frmOCR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frmOCR.Controls.Add(Me.cmbOCRLED)
        Me.frmOCR.Controls.Add(Me.chkOCR)
        Me.frmOCR.Controls.Add(Me.txtOCRDelay)
        Me.frmOCR.Controls.Add(Me.cmbOCRBumpOption)
        Me.frmOCR.Controls.Add(Me.cmbOCRChannel)
        Me.frmOCR.Controls.Add(Me.BumpOption)
        Me.frmOCR.Controls.Add(Me.Label6)
        Me.frmOCR.Controls.Add(Me.Label8)
        Me.frmOCR.Location = New System.Drawing.Point(367, 377)
        Me.frmOCR.Name = "frmOCR"
        Me.frmOCR.Padding = New System.Windows.Forms.Padding(0)
        Me.frmOCR.Size = New System.Drawing.Size(229, 105)
        Me.frmOCR.TabIndex = 27
        Me.frmOCR.TabStop = False
        Me.frmOCR.Text = "OCR"
        '
        'cmbOCRLED
        '
        Me.cmbOCRLED.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOCRLED.Items.AddRange(New Object() {"none", "Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me.cmbOCRLED.Location = New System.Drawing.Point(162, 30)
        Me.cmbOCRLED.Name = "cmbOCRLED"
        Me.cmbOCRLED.Size = New System.Drawing.Size(59, 21)
        Me.cmbOCRLED.TabIndex = 59
        '
        'chkOCR
        '
        Me.chkOCR.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOCR.Location = New System.Drawing.Point(6, 12)
        Me.chkOCR.Name = "chkOCR"
        Me.chkOCR.Size = New System.Drawing.Size(215, 17)
        Me.chkOCR.TabIndex = 29
        Me.chkOCR.Text = "Enable OCR"
        '
        'txtOCRDelay
        '
        Me.txtOCRDelay.AcceptsReturn = True
        Me.txtOCRDelay.Location = New System.Drawing.Point(89, 52)
        Me.txtOCRDelay.MaxLength = 0
        Me.txtOCRDelay.Name = "txtOCRDelay"
        Me.txtOCRDelay.Size = New System.Drawing.Size(67, 20)
        Me.txtOCRDelay.TabIndex = 28
        Me.txtOCRDelay.Text = "0"
        Me.txtOCRDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbOCRBumpOption
        '
        Me.cmbOCRBumpOption.Location = New System.Drawing.Point(89, 72)
        Me.cmbOCRBumpOption.Name = "cmbOCRBumpOption"
        Me.cmbOCRBumpOption.Size = New System.Drawing.Size(115, 21)
        Me.cmbOCRBumpOption.TabIndex = 41
        '
        'cmbOCRChannel
        '
        Me.cmbOCRChannel.Location = New System.Drawing.Point(89, 31)
        Me.cmbOCRChannel.Name = "cmbOCRChannel"
        Me.cmbOCRChannel.Size = New System.Drawing.Size(69, 21)
        Me.cmbOCRChannel.TabIndex = 32
        '
        'BumpOption
        '
        Me.BumpOption.AutoSize = True
        Me.BumpOption.Location = New System.Drawing.Point(8, 73)
        Me.BumpOption.Name = "BumpOption"
        Me.BumpOption.Size = New System.Drawing.Size(68, 13)
        Me.BumpOption.TabIndex = 42
        Me.BumpOption.Text = "Bump Option"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(8, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "OCR Channel"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "OCR Delay (ms)"
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.Controls.Add(Me.txtProductionVacuumThresh)
        Me.Frame1.Controls.Add(Me._chkVacuumSense_2)
        Me.Frame1.Controls.Add(Me._txtVacDelay_3)
        Me.Frame1.Controls.Add(Me._chkVacuumSense_1)
        Me.Frame1.Controls.Add(Me._chkVacuumSense_0)
        Me.Frame1.Controls.Add(Me._txtVacDelay_1)
        Me.Frame1.Controls.Add(Me._txtVacDelay_0)
        Me.Frame1.Controls.Add(Me._txtVacDelay_2)
        Me.Frame1.Controls.Add(Me.txtVacuumSenseDelay)
        Me.Frame1.Controls.Add(Me.txtBlowOffValveDelay)
        Me.Frame1.Controls.Add(Me.Label10)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me._Label12_0)
        Me.Frame1.Controls.Add(Me._Label12_1)
        Me.Frame1.Controls.Add(Me._Label12_2)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Location = New System.Drawing.Point(367, 149)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Size = New System.Drawing.Size(229, 225)
        Me.Frame1.TabIndex = 14
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Pneumatics"
        '
        'txtProductionVacuumThresh
        '
        Me.txtProductionVacuumThresh.AcceptsReturn = True
        Me.txtProductionVacuumThresh.Location = New System.Drawing.Point(172, 66)
        Me.txtProductionVacuumThresh.MaxLength = 0
        Me.txtProductionVacuumThresh.Name = "txtProductionVacuumThresh"
        Me.txtProductionVacuumThresh.Size = New System.Drawing.Size(51, 20)
        Me.txtProductionVacuumThresh.TabIndex = 53
        Me.txtProductionVacuumThresh.Text = "-1"
        Me.txtProductionVacuumThresh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_chkVacuumSense_2
        '
        Me._chkVacuumSense_2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._chkVacuumSense_2.Location = New System.Drawing.Point(6, 50)
        Me._chkVacuumSense_2.Name = "_chkVacuumSense_2"
        Me._chkVacuumSense_2.Size = New System.Drawing.Size(215, 17)
        Me._chkVacuumSense_2.TabIndex = 40
        Me._chkVacuumSense_2.Text = "Confirm Successful Slider BlowOff"
        '
        '_txtVacDelay_3
        '
        Me._txtVacDelay_3.AcceptsReturn = True
        Me._txtVacDelay_3.Location = New System.Drawing.Point(156, 198)
        Me._txtVacDelay_3.MaxLength = 0
        Me._txtVacDelay_3.Name = "_txtVacDelay_3"
        Me._txtVacDelay_3.Size = New System.Drawing.Size(67, 20)
        Me._txtVacDelay_3.TabIndex = 35
        Me._txtVacDelay_3.Text = "Text1"
        '
        '_chkVacuumSense_1
        '
        Me._chkVacuumSense_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._chkVacuumSense_1.Location = New System.Drawing.Point(6, 36)
        Me._chkVacuumSense_1.Name = "_chkVacuumSense_1"
        Me._chkVacuumSense_1.Size = New System.Drawing.Size(215, 17)
        Me._chkVacuumSense_1.TabIndex = 21
        Me._chkVacuumSense_1.Text = "Production Vacuum Sense"
        '
        '_chkVacuumSense_0
        '
        Me._chkVacuumSense_0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._chkVacuumSense_0.Location = New System.Drawing.Point(6, 20)
        Me._chkVacuumSense_0.Name = "_chkVacuumSense_0"
        Me._chkVacuumSense_0.Size = New System.Drawing.Size(215, 17)
        Me._chkVacuumSense_0.TabIndex = 20
        Me._chkVacuumSense_0.Text = "Diagnostic Vacuum Sense"
        '
        '_txtVacDelay_1
        '
        Me._txtVacDelay_1.AcceptsReturn = True
        Me._txtVacDelay_1.Location = New System.Drawing.Point(156, 132)
        Me._txtVacDelay_1.MaxLength = 0
        Me._txtVacDelay_1.Name = "_txtVacDelay_1"
        Me._txtVacDelay_1.Size = New System.Drawing.Size(67, 20)
        Me._txtVacDelay_1.TabIndex = 19
        Me._txtVacDelay_1.Text = "Text1"
        '
        '_txtVacDelay_0
        '
        Me._txtVacDelay_0.AcceptsReturn = True
        Me._txtVacDelay_0.Location = New System.Drawing.Point(156, 112)
        Me._txtVacDelay_0.MaxLength = 0
        Me._txtVacDelay_0.Name = "_txtVacDelay_0"
        Me._txtVacDelay_0.Size = New System.Drawing.Size(67, 20)
        Me._txtVacDelay_0.TabIndex = 18
        Me._txtVacDelay_0.Text = "Text1"
        '
        '_txtVacDelay_2
        '
        Me._txtVacDelay_2.AcceptsReturn = True
        Me._txtVacDelay_2.Location = New System.Drawing.Point(156, 178)
        Me._txtVacDelay_2.MaxLength = 0
        Me._txtVacDelay_2.Name = "_txtVacDelay_2"
        Me._txtVacDelay_2.Size = New System.Drawing.Size(67, 20)
        Me._txtVacDelay_2.TabIndex = 17
        Me._txtVacDelay_2.Text = "Text1"
        '
        'txtVacuumSenseDelay
        '
        Me.txtVacuumSenseDelay.AcceptsReturn = True
        Me.txtVacuumSenseDelay.Location = New System.Drawing.Point(172, 92)
        Me.txtVacuumSenseDelay.MaxLength = 0
        Me.txtVacuumSenseDelay.Name = "txtVacuumSenseDelay"
        Me.txtVacuumSenseDelay.Size = New System.Drawing.Size(51, 20)
        Me.txtVacuumSenseDelay.TabIndex = 16
        Me.txtVacuumSenseDelay.Text = "0"
        '
        'txtBlowOffValveDelay
        '
        Me.txtBlowOffValveDelay.AcceptsReturn = True
        Me.txtBlowOffValveDelay.Location = New System.Drawing.Point(156, 158)
        Me.txtBlowOffValveDelay.MaxLength = 0
        Me.txtBlowOffValveDelay.Name = "txtBlowOffValveDelay"
        Me.txtBlowOffValveDelay.Size = New System.Drawing.Size(67, 20)
        Me.txtBlowOffValveDelay.TabIndex = 15
        Me.txtBlowOffValveDelay.Text = "Text1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 13)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "Production Vacuum Threshold"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 17)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Delay At Stop BlowOff (ms)"
        '
        '_Label12_0
        '
        Me._Label12_0.AutoSize = True
        Me._Label12_0.Location = New System.Drawing.Point(3, 116)
        Me._Label12_0.Name = "_Label12_0"
        Me._Label12_0.Size = New System.Drawing.Size(97, 13)
        Me._Label12_0.TabIndex = 26
        Me._Label12_0.Text = "Pick Up Delay (ms)"
        '
        '_Label12_1
        '
        Me._Label12_1.AutoSize = True
        Me._Label12_1.Location = New System.Drawing.Point(3, 202)
        Me._Label12_1.Name = "_Label12_1"
        Me._Label12_1.Size = New System.Drawing.Size(155, 13)
        Me._Label12_1.TabIndex = 25
        Me._Label12_1.Text = "BlowOff @ Tray OverDrive (ms)"
        '
        '_Label12_2
        '
        Me._Label12_2.AutoSize = True
        Me._Label12_2.Location = New System.Drawing.Point(3, 136)
        Me._Label12_2.Name = "_Label12_2"
        Me._Label12_2.Size = New System.Drawing.Size(113, 13)
        Me._Label12_2.TabIndex = 24
        Me._Label12_2.Text = "Pocket Put Down (ms)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Vacuum Sense Delay (ms)"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 17)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "BlowOff Valve Delay (ms)"
        '
        '_CHKPocket_1
        '
        Me._CHKPocket_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._CHKPocket_1.Location = New System.Drawing.Point(183, 60)
        Me._CHKPocket_1.Name = "_CHKPocket_1"
        Me._CHKPocket_1.Size = New System.Drawing.Size(172, 17)
        Me._CHKPocket_1.TabIndex = 13
        Me._CHKPocket_1.Text = "Use Pocket CH1"
        '
        'grdSliderParams
        '
        Me.grdSliderParams.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSliderParams.AutoGenerateColumns = False
        Me.grdSliderParams.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PNameDataGridViewTextBoxColumn, Me.ValueDataGridViewTextBoxColumn, Me.OverrideDataGridViewCheckBoxColumn})
        Me.grdSliderParams.DataSource = Me.SliderParamBindingSource
        Me.grdSliderParams.Location = New System.Drawing.Point(10, 182)
        Me.grdSliderParams.Name = "grdSliderParams"
        Me.grdSliderParams.RowHeadersVisible = False
        Me.grdSliderParams.Size = New System.Drawing.Size(344, 292)
        Me.grdSliderParams.TabIndex = 12
        '
        'PNameDataGridViewTextBoxColumn
        '
        Me.PNameDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PNameDataGridViewTextBoxColumn.DataPropertyName = "pName"
        Me.PNameDataGridViewTextBoxColumn.HeaderText = "Parameter"
        Me.PNameDataGridViewTextBoxColumn.Name = "PNameDataGridViewTextBoxColumn"
        Me.PNameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ValueDataGridViewTextBoxColumn
        '
        Me.ValueDataGridViewTextBoxColumn.DataPropertyName = "Value"
        Me.ValueDataGridViewTextBoxColumn.HeaderText = "Value"
        Me.ValueDataGridViewTextBoxColumn.Name = "ValueDataGridViewTextBoxColumn"
        Me.ValueDataGridViewTextBoxColumn.Width = 50
        '
        'OverrideDataGridViewCheckBoxColumn
        '
        Me.OverrideDataGridViewCheckBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.OverrideDataGridViewCheckBoxColumn.DataPropertyName = "Override"
        Me.OverrideDataGridViewCheckBoxColumn.HeaderText = "Override"
        Me.OverrideDataGridViewCheckBoxColumn.Name = "OverrideDataGridViewCheckBoxColumn"
        Me.OverrideDataGridViewCheckBoxColumn.Width = 53
        '
        'SliderParamBindingSource
        '
        Me.SliderParamBindingSource.AllowNew = False
        Me.SliderParamBindingSource.DataSource = GetType(GartaVan.clsTester.sliderParam)
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(481, 503)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCloseForm.Location = New System.Drawing.Point(524, 503)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
        Me.cmdCloseForm.TabIndex = 10
        Me.cmdCloseForm.Text = "Close"
        '
        '_cmdHotKey_0
        '
        Me._cmdHotKey_0.Location = New System.Drawing.Point(6, 56)
        Me._cmdHotKey_0.Name = "_cmdHotKey_0"
        Me._cmdHotKey_0.Size = New System.Drawing.Size(87, 25)
        Me._cmdHotKey_0.TabIndex = 4
        Me._cmdHotKey_0.Text = "Video On"
        '
        '_cmdHotKey_2
        '
        Me._cmdHotKey_2.Location = New System.Drawing.Point(6, 112)
        Me._cmdHotKey_2.Name = "_cmdHotKey_2"
        Me._cmdHotKey_2.Size = New System.Drawing.Size(87, 25)
        Me._cmdHotKey_2.TabIndex = 3
        Me._cmdHotKey_2.Text = "Operator Form"
        '
        '_cmdHotKey_1
        '
        Me._cmdHotKey_1.Location = New System.Drawing.Point(6, 84)
        Me._cmdHotKey_1.Name = "_cmdHotKey_1"
        Me._cmdHotKey_1.Size = New System.Drawing.Size(87, 25)
        Me._cmdHotKey_1.TabIndex = 2
        Me._cmdHotKey_1.Text = "Video Off"
        '
        'cmbRestoreTrayMap
        '
        Me.cmbRestoreTrayMap.Location = New System.Drawing.Point(100, 144)
        Me.cmbRestoreTrayMap.Name = "cmbRestoreTrayMap"
        Me.cmbRestoreTrayMap.Size = New System.Drawing.Size(59, 21)
        Me.cmbRestoreTrayMap.TabIndex = 44
        '
        'txtSetupFolder
        '
        Me.txtSetupFolder.AcceptsReturn = True
        Me.txtSetupFolder.Location = New System.Drawing.Point(144, 2)
        Me.txtSetupFolder.MaxLength = 0
        Me.txtSetupFolder.Name = "txtSetupFolder"
        Me.txtSetupFolder.Size = New System.Drawing.Size(459, 20)
        Me.txtSetupFolder.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Tray Map Option"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(164, 156)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(147, 13)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Operator Window TimeOut (s)"
        '
        'lblTrayFileValue
        '
        Me.lblTrayFileValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrayFileValue.Location = New System.Drawing.Point(144, 26)
        Me.lblTrayFileValue.Name = "lblTrayFileValue"
        Me.lblTrayFileValue.Size = New System.Drawing.Size(459, 21)
        Me.lblTrayFileValue.TabIndex = 9
        Me.lblTrayFileValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblSCut_0
        '
        Me._lblSCut_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSCut_0.Location = New System.Drawing.Point(102, 60)
        Me._lblSCut_0.Name = "_lblSCut_0"
        Me._lblSCut_0.Size = New System.Drawing.Size(39, 17)
        Me._lblSCut_0.TabIndex = 7
        '
        '_lblSCut_2
        '
        Me._lblSCut_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSCut_2.Location = New System.Drawing.Point(102, 116)
        Me._lblSCut_2.Name = "_lblSCut_2"
        Me._lblSCut_2.Size = New System.Drawing.Size(39, 17)
        Me._lblSCut_2.TabIndex = 6
        '
        '_lblSCut_1
        '
        Me._lblSCut_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSCut_1.Location = New System.Drawing.Point(102, 88)
        Me._lblSCut_1.Name = "_lblSCut_1"
        Me._lblSCut_1.Size = New System.Drawing.Size(39, 17)
        Me._lblSCut_1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Default Setup Directory"
        '
        'frmTester
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 544)
        Me.Controls.Add(Me.chkSliderSorting)
        Me.Controls.Add(Me.chkSimultaneous)
        Me.Controls.Add(Me.cmdTechnicianPassword)
        Me.Controls.Add(Me.chkShowMainMenu)
        Me.Controls.Add(Me.PBarSave)
        Me.Controls.Add(Me.FrmLEDControl)
        Me.Controls.Add(Me.chkAllowOpToChangeTrayMap)
        Me.Controls.Add(Me.txtOperWindowTimeOut)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me._CHKPocket_0)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.frmOCR)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me._CHKPocket_1)
        Me.Controls.Add(Me.grdSliderParams)
        Me.Controls.Add(Me._cmdHotKey_0)
        Me.Controls.Add(Me._cmdHotKey_2)
        Me.Controls.Add(Me._cmdHotKey_1)
        Me.Controls.Add(Me.cmbRestoreTrayMap)
        Me.Controls.Add(Me.txtSetupFolder)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblTrayFileValue)
        Me.Controls.Add(Me.lblTrayFile)
        Me.Controls.Add(Me._lblSCut_0)
        Me.Controls.Add(Me._lblSCut_2)
        Me.Controls.Add(Me._lblSCut_1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTester"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tester Specific Parameters"
        Me.FrmLEDControl.ResumeLayout(False)
        Me.FrmLEDControl.PerformLayout()
        CType(Me.sldLEDIntensity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmOCR.ResumeLayout(False)
        Me.frmOCR.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.grdSliderParams, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SliderParamBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SliderParamBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValueDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OverrideDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
#End Region
End Class
