<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTester
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cmdProtectedMenuPassword As System.Windows.Forms.Button
    Public WithEvents chkMoveToYPrecise As System.Windows.Forms.CheckBox
    Public WithEvents cmdCategoryNames As System.Windows.Forms.Button
    Public WithEvents chkHoldingHeightforER As System.Windows.Forms.CheckBox
    Public WithEvents cmdTechnicianPassword As System.Windows.Forms.Button
    Public WithEvents chkShowMainMenu As System.Windows.Forms.CheckBox
    Public WithEvents txtXbarpickupoffset As System.Windows.Forms.TextBox
    Public WithEvents cmbRestoreTrayMap As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmbLED1 As System.Windows.Forms.ComboBox
    Public WithEvents cmbLED0 As System.Windows.Forms.ComboBox
    Public WithEvents txtIntensityControl As System.Windows.Forms.TextBox
    Public WithEvents cmbLEDSelection As System.Windows.Forms.ComboBox
    Public WithEvents sldLEDIntensity As System.Windows.Forms.TrackBar
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents FrmLEDControl As System.Windows.Forms.GroupBox
    Public WithEvents txtContactMin As System.Windows.Forms.TextBox
    Public WithEvents txtContactMax As System.Windows.Forms.TextBox
    Public WithEvents chkEnableMiscontactSkip As System.Windows.Forms.CheckBox
    Public WithEvents txtCredence As System.Windows.Forms.TextBox
    Public WithEvents chkRetestSlider As System.Windows.Forms.CheckBox
    Public WithEvents cmbRepeatabilityReprobe As System.Windows.Forms.ComboBox
    Public WithEvents _Label15_0 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents _Label15_2 As System.Windows.Forms.Label
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents cmbStepNSliders As System.Windows.Forms.ComboBox
    Public WithEvents chkStressProbes As System.Windows.Forms.CheckBox
    Public WithEvents chkPocket1 As System.Windows.Forms.CheckBox
    Public WithEvents chkPocket0 As System.Windows.Forms.CheckBox
    Public WithEvents _cmdHotKey_2 As System.Windows.Forms.Button
    Public WithEvents _cmdHotKey_1 As System.Windows.Forms.Button
    Public WithEvents _cmdHotKey_0 As System.Windows.Forms.Button
    Public WithEvents chkIncludeQuote As System.Windows.Forms.CheckBox
    Public WithEvents txtOperWindowTimeOut As System.Windows.Forms.TextBox
    Public WithEvents chkLogNAForUntestedHeads As System.Windows.Forms.CheckBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents _lblSCut_1 As System.Windows.Forms.Label
    Public WithEvents _lblSCut_2 As System.Windows.Forms.Label
    Public WithEvents _lblSCut_0 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents fmQuasiControls As System.Windows.Forms.GroupBox
    Public WithEvents cmbHoldSensor As System.Windows.Forms.ComboBox
    Public WithEvents txtVacuumWait As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents txtOCRLedIntensity As System.Windows.Forms.TextBox
    Public WithEvents txtRefocusStep As System.Windows.Forms.TextBox
    Public WithEvents txtRefocusAmplitude As System.Windows.Forms.TextBox
    Public WithEvents chkRefocusOnFail As System.Windows.Forms.CheckBox
    Public WithEvents txtOCRDelay As System.Windows.Forms.TextBox
    Public WithEvents cmbOCRLED As System.Windows.Forms.ComboBox
    Public WithEvents chkOCR As System.Windows.Forms.CheckBox
    Public WithEvents cmbOCRChannel As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents frmOCR As System.Windows.Forms.GroupBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdCloseForm As System.Windows.Forms.Button
    Public WithEvents txtSetupFolder As System.Windows.Forms.TextBox
    Public WithEvents lblTrayFileValue As System.Windows.Forms.Label
    Public WithEvents lblTrayFile As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTester))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAlignmentMenu = New System.Windows.Forms.Button()
        Me.chkLogNAForUntestedHeads = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTrayFile = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.cmdProtectedMenuPassword = New System.Windows.Forms.Button()
        Me.chkMoveToYPrecise = New System.Windows.Forms.CheckBox()
        Me.cmdCategoryNames = New System.Windows.Forms.Button()
        Me.chkHoldingHeightforER = New System.Windows.Forms.CheckBox()
        Me.cmdTechnicianPassword = New System.Windows.Forms.Button()
        Me.chkShowMainMenu = New System.Windows.Forms.CheckBox()
        Me.txtXbarpickupoffset = New System.Windows.Forms.TextBox()
        Me.cmbRestoreTrayMap = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.FrmLEDControl = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbLED1 = New System.Windows.Forms.ComboBox()
        Me.cmbLED0 = New System.Windows.Forms.ComboBox()
        Me.txtIntensityControl = New System.Windows.Forms.TextBox()
        Me.cmbLEDSelection = New System.Windows.Forms.ComboBox()
        Me.cmRename = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.txtLEDName = New System.Windows.Forms.ToolStripTextBox()
        Me.sldLEDIntensity = New System.Windows.Forms.TrackBar()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.fmQuasiControls = New System.Windows.Forms.GroupBox()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.txtContactMin = New System.Windows.Forms.TextBox()
        Me.txtContactMax = New System.Windows.Forms.TextBox()
        Me.chkEnableMiscontactSkip = New System.Windows.Forms.CheckBox()
        Me.txtCredence = New System.Windows.Forms.TextBox()
        Me.chkRetestSlider = New System.Windows.Forms.CheckBox()
        Me.cmbRepeatabilityReprobe = New System.Windows.Forms.ComboBox()
        Me._Label15_0 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me._Label15_2 = New System.Windows.Forms.Label()
        Me.cmbStepNSliders = New System.Windows.Forms.ComboBox()
        Me.chkStressProbes = New System.Windows.Forms.CheckBox()
        Me.chkPocket1 = New System.Windows.Forms.CheckBox()
        Me.chkPocket0 = New System.Windows.Forms.CheckBox()
        Me._cmdHotKey_2 = New System.Windows.Forms.Button()
        Me._cmdHotKey_1 = New System.Windows.Forms.Button()
        Me._cmdHotKey_0 = New System.Windows.Forms.Button()
        Me.chkUseBarcontCustomLogging = New System.Windows.Forms.CheckBox()
        Me.chkIncludeQuote = New System.Windows.Forms.CheckBox()
        Me.txtOperWindowTimeOut = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me._lblSCut_1 = New System.Windows.Forms.Label()
        Me._lblSCut_2 = New System.Windows.Forms.Label()
        Me._lblSCut_0 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmbHoldSensor = New System.Windows.Forms.ComboBox()
        Me.txtVacuumWait = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.frmOCR = New System.Windows.Forms.GroupBox()
        Me.txtOCRLedIntensity = New System.Windows.Forms.TextBox()
        Me.txtRefocusStep = New System.Windows.Forms.TextBox()
        Me.txtRefocusAmplitude = New System.Windows.Forms.TextBox()
        Me.chkRefocusOnFail = New System.Windows.Forms.CheckBox()
        Me.txtOCRDelay = New System.Windows.Forms.TextBox()
        Me.cmbOCRLED = New System.Windows.Forms.ComboBox()
        Me.chkOCR = New System.Windows.Forms.CheckBox()
        Me.cmbOCRChannel = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCloseForm = New System.Windows.Forms.Button()
        Me.txtSetupFolder = New System.Windows.Forms.TextBox()
        Me.lblTrayFileValue = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame2.SuspendLayout()
        Me.FrmLEDControl.SuspendLayout()
        Me.cmRename.SuspendLayout()
        CType(Me.sldLEDIntensity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmQuasiControls.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.frmOCR.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAlignmentMenu
        '
        Me.cmdAlignmentMenu.Image = CType(resources.GetObject("cmdAlignmentMenu.Image"), System.Drawing.Image)
        Me.cmdAlignmentMenu.Location = New System.Drawing.Point(368, 450)
        Me.cmdAlignmentMenu.Name = "cmdAlignmentMenu"
        Me.cmdAlignmentMenu.Size = New System.Drawing.Size(37, 37)
        Me.cmdAlignmentMenu.TabIndex = 65
        Me.cmdAlignmentMenu.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAlignmentMenu, "Barcont Alignment Menu")
        Me.cmdAlignmentMenu.UseVisualStyleBackColor = True
        '
        'chkLogNAForUntestedHeads
        '
        Me.chkLogNAForUntestedHeads.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLogNAForUntestedHeads.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLogNAForUntestedHeads.Location = New System.Drawing.Point(8, 199)
        Me.chkLogNAForUntestedHeads.Name = "chkLogNAForUntestedHeads"
        Me.chkLogNAForUntestedHeads.Size = New System.Drawing.Size(207, 15)
        Me.chkLogNAForUntestedHeads.TabIndex = 14
        Me.chkLogNAForUntestedHeads.Text = "Log N/A for Untested Heads"
        Me.ToolTip1.SetToolTip(Me.chkLogNAForUntestedHeads, "Only applicable to CSV Single File data logging format.")
        Me.chkLogNAForUntestedHeads.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Vacuum Wait (ms)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label5, "Distance allowed to come down from Pallet Offset")
        '
        'lblTrayFile
        '
        Me.lblTrayFile.AutoSize = True
        Me.lblTrayFile.BackColor = System.Drawing.Color.Transparent
        Me.lblTrayFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrayFile.Location = New System.Drawing.Point(6, 28)
        Me.lblTrayFile.Name = "lblTrayFile"
        Me.lblTrayFile.Size = New System.Drawing.Size(65, 13)
        Me.lblTrayFile.TabIndex = 2
        Me.lblTrayFile.Text = "Default Tray"
        Me.lblTrayFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblTrayFile, "To change default tray file, open Tray Menu and load a new file.")
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cmdProtectedMenuPassword)
        Me.Frame2.Controls.Add(Me.chkMoveToYPrecise)
        Me.Frame2.Controls.Add(Me.cmdCategoryNames)
        Me.Frame2.Controls.Add(Me.chkHoldingHeightforER)
        Me.Frame2.Controls.Add(Me.cmdTechnicianPassword)
        Me.Frame2.Controls.Add(Me.chkShowMainMenu)
        Me.Frame2.Controls.Add(Me.txtXbarpickupoffset)
        Me.Frame2.Controls.Add(Me.cmbRestoreTrayMap)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.Label11)
        Me.Frame2.Location = New System.Drawing.Point(298, 144)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.Size = New System.Drawing.Size(225, 183)
        Me.Frame2.TabIndex = 41
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Barcont Global Options"
        '
        'cmdProtectedMenuPassword
        '
        Me.cmdProtectedMenuPassword.Image = CType(resources.GetObject("cmdProtectedMenuPassword.Image"), System.Drawing.Image)
        Me.cmdProtectedMenuPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProtectedMenuPassword.Location = New System.Drawing.Point(6, 37)
        Me.cmdProtectedMenuPassword.Name = "cmdProtectedMenuPassword"
        Me.cmdProtectedMenuPassword.Size = New System.Drawing.Size(201, 26)
        Me.cmdProtectedMenuPassword.TabIndex = 66
        Me.cmdProtectedMenuPassword.Text = "Protected Menu Password"
        Me.cmdProtectedMenuPassword.UseVisualStyleBackColor = True
        '
        'chkMoveToYPrecise
        '
        Me.chkMoveToYPrecise.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMoveToYPrecise.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMoveToYPrecise.Location = New System.Drawing.Point(8, 142)
        Me.chkMoveToYPrecise.Name = "chkMoveToYPrecise"
        Me.chkMoveToYPrecise.Size = New System.Drawing.Size(197, 17)
        Me.chkMoveToYPrecise.TabIndex = 62
        Me.chkMoveToYPrecise.Text = "Use Encoder to Correct Y Pos"
        Me.chkMoveToYPrecise.UseVisualStyleBackColor = False
        '
        'cmdCategoryNames
        '
        Me.cmdCategoryNames.Location = New System.Drawing.Point(6, 64)
        Me.cmdCategoryNames.Name = "cmdCategoryNames"
        Me.cmdCategoryNames.Size = New System.Drawing.Size(201, 23)
        Me.cmdCategoryNames.TabIndex = 43
        Me.cmdCategoryNames.Text = "Test Outcomes"
        Me.cmdCategoryNames.UseVisualStyleBackColor = True
        '
        'chkHoldingHeightforER
        '
        Me.chkHoldingHeightforER.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHoldingHeightforER.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHoldingHeightforER.Location = New System.Drawing.Point(10, 102)
        Me.chkHoldingHeightforER.Name = "chkHoldingHeightforER"
        Me.chkHoldingHeightforER.Size = New System.Drawing.Size(195, 17)
        Me.chkHoldingHeightforER.TabIndex = 46
        Me.chkHoldingHeightforER.Text = "Move to Holding Height for ER"
        Me.chkHoldingHeightforER.UseVisualStyleBackColor = False
        '
        'cmdTechnicianPassword
        '
        Me.cmdTechnicianPassword.Image = CType(resources.GetObject("cmdTechnicianPassword.Image"), System.Drawing.Image)
        Me.cmdTechnicianPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTechnicianPassword.Location = New System.Drawing.Point(6, 14)
        Me.cmdTechnicianPassword.Name = "cmdTechnicianPassword"
        Me.cmdTechnicianPassword.Size = New System.Drawing.Size(201, 24)
        Me.cmdTechnicianPassword.TabIndex = 45
        Me.cmdTechnicianPassword.Text = "Technician Password"
        Me.cmdTechnicianPassword.UseVisualStyleBackColor = True
        '
        'chkShowMainMenu
        '
        Me.chkShowMainMenu.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMainMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowMainMenu.Location = New System.Drawing.Point(10, 86)
        Me.chkShowMainMenu.Name = "chkShowMainMenu"
        Me.chkShowMainMenu.Size = New System.Drawing.Size(195, 17)
        Me.chkShowMainMenu.TabIndex = 44
        Me.chkShowMainMenu.Text = "Show Alignment Menu on Startup"
        Me.chkShowMainMenu.UseVisualStyleBackColor = False
        '
        'txtXbarpickupoffset
        '
        Me.txtXbarpickupoffset.AcceptsReturn = True
        Me.txtXbarpickupoffset.Location = New System.Drawing.Point(150, 120)
        Me.txtXbarpickupoffset.MaxLength = 0
        Me.txtXbarpickupoffset.Name = "txtXbarpickupoffset"
        Me.txtXbarpickupoffset.Size = New System.Drawing.Size(55, 20)
        Me.txtXbarpickupoffset.TabIndex = 42
        Me.txtXbarpickupoffset.Text = "Text1"
        '
        'cmbRestoreTrayMap
        '
        Me.cmbRestoreTrayMap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRestoreTrayMap.Location = New System.Drawing.Point(148, 160)
        Me.cmbRestoreTrayMap.Name = "cmbRestoreTrayMap"
        Me.cmbRestoreTrayMap.Size = New System.Drawing.Size(59, 21)
        Me.cmbRestoreTrayMap.TabIndex = 64
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(10, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 63
        Me.Label4.Text = "Tray Map Option"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 124)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 13)
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "X Bar Pickup Offset"
        '
        'FrmLEDControl
        '
        Me.FrmLEDControl.Controls.Add(Me.Label7)
        Me.FrmLEDControl.Controls.Add(Me.cmbLED1)
        Me.FrmLEDControl.Controls.Add(Me.cmbLED0)
        Me.FrmLEDControl.Controls.Add(Me.txtIntensityControl)
        Me.FrmLEDControl.Controls.Add(Me.cmbLEDSelection)
        Me.FrmLEDControl.Controls.Add(Me.sldLEDIntensity)
        Me.FrmLEDControl.Controls.Add(Me.Label12)
        Me.FrmLEDControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrmLEDControl.Location = New System.Drawing.Point(298, 50)
        Me.FrmLEDControl.Name = "FrmLEDControl"
        Me.FrmLEDControl.Padding = New System.Windows.Forms.Padding(0)
        Me.FrmLEDControl.Size = New System.Drawing.Size(225, 93)
        Me.FrmLEDControl.TabIndex = 27
        Me.FrmLEDControl.TabStop = False
        Me.FrmLEDControl.Text = "LED Control"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(124, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Power (%)"
        '
        'cmbLED1
        '
        Me.cmbLED1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLED1.Items.AddRange(New Object() {"NONE", "Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me.cmbLED1.Location = New System.Drawing.Point(140, 66)
        Me.cmbLED1.Name = "cmbLED1"
        Me.cmbLED1.Size = New System.Drawing.Size(81, 21)
        Me.cmbLED1.TabIndex = 31
        '
        'cmbLED0
        '
        Me.cmbLED0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLED0.Items.AddRange(New Object() {"NONE", "Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me.cmbLED0.Location = New System.Drawing.Point(58, 66)
        Me.cmbLED0.Name = "cmbLED0"
        Me.cmbLED0.Size = New System.Drawing.Size(81, 21)
        Me.cmbLED0.TabIndex = 30
        '
        'txtIntensityControl
        '
        Me.txtIntensityControl.AcceptsReturn = True
        Me.txtIntensityControl.Location = New System.Drawing.Point(184, 18)
        Me.txtIntensityControl.MaxLength = 0
        Me.txtIntensityControl.Name = "txtIntensityControl"
        Me.txtIntensityControl.Size = New System.Drawing.Size(35, 20)
        Me.txtIntensityControl.TabIndex = 29
        Me.txtIntensityControl.Text = "0"
        '
        'cmbLEDSelection
        '
        Me.cmbLEDSelection.ContextMenuStrip = Me.cmRename
        Me.cmbLEDSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLEDSelection.Items.AddRange(New Object() {"Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me.cmbLEDSelection.Location = New System.Drawing.Point(10, 18)
        Me.cmbLEDSelection.Name = "cmbLEDSelection"
        Me.cmbLEDSelection.Size = New System.Drawing.Size(87, 21)
        Me.cmbLEDSelection.TabIndex = 28
        '
        'cmRename
        '
        Me.cmRename.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtLEDName})
        Me.cmRename.Name = "cmRename"
        Me.cmRename.Size = New System.Drawing.Size(161, 29)
        '
        'txtLEDName
        '
        Me.txtLEDName.Name = "txtLEDName"
        Me.txtLEDName.Size = New System.Drawing.Size(100, 23)
        '
        'sldLEDIntensity
        '
        Me.sldLEDIntensity.AutoSize = False
        Me.sldLEDIntensity.Location = New System.Drawing.Point(10, 42)
        Me.sldLEDIntensity.Maximum = 1000
        Me.sldLEDIntensity.Name = "sldLEDIntensity"
        Me.sldLEDIntensity.Size = New System.Drawing.Size(209, 18)
        Me.sldLEDIntensity.TabIndex = 32
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(10, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 11)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "LED ON"
        '
        'fmQuasiControls
        '
        Me.fmQuasiControls.Controls.Add(Me.Frame4)
        Me.fmQuasiControls.Controls.Add(Me.cmbStepNSliders)
        Me.fmQuasiControls.Controls.Add(Me.chkStressProbes)
        Me.fmQuasiControls.Controls.Add(Me.chkPocket1)
        Me.fmQuasiControls.Controls.Add(Me.chkPocket0)
        Me.fmQuasiControls.Controls.Add(Me._cmdHotKey_2)
        Me.fmQuasiControls.Controls.Add(Me._cmdHotKey_1)
        Me.fmQuasiControls.Controls.Add(Me._cmdHotKey_0)
        Me.fmQuasiControls.Controls.Add(Me.chkUseBarcontCustomLogging)
        Me.fmQuasiControls.Controls.Add(Me.chkIncludeQuote)
        Me.fmQuasiControls.Controls.Add(Me.txtOperWindowTimeOut)
        Me.fmQuasiControls.Controls.Add(Me.chkLogNAForUntestedHeads)
        Me.fmQuasiControls.Controls.Add(Me.Label14)
        Me.fmQuasiControls.Controls.Add(Me._lblSCut_1)
        Me.fmQuasiControls.Controls.Add(Me._lblSCut_2)
        Me.fmQuasiControls.Controls.Add(Me._lblSCut_0)
        Me.fmQuasiControls.Controls.Add(Me.Label9)
        Me.fmQuasiControls.Location = New System.Drawing.Point(6, 50)
        Me.fmQuasiControls.Name = "fmQuasiControls"
        Me.fmQuasiControls.Padding = New System.Windows.Forms.Padding(0)
        Me.fmQuasiControls.Size = New System.Drawing.Size(283, 335)
        Me.fmQuasiControls.TabIndex = 13
        Me.fmQuasiControls.TabStop = False
        Me.fmQuasiControls.Text = "QST Testing"
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.txtContactMin)
        Me.Frame4.Controls.Add(Me.txtContactMax)
        Me.Frame4.Controls.Add(Me.chkEnableMiscontactSkip)
        Me.Frame4.Controls.Add(Me.txtCredence)
        Me.Frame4.Controls.Add(Me.chkRetestSlider)
        Me.Frame4.Controls.Add(Me.cmbRepeatabilityReprobe)
        Me.Frame4.Controls.Add(Me._Label15_0)
        Me.Frame4.Controls.Add(Me.Label20)
        Me.Frame4.Controls.Add(Me.Label23)
        Me.Frame4.Controls.Add(Me._Label15_2)
        Me.Frame4.Location = New System.Drawing.Point(2, 214)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.Size = New System.Drawing.Size(279, 119)
        Me.Frame4.TabIndex = 49
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Contact Validation"
        '
        'txtContactMin
        '
        Me.txtContactMin.AcceptsReturn = True
        Me.txtContactMin.Location = New System.Drawing.Point(148, 48)
        Me.txtContactMin.MaxLength = 0
        Me.txtContactMin.Name = "txtContactMin"
        Me.txtContactMin.Size = New System.Drawing.Size(39, 20)
        Me.txtContactMin.TabIndex = 54
        Me.txtContactMin.Text = "1"
        '
        'txtContactMax
        '
        Me.txtContactMax.AcceptsReturn = True
        Me.txtContactMax.Location = New System.Drawing.Point(200, 48)
        Me.txtContactMax.MaxLength = 0
        Me.txtContactMax.Name = "txtContactMax"
        Me.txtContactMax.Size = New System.Drawing.Size(41, 20)
        Me.txtContactMax.TabIndex = 53
        Me.txtContactMax.Text = "10"
        '
        'chkEnableMiscontactSkip
        '
        Me.chkEnableMiscontactSkip.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnableMiscontactSkip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnableMiscontactSkip.Location = New System.Drawing.Point(4, 31)
        Me.chkEnableMiscontactSkip.Name = "chkEnableMiscontactSkip"
        Me.chkEnableMiscontactSkip.Size = New System.Drawing.Size(209, 17)
        Me.chkEnableMiscontactSkip.TabIndex = 52
        Me.chkEnableMiscontactSkip.Text = "Skip on miscontact"
        Me.chkEnableMiscontactSkip.UseVisualStyleBackColor = False
        '
        'txtCredence
        '
        Me.txtCredence.AcceptsReturn = True
        Me.txtCredence.Enabled = False
        Me.txtCredence.Location = New System.Drawing.Point(200, 70)
        Me.txtCredence.MaxLength = 0
        Me.txtCredence.Name = "txtCredence"
        Me.txtCredence.Size = New System.Drawing.Size(41, 20)
        Me.txtCredence.TabIndex = 51
        Me.txtCredence.Text = "Text1"
        '
        'chkRetestSlider
        '
        Me.chkRetestSlider.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRetestSlider.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRetestSlider.Location = New System.Drawing.Point(4, 12)
        Me.chkRetestSlider.Name = "chkRetestSlider"
        Me.chkRetestSlider.Size = New System.Drawing.Size(209, 23)
        Me.chkRetestSlider.TabIndex = 50
        Me.chkRetestSlider.Text = "Reprobe if MRR or Contact Fails"
        Me.chkRetestSlider.UseVisualStyleBackColor = False
        '
        'cmbRepeatabilityReprobe
        '
        Me.cmbRepeatabilityReprobe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRepeatabilityReprobe.Location = New System.Drawing.Point(138, 92)
        Me.cmbRepeatabilityReprobe.Name = "cmbRepeatabilityReprobe"
        Me.cmbRepeatabilityReprobe.Size = New System.Drawing.Size(119, 21)
        Me.cmbRepeatabilityReprobe.TabIndex = 57
        '
        '_Label15_0
        '
        Me._Label15_0.AutoSize = True
        Me._Label15_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label15_0.Location = New System.Drawing.Point(6, 50)
        Me._Label15_0.Name = "_Label15_0"
        Me._Label15_0.Size = New System.Drawing.Size(120, 13)
        Me._Label15_0.TabIndex = 59
        Me._Label15_0.Text = "Valid Contat Resistance"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(6, 70)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 13)
        Me.Label20.TabIndex = 58
        Me.Label20.Text = "Max Reprobes"
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(6, 88)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(129, 27)
        Me.Label23.TabIndex = 56
        Me.Label23.Text = "Production Repeatability Test Reprobe Option"
        '
        '_Label15_2
        '
        Me._Label15_2.AutoSize = True
        Me._Label15_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label15_2.Location = New System.Drawing.Point(188, 48)
        Me._Label15_2.Name = "_Label15_2"
        Me._Label15_2.Size = New System.Drawing.Size(16, 13)
        Me._Label15_2.TabIndex = 55
        Me._Label15_2.Text = "..."
        Me._Label15_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbStepNSliders
        '
        Me.cmbStepNSliders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStepNSliders.Items.AddRange(New Object() {"2 sliders", "4 sliders", "8 sliders", "1 slider"})
        Me.cmbStepNSliders.Location = New System.Drawing.Point(202, 10)
        Me.cmbStepNSliders.Name = "cmbStepNSliders"
        Me.cmbStepNSliders.Size = New System.Drawing.Size(61, 21)
        Me.cmbStepNSliders.TabIndex = 39
        '
        'chkStressProbes
        '
        Me.chkStressProbes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStressProbes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStressProbes.Location = New System.Drawing.Point(10, 66)
        Me.chkStressProbes.Name = "chkStressProbes"
        Me.chkStressProbes.Size = New System.Drawing.Size(205, 16)
        Me.chkStressProbes.TabIndex = 34
        Me.chkStressProbes.Text = "Stress Probe Card Present"
        Me.chkStressProbes.UseVisualStyleBackColor = False
        '
        'chkPocket1
        '
        Me.chkPocket1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPocket1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPocket1.Location = New System.Drawing.Point(10, 48)
        Me.chkPocket1.Name = "chkPocket1"
        Me.chkPocket1.Size = New System.Drawing.Size(205, 15)
        Me.chkPocket1.TabIndex = 26
        Me.chkPocket1.Text = "Use Probes CH1"
        Me.chkPocket1.UseVisualStyleBackColor = False
        '
        'chkPocket0
        '
        Me.chkPocket0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPocket0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPocket0.Location = New System.Drawing.Point(10, 33)
        Me.chkPocket0.Name = "chkPocket0"
        Me.chkPocket0.Size = New System.Drawing.Size(205, 15)
        Me.chkPocket0.TabIndex = 25
        Me.chkPocket0.Text = "Use Probes CH0"
        Me.chkPocket0.UseVisualStyleBackColor = False
        '
        '_cmdHotKey_2
        '
        Me._cmdHotKey_2.Location = New System.Drawing.Point(10, 128)
        Me._cmdHotKey_2.Name = "_cmdHotKey_2"
        Me._cmdHotKey_2.Size = New System.Drawing.Size(87, 21)
        Me._cmdHotKey_2.TabIndex = 20
        Me._cmdHotKey_2.Text = "Operator Form"
        Me._cmdHotKey_2.UseVisualStyleBackColor = True
        '
        '_cmdHotKey_1
        '
        Me._cmdHotKey_1.Location = New System.Drawing.Point(10, 108)
        Me._cmdHotKey_1.Name = "_cmdHotKey_1"
        Me._cmdHotKey_1.Size = New System.Drawing.Size(87, 21)
        Me._cmdHotKey_1.TabIndex = 21
        Me._cmdHotKey_1.Text = "Video Off"
        Me._cmdHotKey_1.UseVisualStyleBackColor = True
        '
        '_cmdHotKey_0
        '
        Me._cmdHotKey_0.Location = New System.Drawing.Point(10, 88)
        Me._cmdHotKey_0.Name = "_cmdHotKey_0"
        Me._cmdHotKey_0.Size = New System.Drawing.Size(87, 21)
        Me._cmdHotKey_0.TabIndex = 19
        Me._cmdHotKey_0.Text = "Video On"
        Me._cmdHotKey_0.UseVisualStyleBackColor = True
        '
        'chkUseBarcontCustomLogging
        '
        Me.chkUseBarcontCustomLogging.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseBarcontCustomLogging.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseBarcontCustomLogging.Location = New System.Drawing.Point(8, 169)
        Me.chkUseBarcontCustomLogging.Name = "chkUseBarcontCustomLogging"
        Me.chkUseBarcontCustomLogging.Size = New System.Drawing.Size(207, 15)
        Me.chkUseBarcontCustomLogging.TabIndex = 18
        Me.chkUseBarcontCustomLogging.Text = "Use Custom Barcont Data Logging"
        Me.chkUseBarcontCustomLogging.UseVisualStyleBackColor = False
        Me.chkUseBarcontCustomLogging.Visible = False
        '
        'chkIncludeQuote
        '
        Me.chkIncludeQuote.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeQuote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIncludeQuote.Location = New System.Drawing.Point(8, 184)
        Me.chkIncludeQuote.Name = "chkIncludeQuote"
        Me.chkIncludeQuote.Size = New System.Drawing.Size(207, 15)
        Me.chkIncludeQuote.TabIndex = 16
        Me.chkIncludeQuote.Text = "Enclose Header Fields in Quotes"
        Me.chkIncludeQuote.UseVisualStyleBackColor = False
        Me.chkIncludeQuote.Visible = False
        '
        'txtOperWindowTimeOut
        '
        Me.txtOperWindowTimeOut.AcceptsReturn = True
        Me.txtOperWindowTimeOut.Location = New System.Drawing.Point(202, 148)
        Me.txtOperWindowTimeOut.MaxLength = 0
        Me.txtOperWindowTimeOut.Name = "txtOperWindowTimeOut"
        Me.txtOperWindowTimeOut.Size = New System.Drawing.Size(61, 20)
        Me.txtOperWindowTimeOut.TabIndex = 15
        Me.txtOperWindowTimeOut.Text = "Text1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(12, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(170, 13)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "# of Sliders Probed Simultaneously"
        '
        '_lblSCut_1
        '
        Me._lblSCut_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSCut_1.Location = New System.Drawing.Point(202, 108)
        Me._lblSCut_1.Name = "_lblSCut_1"
        Me._lblSCut_1.Size = New System.Drawing.Size(57, 17)
        Me._lblSCut_1.TabIndex = 24
        '
        '_lblSCut_2
        '
        Me._lblSCut_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSCut_2.Location = New System.Drawing.Point(202, 128)
        Me._lblSCut_2.Name = "_lblSCut_2"
        Me._lblSCut_2.Size = New System.Drawing.Size(57, 17)
        Me._lblSCut_2.TabIndex = 23
        '
        '_lblSCut_0
        '
        Me._lblSCut_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSCut_0.Location = New System.Drawing.Point(202, 88)
        Me._lblSCut_0.Name = "_lblSCut_0"
        Me._lblSCut_0.Size = New System.Drawing.Size(57, 17)
        Me._lblSCut_0.TabIndex = 22
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(10, 150)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(147, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Operator Window TimeOut (s)"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cmbHoldSensor)
        Me.Frame1.Controls.Add(Me.txtVacuumWait)
        Me.Frame1.Controls.Add(Me.Label13)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Location = New System.Drawing.Point(6, 384)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Size = New System.Drawing.Size(281, 61)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Pneumatics"
        '
        'cmbHoldSensor
        '
        Me.cmbHoldSensor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHoldSensor.Location = New System.Drawing.Point(108, 14)
        Me.cmbHoldSensor.Name = "cmbHoldSensor"
        Me.cmbHoldSensor.Size = New System.Drawing.Size(153, 21)
        Me.cmbHoldSensor.TabIndex = 36
        '
        'txtVacuumWait
        '
        Me.txtVacuumWait.AcceptsReturn = True
        Me.txtVacuumWait.Location = New System.Drawing.Point(204, 38)
        Me.txtVacuumWait.MaxLength = 0
        Me.txtVacuumWait.Name = "txtVacuumWait"
        Me.txtVacuumWait.Size = New System.Drawing.Size(57, 20)
        Me.txtVacuumWait.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(6, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 13)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "Hold Sensor"
        '
        'frmOCR
        '
        Me.frmOCR.Controls.Add(Me.txtOCRLedIntensity)
        Me.frmOCR.Controls.Add(Me.txtRefocusStep)
        Me.frmOCR.Controls.Add(Me.txtRefocusAmplitude)
        Me.frmOCR.Controls.Add(Me.chkRefocusOnFail)
        Me.frmOCR.Controls.Add(Me.txtOCRDelay)
        Me.frmOCR.Controls.Add(Me.cmbOCRLED)
        Me.frmOCR.Controls.Add(Me.chkOCR)
        Me.frmOCR.Controls.Add(Me.cmbOCRChannel)
        Me.frmOCR.Controls.Add(Me.Label3)
        Me.frmOCR.Controls.Add(Me.Label8)
        Me.frmOCR.Controls.Add(Me.Label2)
        Me.frmOCR.Controls.Add(Me.Label10)
        Me.frmOCR.Controls.Add(Me.Label6)
        Me.frmOCR.Location = New System.Drawing.Point(298, 328)
        Me.frmOCR.Name = "frmOCR"
        Me.frmOCR.Padding = New System.Windows.Forms.Padding(0)
        Me.frmOCR.Size = New System.Drawing.Size(225, 119)
        Me.frmOCR.TabIndex = 6
        Me.frmOCR.TabStop = False
        Me.frmOCR.Text = "OCR"
        '
        'txtOCRLedIntensity
        '
        Me.txtOCRLedIntensity.AcceptsReturn = True
        Me.txtOCRLedIntensity.Location = New System.Drawing.Point(180, 96)
        Me.txtOCRLedIntensity.MaxLength = 0
        Me.txtOCRLedIntensity.Name = "txtOCRLedIntensity"
        Me.txtOCRLedIntensity.Size = New System.Drawing.Size(39, 20)
        Me.txtOCRLedIntensity.TabIndex = 72
        Me.txtOCRLedIntensity.Text = "0"
        Me.txtOCRLedIntensity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRefocusStep
        '
        Me.txtRefocusStep.AcceptsReturn = True
        Me.txtRefocusStep.Location = New System.Drawing.Point(192, 74)
        Me.txtRefocusStep.MaxLength = 0
        Me.txtRefocusStep.Name = "txtRefocusStep"
        Me.txtRefocusStep.Size = New System.Drawing.Size(27, 20)
        Me.txtRefocusStep.TabIndex = 69
        Me.txtRefocusStep.Text = "05"
        Me.txtRefocusStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRefocusAmplitude
        '
        Me.txtRefocusAmplitude.AcceptsReturn = True
        Me.txtRefocusAmplitude.Location = New System.Drawing.Point(124, 74)
        Me.txtRefocusAmplitude.MaxLength = 0
        Me.txtRefocusAmplitude.Name = "txtRefocusAmplitude"
        Me.txtRefocusAmplitude.Size = New System.Drawing.Size(35, 20)
        Me.txtRefocusAmplitude.TabIndex = 68
        Me.txtRefocusAmplitude.Text = "200"
        Me.txtRefocusAmplitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkRefocusOnFail
        '
        Me.chkRefocusOnFail.AutoSize = True
        Me.chkRefocusOnFail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRefocusOnFail.Location = New System.Drawing.Point(6, 76)
        Me.chkRefocusOnFail.Name = "chkRefocusOnFail"
        Me.chkRefocusOnFail.Size = New System.Drawing.Size(100, 17)
        Me.chkRefocusOnFail.TabIndex = 67
        Me.chkRefocusOnFail.Text = "Refocus on Fail"
        Me.chkRefocusOnFail.UseVisualStyleBackColor = False
        '
        'txtOCRDelay
        '
        Me.txtOCRDelay.AcceptsReturn = True
        Me.txtOCRDelay.Location = New System.Drawing.Point(160, 52)
        Me.txtOCRDelay.MaxLength = 0
        Me.txtOCRDelay.Name = "txtOCRDelay"
        Me.txtOCRDelay.Size = New System.Drawing.Size(59, 20)
        Me.txtOCRDelay.TabIndex = 60
        Me.txtOCRDelay.Text = "0"
        Me.txtOCRDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbOCRLED
        '
        Me.cmbOCRLED.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOCRLED.Items.AddRange(New Object() {"none", "Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me.cmbOCRLED.Location = New System.Drawing.Point(160, 30)
        Me.cmbOCRLED.Name = "cmbOCRLED"
        Me.cmbOCRLED.Size = New System.Drawing.Size(59, 21)
        Me.cmbOCRLED.TabIndex = 48
        '
        'chkOCR
        '
        Me.chkOCR.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOCR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOCR.Location = New System.Drawing.Point(4, 12)
        Me.chkOCR.Name = "chkOCR"
        Me.chkOCR.Size = New System.Drawing.Size(211, 17)
        Me.chkOCR.TabIndex = 7
        Me.chkOCR.Text = "Enable OCR"
        Me.chkOCR.UseVisualStyleBackColor = False
        '
        'cmbOCRChannel
        '
        Me.cmbOCRChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOCRChannel.Location = New System.Drawing.Point(100, 30)
        Me.cmbOCRChannel.Name = "cmbOCRChannel"
        Me.cmbOCRChannel.Size = New System.Drawing.Size(59, 21)
        Me.cmbOCRChannel.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 73
        Me.Label3.Text = "OCR LED Intensity"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(105, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 13)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "+/-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(164, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "Step"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(6, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 13)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "OCR Settling Time (ms)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(6, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "OCR Channel/LED"
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(410, 450)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(454, 450)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
        Me.cmdCloseForm.TabIndex = 4
        Me.cmdCloseForm.Text = "Close"
        Me.cmdCloseForm.UseVisualStyleBackColor = True
        '
        'txtSetupFolder
        '
        Me.txtSetupFolder.AcceptsReturn = True
        Me.txtSetupFolder.Location = New System.Drawing.Point(120, 6)
        Me.txtSetupFolder.MaxLength = 0
        Me.txtSetupFolder.Name = "txtSetupFolder"
        Me.txtSetupFolder.Size = New System.Drawing.Size(405, 20)
        Me.txtSetupFolder.TabIndex = 1
        '
        'lblTrayFileValue
        '
        Me.lblTrayFileValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrayFileValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrayFileValue.Location = New System.Drawing.Point(120, 28)
        Me.lblTrayFileValue.Name = "lblTrayFileValue"
        Me.lblTrayFileValue.Size = New System.Drawing.Size(405, 21)
        Me.lblTrayFileValue.TabIndex = 3
        Me.lblTrayFileValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Default Setup Directory"
        '
        'frmTester
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 487)
        Me.Controls.Add(Me.cmdAlignmentMenu)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.FrmLEDControl)
        Me.Controls.Add(Me.fmQuasiControls)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.frmOCR)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.txtSetupFolder)
        Me.Controls.Add(Me.lblTrayFileValue)
        Me.Controls.Add(Me.lblTrayFile)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(171, 136)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTester"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tester Options"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.FrmLEDControl.ResumeLayout(False)
        Me.FrmLEDControl.PerformLayout()
        Me.cmRename.ResumeLayout(False)
        Me.cmRename.PerformLayout()
        CType(Me.sldLEDIntensity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmQuasiControls.ResumeLayout(False)
        Me.fmQuasiControls.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.frmOCR.ResumeLayout(False)
        Me.frmOCR.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmRename As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents txtLEDName As System.Windows.Forms.ToolStripTextBox
    Public WithEvents chkUseBarcontCustomLogging As System.Windows.Forms.CheckBox
End Class
