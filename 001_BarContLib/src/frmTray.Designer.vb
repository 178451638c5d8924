<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTray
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
	Public WithEvents chkRearrange As System.Windows.Forms.CheckBox
	Public WithEvents cmbTrayType As System.Windows.Forms.ComboBox
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents txtOperatorDescription As System.Windows.Forms.TextBox
	Public WithEvents chkLogDisabledBars As System.Windows.Forms.CheckBox
	Public WithEvents tdbBars As System.Windows.Forms.DataGridView
	Public WithEvents grdSortCriteria As System.Windows.Forms.DataGridView
	Public WithEvents cmbDefProxy As System.Windows.Forms.ComboBox
	Public WithEvents txtYBarUnloadOffset As System.Windows.Forms.TextBox
	Public WithEvents txtNTrays As System.Windows.Forms.TextBox
	Public WithEvents cmbTrayConfig As System.Windows.Forms.ComboBox
	Public WithEvents txtBarSlotWidth As System.Windows.Forms.TextBox
	Public WithEvents txtTrayPitch As System.Windows.Forms.TextBox
	Public WithEvents txtBarPerTray As System.Windows.Forms.TextBox
	Public WithEvents txtPalletOffset As System.Windows.Forms.TextBox
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents lblCaution As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _lblPalletHeight_1 As System.Windows.Forms.Label
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	Public WithEvents lblBarLength As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents lblBarsPerTray As System.Windows.Forms.Label
	Public WithEvents lblTrayPitch As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTray))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAlignmentMenu = New System.Windows.Forms.Button
        Me.cmdPalletHeight = New System.Windows.Forms.Button
        Me.txtNTrays = New System.Windows.Forms.TextBox
        Me.lblCaution = New System.Windows.Forms.Label
        Me.chkRearrange = New System.Windows.Forms.CheckBox
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmbTrayType = New System.Windows.Forms.ComboBox
        Me.PBarSave = New System.Windows.Forms.ProgressBar
        Me.txtOperatorDescription = New System.Windows.Forms.TextBox
        Me.chkLogDisabledBars = New System.Windows.Forms.CheckBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCheckDomains = New System.Windows.Forms.Button
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me._cmdFillInput_1 = New System.Windows.Forms.Button
        Me._cmdFillInput_0 = New System.Windows.Forms.Button
        Me.tdbBars = New System.Windows.Forms.DataGridView
        Me.colBarNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEnable = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colTray1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grdSortCriteria = New System.Windows.Forms.DataGridView
        Me.colPurpose = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.QuantDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ReTestDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.SortCritBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmbDefProxy = New System.Windows.Forms.ComboBox
        Me.txtYBarUnloadOffset = New System.Windows.Forms.TextBox
        Me.cmbTrayConfig = New System.Windows.Forms.ComboBox
        Me.txtBarSlotWidth = New System.Windows.Forms.TextBox
        Me.txtTrayPitch = New System.Windows.Forms.TextBox
        Me.txtBarPerTray = New System.Windows.Forms.TextBox
        Me.txtPalletOffset = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._lblPalletHeight_1 = New System.Windows.Forms.Label
        Me._Label2_1 = New System.Windows.Forms.Label
        Me.lblBarLength = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me.lblBarsPerTray = New System.Windows.Forms.Label
        Me.lblTrayPitch = New System.Windows.Forms.Label
        CType(Me.tdbBars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSortCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SortCritBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAlignmentMenu
        '
        Me.cmdAlignmentMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAlignmentMenu.Image = CType(resources.GetObject("cmdAlignmentMenu.Image"), System.Drawing.Image)
        Me.cmdAlignmentMenu.Location = New System.Drawing.Point(444, 396)
        Me.cmdAlignmentMenu.Name = "cmdAlignmentMenu"
        Me.cmdAlignmentMenu.Size = New System.Drawing.Size(37, 37)
        Me.cmdAlignmentMenu.TabIndex = 35
        Me.cmdAlignmentMenu.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAlignmentMenu, "Barcont Alignment Menu")
        Me.cmdAlignmentMenu.UseVisualStyleBackColor = True
        '
        'cmdPalletHeight
        '
        Me.cmdPalletHeight.Location = New System.Drawing.Point(13, 109)
        Me.cmdPalletHeight.Name = "cmdPalletHeight"
        Me.cmdPalletHeight.Size = New System.Drawing.Size(107, 19)
        Me.cmdPalletHeight.TabIndex = 18
        Me.cmdPalletHeight.Text = "Pallet Height Offset"
        Me.ToolTip1.SetToolTip(Me.cmdPalletHeight, "How much to move from Tray Bottom Location to the Bar before Air On")
        Me.cmdPalletHeight.UseVisualStyleBackColor = True
        '
        'txtNTrays
        '
        Me.txtNTrays.AcceptsReturn = True
        Me.txtNTrays.Location = New System.Drawing.Point(224, 172)
        Me.txtNTrays.MaxLength = 0
        Me.txtNTrays.Name = "txtNTrays"
        Me.txtNTrays.Size = New System.Drawing.Size(57, 20)
        Me.txtNTrays.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtNTrays, "Number of Trays on the Bar Tester")
        '
        'lblCaution
        '
        Me.lblCaution.BackColor = System.Drawing.SystemColors.Info
        Me.lblCaution.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCaution.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblCaution.Location = New System.Drawing.Point(148, 135)
        Me.lblCaution.Name = "lblCaution"
        Me.lblCaution.Size = New System.Drawing.Size(24, 17)
        Me.lblCaution.TabIndex = 32
        Me.lblCaution.Text = "!"
        Me.lblCaution.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblCaution, "Existing Bar Holder is incapable to safely load and unload bars with this pitch. " & _
                "Sequential Access Mode is recommended.")
        '
        'chkRearrange
        '
        Me.chkRearrange.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRearrange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRearrange.Location = New System.Drawing.Point(14, 155)
        Me.chkRearrange.Name = "chkRearrange"
        Me.chkRearrange.Size = New System.Drawing.Size(267, 17)
        Me.chkRearrange.TabIndex = 31
        Me.chkRearrange.Text = "Rearrange Bars for Sorting"
        Me.chkRearrange.UseVisualStyleBackColor = False
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(148, 29)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(24, 21)
        Me.cmdRemove.TabIndex = 27
        Me.cmdRemove.Text = "-"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(124, 29)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(24, 21)
        Me.cmdAdd.TabIndex = 28
        Me.cmdAdd.Text = "+"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmbTrayType
        '
        Me.cmbTrayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrayType.Location = New System.Drawing.Point(176, 29)
        Me.cmbTrayType.Name = "cmbTrayType"
        Me.cmbTrayType.Size = New System.Drawing.Size(105, 21)
        Me.cmbTrayType.TabIndex = 24
        '
        'PBarSave
        '
        Me.PBarSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBarSave.Location = New System.Drawing.Point(490, 371)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(123, 19)
        Me.PBarSave.TabIndex = 23
        Me.PBarSave.Visible = False
        '
        'txtOperatorDescription
        '
        Me.txtOperatorDescription.AcceptsReturn = True
        Me.txtOperatorDescription.Location = New System.Drawing.Point(123, 6)
        Me.txtOperatorDescription.MaxLength = 0
        Me.txtOperatorDescription.Name = "txtOperatorDescription"
        Me.txtOperatorDescription.Size = New System.Drawing.Size(158, 20)
        Me.txtOperatorDescription.TabIndex = 21
        Me.txtOperatorDescription.Text = "FEMTO TRAY"
        '
        'chkLogDisabledBars
        '
        Me.chkLogDisabledBars.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLogDisabledBars.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLogDisabledBars.Location = New System.Drawing.Point(16, 212)
        Me.chkLogDisabledBars.Name = "chkLogDisabledBars"
        Me.chkLogDisabledBars.Size = New System.Drawing.Size(265, 17)
        Me.chkLogDisabledBars.TabIndex = 20
        Me.chkLogDisabledBars.Text = "Log Blank Lines For Disabled Bars"
        Me.chkLogDisabledBars.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(488, 396)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 19
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCheckDomains
        '
        Me.cmdCheckDomains.Location = New System.Drawing.Point(345, 9)
        Me.cmdCheckDomains.Name = "cmdCheckDomains"
        Me.cmdCheckDomains.Size = New System.Drawing.Size(113, 25)
        Me.cmdCheckDomains.TabIndex = 15
        Me.cmdCheckDomains.Text = "Verify Tray List"
        Me.cmdCheckDomains.UseVisualStyleBackColor = True
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCloseForm.Location = New System.Drawing.Point(536, 396)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(77, 37)
        Me.cmdCloseForm.TabIndex = 14
        Me.cmdCloseForm.Text = "Close"
        Me.cmdCloseForm.UseVisualStyleBackColor = True
        '
        '_cmdFillInput_1
        '
        Me._cmdFillInput_1.Image = CType(resources.GetObject("_cmdFillInput_1.Image"), System.Drawing.Image)
        Me._cmdFillInput_1.Location = New System.Drawing.Point(473, 9)
        Me._cmdFillInput_1.Name = "_cmdFillInput_1"
        Me._cmdFillInput_1.Size = New System.Drawing.Size(41, 25)
        Me._cmdFillInput_1.TabIndex = 7
        Me._cmdFillInput_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdFillInput_1.UseVisualStyleBackColor = True
        '
        '_cmdFillInput_0
        '
        Me._cmdFillInput_0.Enabled = False
        Me._cmdFillInput_0.Image = CType(resources.GetObject("_cmdFillInput_0.Image"), System.Drawing.Image)
        Me._cmdFillInput_0.Location = New System.Drawing.Point(289, 9)
        Me._cmdFillInput_0.Name = "_cmdFillInput_0"
        Me._cmdFillInput_0.Size = New System.Drawing.Size(41, 25)
        Me._cmdFillInput_0.TabIndex = 3
        Me._cmdFillInput_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdFillInput_0.UseVisualStyleBackColor = True
        '
        'tdbBars
        '
        Me.tdbBars.AllowUserToAddRows = False
        Me.tdbBars.AllowUserToDeleteRows = False
        Me.tdbBars.AllowUserToResizeRows = False
        Me.tdbBars.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tdbBars.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBarNum, Me.colEnable, Me.colTray1})
        Me.tdbBars.Location = New System.Drawing.Point(287, 40)
        Me.tdbBars.Name = "tdbBars"
        Me.tdbBars.RowHeadersVisible = False
        Me.tdbBars.Size = New System.Drawing.Size(326, 350)
        Me.tdbBars.TabIndex = 4
        '
        'colBarNum
        '
        Me.colBarNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colBarNum.DataPropertyName = "BarLabel"
        Me.colBarNum.HeaderText = "Label"
        Me.colBarNum.Name = "colBarNum"
        Me.colBarNum.Width = 58
        '
        'colEnable
        '
        Me.colEnable.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colEnable.DataPropertyName = "Enable"
        Me.colEnable.HeaderText = "Enable"
        Me.colEnable.Name = "colEnable"
        Me.colEnable.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEnable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colEnable.Width = 65
        '
        'colTray1
        '
        Me.colTray1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTray1.DataPropertyName = "Tray1"
        Me.colTray1.HeaderText = "Tray1"
        Me.colTray1.Name = "colTray1"
        Me.colTray1.Width = 59
        '
        'grdSortCriteria
        '
        Me.grdSortCriteria.AllowUserToResizeRows = False
        Me.grdSortCriteria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdSortCriteria.AutoGenerateColumns = False
        Me.grdSortCriteria.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPurpose, Me.QuantDataGridViewTextBoxColumn, Me.ReTestDataGridViewCheckBoxColumn})
        Me.grdSortCriteria.DataSource = Me.SortCritBindingSource
        Me.grdSortCriteria.Location = New System.Drawing.Point(14, 271)
        Me.grdSortCriteria.Name = "grdSortCriteria"
        Me.grdSortCriteria.RowHeadersWidth = 25
        Me.grdSortCriteria.Size = New System.Drawing.Size(267, 119)
        Me.grdSortCriteria.TabIndex = 26
        '
        'colPurpose
        '
        Me.colPurpose.DataPropertyName = "Purpose"
        Me.colPurpose.DisplayStyleForCurrentCellOnly = True
        Me.colPurpose.HeaderText = "Purpose"
        Me.colPurpose.Name = "colPurpose"
        Me.colPurpose.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colPurpose.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'QuantDataGridViewTextBoxColumn
        '
        Me.QuantDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.QuantDataGridViewTextBoxColumn.DataPropertyName = "Quant"
        Me.QuantDataGridViewTextBoxColumn.HeaderText = "Quant"
        Me.QuantDataGridViewTextBoxColumn.Name = "QuantDataGridViewTextBoxColumn"
        Me.QuantDataGridViewTextBoxColumn.Width = 61
        '
        'ReTestDataGridViewCheckBoxColumn
        '
        Me.ReTestDataGridViewCheckBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ReTestDataGridViewCheckBoxColumn.DataPropertyName = "ReTest"
        Me.ReTestDataGridViewCheckBoxColumn.HeaderText = "ReTest"
        Me.ReTestDataGridViewCheckBoxColumn.Name = "ReTestDataGridViewCheckBoxColumn"
        Me.ReTestDataGridViewCheckBoxColumn.Width = 48
        '
        'SortCritBindingSource
        '
        Me.SortCritBindingSource.DataSource = GetType(BarContLib.clsTray.SortCrit)
        '
        'cmbDefProxy
        '
        Me.cmbDefProxy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefProxy.Location = New System.Drawing.Point(194, 229)
        Me.cmbDefProxy.Name = "cmbDefProxy"
        Me.cmbDefProxy.Size = New System.Drawing.Size(87, 21)
        Me.cmbDefProxy.TabIndex = 34
        '
        'txtYBarUnloadOffset
        '
        Me.txtYBarUnloadOffset.AcceptsReturn = True
        Me.txtYBarUnloadOffset.CausesValidation = False
        Me.txtYBarUnloadOffset.Location = New System.Drawing.Point(224, 93)
        Me.txtYBarUnloadOffset.MaxLength = 0
        Me.txtYBarUnloadOffset.Name = "txtYBarUnloadOffset"
        Me.txtYBarUnloadOffset.Size = New System.Drawing.Size(57, 20)
        Me.txtYBarUnloadOffset.TabIndex = 17
        '
        'cmbTrayConfig
        '
        Me.cmbTrayConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrayConfig.Location = New System.Drawing.Point(176, 133)
        Me.cmbTrayConfig.Name = "cmbTrayConfig"
        Me.cmbTrayConfig.Size = New System.Drawing.Size(105, 21)
        Me.cmbTrayConfig.TabIndex = 11
        '
        'txtBarSlotWidth
        '
        Me.txtBarSlotWidth.AcceptsReturn = True
        Me.txtBarSlotWidth.Location = New System.Drawing.Point(224, 73)
        Me.txtBarSlotWidth.MaxLength = 0
        Me.txtBarSlotWidth.Name = "txtBarSlotWidth"
        Me.txtBarSlotWidth.Size = New System.Drawing.Size(57, 20)
        Me.txtBarSlotWidth.TabIndex = 8
        '
        'txtTrayPitch
        '
        Me.txtTrayPitch.AcceptsReturn = True
        Me.txtTrayPitch.Location = New System.Drawing.Point(224, 53)
        Me.txtTrayPitch.MaxLength = 0
        Me.txtTrayPitch.Name = "txtTrayPitch"
        Me.txtTrayPitch.Size = New System.Drawing.Size(57, 20)
        Me.txtTrayPitch.TabIndex = 0
        '
        'txtBarPerTray
        '
        Me.txtBarPerTray.AcceptsReturn = True
        Me.txtBarPerTray.Location = New System.Drawing.Point(224, 192)
        Me.txtBarPerTray.MaxLength = 0
        Me.txtBarPerTray.Name = "txtBarPerTray"
        Me.txtBarPerTray.Size = New System.Drawing.Size(57, 20)
        Me.txtBarPerTray.TabIndex = 2
        '
        'txtPalletOffset
        '
        Me.txtPalletOffset.AcceptsReturn = True
        Me.txtPalletOffset.Location = New System.Drawing.Point(224, 113)
        Me.txtPalletOffset.MaxLength = 0
        Me.txtPalletOffset.Name = "txtPalletOffset"
        Me.txtPalletOffset.Size = New System.Drawing.Size(57, 20)
        Me.txtPalletOffset.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(13, 228)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(94, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Default Proxy Tray"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(13, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Tray Type"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Location = New System.Drawing.Point(13, 8)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.Size = New System.Drawing.Size(104, 13)
        Me._Label1_1.TabIndex = 22
        Me._Label1_1.Text = "Operator Description"
        '
        '_lblPalletHeight_1
        '
        Me._lblPalletHeight_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPalletHeight_1.Location = New System.Drawing.Point(13, 92)
        Me._lblPalletHeight_1.Name = "_lblPalletHeight_1"
        Me._lblPalletHeight_1.Size = New System.Drawing.Size(101, 17)
        Me._lblPalletHeight_1.TabIndex = 16
        Me._lblPalletHeight_1.Text = "Y Bar Unload Offset"
        '
        '_Label2_1
        '
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_1.Location = New System.Drawing.Point(13, 175)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.Size = New System.Drawing.Size(137, 17)
        Me._Label2_1.TabIndex = 13
        Me._Label2_1.Text = "Number of Trays"
        '
        'lblBarLength
        '
        Me.lblBarLength.AutoSize = True
        Me.lblBarLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBarLength.Location = New System.Drawing.Point(13, 134)
        Me.lblBarLength.Name = "lblBarLength"
        Me.lblBarLength.Size = New System.Drawing.Size(93, 13)
        Me.lblBarLength.TabIndex = 10
        Me.lblBarLength.Text = "Tray Access Type"
        '
        '_Label1_2
        '
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_2.Location = New System.Drawing.Point(13, 72)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.Size = New System.Drawing.Size(121, 17)
        Me._Label1_2.TabIndex = 9
        Me._Label1_2.Text = "Bar Slot Width (um)"
        '
        'lblBarsPerTray
        '
        Me.lblBarsPerTray.AutoSize = True
        Me.lblBarsPerTray.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBarsPerTray.Location = New System.Drawing.Point(13, 195)
        Me.lblBarsPerTray.Name = "lblBarsPerTray"
        Me.lblBarsPerTray.Size = New System.Drawing.Size(71, 13)
        Me.lblBarsPerTray.TabIndex = 6
        Me.lblBarsPerTray.Text = "Bars Per Tray"
        Me.lblBarsPerTray.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTrayPitch
        '
        Me.lblTrayPitch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrayPitch.Location = New System.Drawing.Point(13, 52)
        Me.lblTrayPitch.Name = "lblTrayPitch"
        Me.lblTrayPitch.Size = New System.Drawing.Size(81, 17)
        Me.lblTrayPitch.TabIndex = 5
        Me.lblTrayPitch.Text = "Bar Pitch (um)"
        '
        'frmTray
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 436)
        Me.Controls.Add(Me.cmdAlignmentMenu)
        Me.Controls.Add(Me.chkRearrange)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmbTrayType)
        Me.Controls.Add(Me.PBarSave)
        Me.Controls.Add(Me.txtOperatorDescription)
        Me.Controls.Add(Me.chkLogDisabledBars)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPalletHeight)
        Me.Controls.Add(Me.cmdCheckDomains)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me._cmdFillInput_1)
        Me.Controls.Add(Me._cmdFillInput_0)
        Me.Controls.Add(Me.tdbBars)
        Me.Controls.Add(Me.grdSortCriteria)
        Me.Controls.Add(Me.cmbDefProxy)
        Me.Controls.Add(Me.txtYBarUnloadOffset)
        Me.Controls.Add(Me.txtNTrays)
        Me.Controls.Add(Me.cmbTrayConfig)
        Me.Controls.Add(Me.txtBarSlotWidth)
        Me.Controls.Add(Me.txtTrayPitch)
        Me.Controls.Add(Me.txtBarPerTray)
        Me.Controls.Add(Me.txtPalletOffset)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblCaution)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me._lblPalletHeight_1)
        Me.Controls.Add(Me._Label2_1)
        Me.Controls.Add(Me.lblBarLength)
        Me.Controls.Add(Me._Label1_2)
        Me.Controls.Add(Me.lblBarsPerTray)
        Me.Controls.Add(Me.lblTrayPitch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(114, 171)
        Me.Name = "frmTray"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tray Setup"
        CType(Me.tdbBars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSortCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SortCritBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdAlignmentMenu As System.Windows.Forms.Button
    Private WithEvents cmdRemove As System.Windows.Forms.Button
    Private WithEvents cmdAdd As System.Windows.Forms.Button
    Private WithEvents cmdSave As System.Windows.Forms.Button
    Private WithEvents cmdPalletHeight As System.Windows.Forms.Button
    Private WithEvents cmdCheckDomains As System.Windows.Forms.Button
    Private WithEvents cmdCloseForm As System.Windows.Forms.Button
    Private WithEvents _cmdFillInput_1 As System.Windows.Forms.Button
    Private WithEvents _cmdFillInput_0 As System.Windows.Forms.Button
    Friend WithEvents SortCritBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents colPurpose As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents QuantDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReTestDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colBarNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEnable As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colTray1 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
