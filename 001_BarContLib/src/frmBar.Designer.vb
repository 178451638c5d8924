<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmBar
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
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents cmdOpenModelFile As System.Windows.Forms.Button
	Public WithEvents txtEROffset As System.Windows.Forms.TextBox
	Public WithEvents txtDownLabel As System.Windows.Forms.TextBox
	Public WithEvents cmbDownSlope As System.Windows.Forms.ComboBox
	Public WithEvents cmbDownBiasDir As System.Windows.Forms.ComboBox
	Public WithEvents _Label2_5 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents txtUpLabel As System.Windows.Forms.TextBox
	Public WithEvents cmbUpBiasDir As System.Windows.Forms.ComboBox
	Public WithEvents cmbUpSlope As System.Windows.Forms.ComboBox
	Public WithEvents _Label2_2 As System.Windows.Forms.Label
	Public WithEvents _Label2_3 As System.Windows.Forms.Label
	Public WithEvents _Label3_0 As System.Windows.Forms.Label
	Public WithEvents txtOperatorDescription As System.Windows.Forms.TextBox
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdSetupOCR As System.Windows.Forms.Button
	Public WithEvents chkReverseMotion As System.Windows.Forms.CheckBox
	Public WithEvents txtBarHEight As System.Windows.Forms.TextBox
	Public WithEvents txtSliderPitch As System.Windows.Forms.TextBox
	Public WithEvents chkPinReverse As System.Windows.Forms.CheckBox
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents btnConfigBarLength As System.Windows.Forms.Button
	Public WithEvents tdbBarLength As System.Windows.Forms.DataGridView
	Public WithEvents cmbPinReverse As System.Windows.Forms.ComboBox
	Public WithEvents imgModel As System.Windows.Forms.PictureBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBar))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAlignmentMenu = New System.Windows.Forms.Button()
        Me.scrlModel = New System.Windows.Forms.VScrollBar()
        Me.PBarSave = New System.Windows.Forms.ProgressBar()
        Me.txtPadModel = New System.Windows.Forms.TextBox()
        Me.cmdOpenModelFile = New System.Windows.Forms.Button()
        Me.txtEROffset = New System.Windows.Forms.TextBox()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.txtDownLabel = New System.Windows.Forms.TextBox()
        Me.cmbDownSlope = New System.Windows.Forms.ComboBox()
        Me.cmbDownBiasDir = New System.Windows.Forms.ComboBox()
        Me._Label2_4 = New System.Windows.Forms.Label()
        Me._Label2_5 = New System.Windows.Forms.Label()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.txtUpLabel = New System.Windows.Forms.TextBox()
        Me.cmbUpBiasDir = New System.Windows.Forms.ComboBox()
        Me.cmbUpSlope = New System.Windows.Forms.ComboBox()
        Me._Label2_2 = New System.Windows.Forms.Label()
        Me._Label2_3 = New System.Windows.Forms.Label()
        Me._Label3_0 = New System.Windows.Forms.Label()
        Me.txtOperatorDescription = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdSetupOCR = New System.Windows.Forms.Button()
        Me.chkReverseMotion = New System.Windows.Forms.CheckBox()
        Me.txtBarHEight = New System.Windows.Forms.TextBox()
        Me.txtSliderPitch = New System.Windows.Forms.TextBox()
        Me.chkPinReverse = New System.Windows.Forms.CheckBox()
        Me.cmdCloseForm = New System.Windows.Forms.Button()
        Me.btnConfigBarLength = New System.Windows.Forms.Button()
        Me.tdbBarLength = New System.Windows.Forms.DataGridView()
        Me.BarNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BUTTONENABLEDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NSLIDERSDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UPOFFSETDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DOWNOFFSETDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SNVISIBLEDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BarLenBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmbPinReverse = New System.Windows.Forms.ComboBox()
        Me.imgModel = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me._Label2_1 = New System.Windows.Forms.Label()
        Me._Label2_0 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.objucOPAHeads = New BarContLib.ucOPAHeads()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        CType(Me.tdbBarLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarLenBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgModel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAlignmentMenu
        '
        Me.cmdAlignmentMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAlignmentMenu.Image = CType(resources.GetObject("cmdAlignmentMenu.Image"), System.Drawing.Image)
        Me.cmdAlignmentMenu.Location = New System.Drawing.Point(365, 464)
        Me.cmdAlignmentMenu.Name = "cmdAlignmentMenu"
        Me.cmdAlignmentMenu.Size = New System.Drawing.Size(37, 37)
        Me.cmdAlignmentMenu.TabIndex = 39
        Me.cmdAlignmentMenu.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAlignmentMenu, "Barcont Alignment Menu")
        Me.cmdAlignmentMenu.UseVisualStyleBackColor = True
        '
        'scrlModel
        '
        Me.scrlModel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scrlModel.LargeChange = 1
        Me.scrlModel.Location = New System.Drawing.Point(296, 42)
        Me.scrlModel.Maximum = 1
        Me.scrlModel.Minimum = 1
        Me.scrlModel.Name = "scrlModel"
        Me.scrlModel.Size = New System.Drawing.Size(22, 108)
        Me.scrlModel.TabIndex = 40
        Me.scrlModel.TabStop = True
        Me.scrlModel.Value = 1
        '
        'PBarSave
        '
        Me.PBarSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBarSave.Location = New System.Drawing.Point(407, 442)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(107, 19)
        Me.PBarSave.TabIndex = 38
        Me.PBarSave.Visible = False
        '
        'txtPadModel
        '
        Me.txtPadModel.AcceptsReturn = True
        Me.txtPadModel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPadModel.Location = New System.Drawing.Point(133, 15)
        Me.txtPadModel.MaxLength = 0
        Me.txtPadModel.Name = "txtPadModel"
        Me.txtPadModel.Size = New System.Drawing.Size(185, 20)
        Me.txtPadModel.TabIndex = 37
        '
        'cmdOpenModelFile
        '
        Me.cmdOpenModelFile.Location = New System.Drawing.Point(6, 13)
        Me.cmdOpenModelFile.Name = "cmdOpenModelFile"
        Me.cmdOpenModelFile.Size = New System.Drawing.Size(121, 23)
        Me.cmdOpenModelFile.TabIndex = 36
        Me.cmdOpenModelFile.Text = "Open Pad Model File"
        '
        'txtEROffset
        '
        Me.txtEROffset.AcceptsReturn = True
        Me.txtEROffset.Location = New System.Drawing.Point(160, 76)
        Me.txtEROffset.MaxLength = 0
        Me.txtEROffset.Name = "txtEROffset"
        Me.txtEROffset.Size = New System.Drawing.Size(57, 20)
        Me.txtEROffset.TabIndex = 35
        '
        'Frame4
        '
        Me.Frame4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame4.Controls.Add(Me.txtDownLabel)
        Me.Frame4.Controls.Add(Me.cmbDownSlope)
        Me.Frame4.Controls.Add(Me.cmbDownBiasDir)
        Me.Frame4.Controls.Add(Me._Label2_4)
        Me.Frame4.Controls.Add(Me._Label2_5)
        Me.Frame4.Controls.Add(Me._Label3_1)
        Me.Frame4.Location = New System.Drawing.Point(340, 96)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.Size = New System.Drawing.Size(177, 80)
        Me.Frame4.TabIndex = 15
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "DOWN Slider Type"
        '
        'txtDownLabel
        '
        Me.txtDownLabel.AcceptsReturn = True
        Me.txtDownLabel.Location = New System.Drawing.Point(86, 13)
        Me.txtDownLabel.MaxLength = 0
        Me.txtDownLabel.Name = "txtDownLabel"
        Me.txtDownLabel.Size = New System.Drawing.Size(83, 20)
        Me.txtDownLabel.TabIndex = 25
        '
        'cmbDownSlope
        '
        Me.cmbDownSlope.Location = New System.Drawing.Point(86, 33)
        Me.cmbDownSlope.Name = "cmbDownSlope"
        Me.cmbDownSlope.Size = New System.Drawing.Size(83, 21)
        Me.cmbDownSlope.TabIndex = 31
        '
        'cmbDownBiasDir
        '
        Me.cmbDownBiasDir.Location = New System.Drawing.Point(86, 54)
        Me.cmbDownBiasDir.Name = "cmbDownBiasDir"
        Me.cmbDownBiasDir.Size = New System.Drawing.Size(83, 21)
        Me.cmbDownBiasDir.TabIndex = 30
        '
        '_Label2_4
        '
        Me._Label2_4.AutoSize = True
        Me._Label2_4.Location = New System.Drawing.Point(6, 58)
        Me._Label2_4.Name = "_Label2_4"
        Me._Label2_4.Size = New System.Drawing.Size(64, 13)
        Me._Label2_4.TabIndex = 33
        Me._Label2_4.Text = "Bias Polarity"
        '
        '_Label2_5
        '
        Me._Label2_5.AutoSize = True
        Me._Label2_5.Location = New System.Drawing.Point(6, 36)
        Me._Label2_5.Name = "_Label2_5"
        Me._Label2_5.Size = New System.Drawing.Size(70, 13)
        Me._Label2_5.TabIndex = 32
        Me._Label2_5.Text = "Normal Slope"
        '
        '_Label3_1
        '
        Me._Label3_1.AutoSize = True
        Me._Label3_1.Location = New System.Drawing.Point(6, 16)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.Size = New System.Drawing.Size(33, 13)
        Me._Label3_1.TabIndex = 29
        Me._Label3_1.Text = "Label"
        '
        'Frame3
        '
        Me.Frame3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame3.Controls.Add(Me.txtUpLabel)
        Me.Frame3.Controls.Add(Me.cmbUpBiasDir)
        Me.Frame3.Controls.Add(Me.cmbUpSlope)
        Me.Frame3.Controls.Add(Me._Label2_2)
        Me.Frame3.Controls.Add(Me._Label2_3)
        Me.Frame3.Controls.Add(Me._Label3_0)
        Me.Frame3.Location = New System.Drawing.Point(340, 7)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.Size = New System.Drawing.Size(177, 83)
        Me.Frame3.TabIndex = 14
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "UP Slider Type"
        '
        'txtUpLabel
        '
        Me.txtUpLabel.AcceptsReturn = True
        Me.txtUpLabel.Location = New System.Drawing.Point(86, 13)
        Me.txtUpLabel.MaxLength = 0
        Me.txtUpLabel.Name = "txtUpLabel"
        Me.txtUpLabel.Size = New System.Drawing.Size(83, 20)
        Me.txtUpLabel.TabIndex = 16
        '
        'cmbUpBiasDir
        '
        Me.cmbUpBiasDir.Location = New System.Drawing.Point(86, 54)
        Me.cmbUpBiasDir.Name = "cmbUpBiasDir"
        Me.cmbUpBiasDir.Size = New System.Drawing.Size(83, 21)
        Me.cmbUpBiasDir.TabIndex = 22
        '
        'cmbUpSlope
        '
        Me.cmbUpSlope.Location = New System.Drawing.Point(86, 33)
        Me.cmbUpSlope.Name = "cmbUpSlope"
        Me.cmbUpSlope.Size = New System.Drawing.Size(83, 21)
        Me.cmbUpSlope.TabIndex = 21
        '
        '_Label2_2
        '
        Me._Label2_2.AutoSize = True
        Me._Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_2.Location = New System.Drawing.Point(14, 36)
        Me._Label2_2.Name = "_Label2_2"
        Me._Label2_2.Size = New System.Drawing.Size(70, 13)
        Me._Label2_2.TabIndex = 24
        Me._Label2_2.Text = "Normal Slope"
        Me._Label2_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_3
        '
        Me._Label2_3.AutoSize = True
        Me._Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_3.Location = New System.Drawing.Point(14, 58)
        Me._Label2_3.Name = "_Label2_3"
        Me._Label2_3.Size = New System.Drawing.Size(64, 13)
        Me._Label2_3.TabIndex = 23
        Me._Label2_3.Text = "Bias Polarity"
        Me._Label2_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label3_0
        '
        Me._Label3_0.AutoSize = True
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_0.Location = New System.Drawing.Point(14, 16)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.Size = New System.Drawing.Size(33, 13)
        Me._Label3_0.TabIndex = 20
        Me._Label3_0.Text = "Label"
        '
        'txtOperatorDescription
        '
        Me.txtOperatorDescription.AcceptsReturn = True
        Me.txtOperatorDescription.Location = New System.Drawing.Point(160, 13)
        Me.txtOperatorDescription.MaxLength = 0
        Me.txtOperatorDescription.Name = "txtOperatorDescription"
        Me.txtOperatorDescription.Size = New System.Drawing.Size(129, 20)
        Me.txtOperatorDescription.TabIndex = 11
        Me.txtOperatorDescription.Text = "FEMTO SLIDER"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(405, 464)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdSetupOCR
        '
        Me.cmdSetupOCR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSetupOCR.Location = New System.Drawing.Point(129, 467)
        Me.cmdSetupOCR.Name = "cmdSetupOCR"
        Me.cmdSetupOCR.Size = New System.Drawing.Size(120, 28)
        Me.cmdSetupOCR.TabIndex = 9
        Me.cmdSetupOCR.Text = "Setup OCR Spots"
        Me.cmdSetupOCR.UseVisualStyleBackColor = True
        '
        'chkReverseMotion
        '
        Me.chkReverseMotion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReverseMotion.Location = New System.Drawing.Point(12, 119)
        Me.chkReverseMotion.Name = "chkReverseMotion"
        Me.chkReverseMotion.Size = New System.Drawing.Size(127, 19)
        Me.chkReverseMotion.TabIndex = 8
        Me.chkReverseMotion.Text = "Reverse Slider Order"
        Me.chkReverseMotion.UseVisualStyleBackColor = False
        '
        'txtBarHEight
        '
        Me.txtBarHEight.AcceptsReturn = True
        Me.txtBarHEight.Location = New System.Drawing.Point(160, 55)
        Me.txtBarHEight.MaxLength = 0
        Me.txtBarHEight.Name = "txtBarHEight"
        Me.txtBarHEight.Size = New System.Drawing.Size(57, 20)
        Me.txtBarHEight.TabIndex = 7
        Me.txtBarHEight.Text = "txtZeroPointPosition"
        '
        'txtSliderPitch
        '
        Me.txtSliderPitch.AcceptsReturn = True
        Me.txtSliderPitch.Location = New System.Drawing.Point(160, 34)
        Me.txtSliderPitch.MaxLength = 0
        Me.txtSliderPitch.Name = "txtSliderPitch"
        Me.txtSliderPitch.Size = New System.Drawing.Size(57, 20)
        Me.txtSliderPitch.TabIndex = 6
        Me.txtSliderPitch.Text = "Slider Pitch"
        '
        'chkPinReverse
        '
        Me.chkPinReverse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPinReverse.Location = New System.Drawing.Point(12, 99)
        Me.chkPinReverse.Name = "chkPinReverse"
        Me.chkPinReverse.Size = New System.Drawing.Size(142, 17)
        Me.chkPinReverse.TabIndex = 3
        Me.chkPinReverse.Text = "Add Pin Reverse Result"
        Me.chkPinReverse.UseVisualStyleBackColor = False
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCloseForm.Location = New System.Drawing.Point(447, 464)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(67, 37)
        Me.cmdCloseForm.TabIndex = 2
        Me.cmdCloseForm.Text = "Close"
        Me.cmdCloseForm.UseVisualStyleBackColor = True
        '
        'btnConfigBarLength
        '
        Me.btnConfigBarLength.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnConfigBarLength.Location = New System.Drawing.Point(8, 467)
        Me.btnConfigBarLength.Name = "btnConfigBarLength"
        Me.btnConfigBarLength.Size = New System.Drawing.Size(115, 28)
        Me.btnConfigBarLength.TabIndex = 0
        Me.btnConfigBarLength.Text = "Rename Sliders"
        Me.btnConfigBarLength.UseVisualStyleBackColor = True
        '
        'tdbBarLength
        '
        Me.tdbBarLength.AllowUserToAddRows = False
        Me.tdbBarLength.AllowUserToDeleteRows = False
        Me.tdbBarLength.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tdbBarLength.AutoGenerateColumns = False
        Me.tdbBarLength.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BarNameDataGridViewTextBoxColumn, Me.BUTTONENABLEDataGridViewCheckBoxColumn, Me.NSLIDERSDataGridViewTextBoxColumn, Me.UPOFFSETDataGridViewTextBoxColumn, Me.DOWNOFFSETDataGridViewTextBoxColumn, Me.SNVISIBLEDataGridViewTextBoxColumn})
        Me.tdbBarLength.DataSource = Me.BarLenBindingSource
        Me.tdbBarLength.Location = New System.Drawing.Point(8, 344)
        Me.tdbBarLength.Name = "tdbBarLength"
        Me.tdbBarLength.RowHeadersWidth = 25
        Me.tdbBarLength.Size = New System.Drawing.Size(506, 117)
        Me.tdbBarLength.TabIndex = 1
        '
        'BarNameDataGridViewTextBoxColumn
        '
        Me.BarNameDataGridViewTextBoxColumn.DataPropertyName = "BarName"
        Me.BarNameDataGridViewTextBoxColumn.HeaderText = "ID"
        Me.BarNameDataGridViewTextBoxColumn.Name = "BarNameDataGridViewTextBoxColumn"
        '
        'BUTTONENABLEDataGridViewCheckBoxColumn
        '
        Me.BUTTONENABLEDataGridViewCheckBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.BUTTONENABLEDataGridViewCheckBoxColumn.DataPropertyName = "BUTTONENABLE"
        Me.BUTTONENABLEDataGridViewCheckBoxColumn.HeaderText = "Enable"
        Me.BUTTONENABLEDataGridViewCheckBoxColumn.Name = "BUTTONENABLEDataGridViewCheckBoxColumn"
        Me.BUTTONENABLEDataGridViewCheckBoxColumn.Width = 46
        '
        'NSLIDERSDataGridViewTextBoxColumn
        '
        Me.NSLIDERSDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.NSLIDERSDataGridViewTextBoxColumn.DataPropertyName = "NSLIDERS"
        Me.NSLIDERSDataGridViewTextBoxColumn.HeaderText = "Heads"
        Me.NSLIDERSDataGridViewTextBoxColumn.Name = "NSLIDERSDataGridViewTextBoxColumn"
        Me.NSLIDERSDataGridViewTextBoxColumn.Width = 63
        '
        'UPOFFSETDataGridViewTextBoxColumn
        '
        Me.UPOFFSETDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.UPOFFSETDataGridViewTextBoxColumn.DataPropertyName = "UPOFFSET"
        Me.UPOFFSETDataGridViewTextBoxColumn.HeaderText = "UP Offset (um)"
        Me.UPOFFSETDataGridViewTextBoxColumn.Name = "UPOFFSETDataGridViewTextBoxColumn"
        Me.UPOFFSETDataGridViewTextBoxColumn.Width = 101
        '
        'DOWNOFFSETDataGridViewTextBoxColumn
        '
        Me.DOWNOFFSETDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DOWNOFFSETDataGridViewTextBoxColumn.DataPropertyName = "DOWNOFFSET"
        Me.DOWNOFFSETDataGridViewTextBoxColumn.HeaderText = "DN Offset (um)"
        Me.DOWNOFFSETDataGridViewTextBoxColumn.Name = "DOWNOFFSETDataGridViewTextBoxColumn"
        Me.DOWNOFFSETDataGridViewTextBoxColumn.Width = 102
        '
        'SNVISIBLEDataGridViewTextBoxColumn
        '
        Me.SNVISIBLEDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.SNVISIBLEDataGridViewTextBoxColumn.DataPropertyName = "SNVISIBLE"
        Me.SNVISIBLEDataGridViewTextBoxColumn.HeaderText = "SNs"
        Me.SNVISIBLEDataGridViewTextBoxColumn.Name = "SNVISIBLEDataGridViewTextBoxColumn"
        Me.SNVISIBLEDataGridViewTextBoxColumn.Width = 52
        '
        'BarLenBindingSource
        '
        Me.BarLenBindingSource.DataSource = GetType(clsBar.BarLen)
        '
        'cmbPinReverse
        '
        Me.cmbPinReverse.Location = New System.Drawing.Point(160, 97)
        Me.cmbPinReverse.Name = "cmbPinReverse"
        Me.cmbPinReverse.Size = New System.Drawing.Size(57, 21)
        Me.cmbPinReverse.TabIndex = 13
        '
        'imgModel
        '
        Me.imgModel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgModel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgModel.Location = New System.Drawing.Point(6, 42)
        Me.imgModel.Name = "imgModel"
        Me.imgModel.Size = New System.Drawing.Size(289, 108)
        Me.imgModel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgModel.TabIndex = 41
        Me.imgModel.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 13)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Edge Ref Offset (advanced)"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.Location = New System.Drawing.Point(50, 16)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.Size = New System.Drawing.Size(104, 13)
        Me._Label1_1.TabIndex = 12
        Me._Label1_1.Text = "Operator Description"
        '
        '_Label2_1
        '
        Me._Label2_1.AutoSize = True
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_1.Location = New System.Drawing.Point(97, 57)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.Size = New System.Drawing.Size(57, 13)
        Me._Label2_1.TabIndex = 5
        Me._Label2_1.Text = "Bar Height"
        Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_0
        '
        Me._Label2_0.AutoSize = True
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_0.Location = New System.Drawing.Point(94, 36)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.Size = New System.Drawing.Size(60, 13)
        Me._Label2_0.TabIndex = 4
        Me._Label2_0.Text = "Slider Pitch"
        Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.objucOPAHeads)
        Me.GroupBox1.Controls.Add(Me.cmdOpenModelFile)
        Me.GroupBox1.Controls.Add(Me.scrlModel)
        Me.GroupBox1.Controls.Add(Me.txtPadModel)
        Me.GroupBox1.Controls.Add(Me.imgModel)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 182)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(508, 157)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "OPA"
        '
        'objucOPAHeads
        '
        Me.objucOPAHeads.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.objucOPAHeads.Location = New System.Drawing.Point(321, 15)
        Me.objucOPAHeads.Name = "objucOPAHeads"
        Me.objucOPAHeads.Size = New System.Drawing.Size(180, 135)
        Me.objucOPAHeads.TabIndex = 42
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtOperatorDescription)
        Me.GroupBox2.Controls.Add(Me._Label2_0)
        Me.GroupBox2.Controls.Add(Me._Label2_1)
        Me.GroupBox2.Controls.Add(Me._Label1_1)
        Me.GroupBox2.Controls.Add(Me.txtEROffset)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbPinReverse)
        Me.GroupBox2.Controls.Add(Me.chkPinReverse)
        Me.GroupBox2.Controls.Add(Me.txtSliderPitch)
        Me.GroupBox2.Controls.Add(Me.txtBarHEight)
        Me.GroupBox2.Controls.Add(Me.chkReverseMotion)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(325, 169)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "General"
        '
        'frmBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 502)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdAlignmentMenu)
        Me.Controls.Add(Me.PBarSave)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdSetupOCR)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.btnConfigBarLength)
        Me.Controls.Add(Me.tdbBarLength)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(165, 107)
        Me.Name = "frmBar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Bar Setup"
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        CType(Me.tdbBarLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarLenBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgModel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BUTTONENABLEDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NSLIDERSDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UPOFFSETDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DOWNOFFSETDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SNVISIBLEDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BarLenBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents scrlModel As System.Windows.Forms.VScrollBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents _Label2_4 As System.Windows.Forms.Label
    Private WithEvents _Label3_1 As System.Windows.Forms.Label
    Private WithEvents Frame3 As System.Windows.Forms.GroupBox
    Private WithEvents txtPadModel As System.Windows.Forms.TextBox
    Friend WithEvents objucOPAHeads As ucOPAHeads
#End Region
End Class
