<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSNSetup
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
	Public WithEvents cmbScreenShots As System.Windows.Forms.ComboBox
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtAcceptScore As System.Windows.Forms.TextBox
	Public WithEvents txtOCRFont As System.Windows.Forms.TextBox
	Public WithEvents cmdOpenOCRFont As System.Windows.Forms.Button
	Public WithEvents txtSN As System.Windows.Forms.TextBox
	Public WithEvents cmdTestSN As System.Windows.Forms.Button
	Public WithEvents txtSNTest As System.Windows.Forms.TextBox
	Public WithEvents txtTestCorSlider As System.Windows.Forms.TextBox
	Public WithEvents cmdAllowAll As System.Windows.Forms.Button
	Public WithEvents txtSNValidateProg As System.Windows.Forms.TextBox
	Public WithEvents tdbgAllowedChars As System.Windows.Forms.DataGridView
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSNSetup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSNValidateProg = New System.Windows.Forms.TextBox
        Me.cmbScreenShots = New System.Windows.Forms.ComboBox
        Me.PBarSave = New System.Windows.Forms.ProgressBar
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtAcceptScore = New System.Windows.Forms.TextBox
        Me.txtOCRFont = New System.Windows.Forms.TextBox
        Me.cmdOpenOCRFont = New System.Windows.Forms.Button
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.frmConstr = New System.Windows.Forms.GroupBox
        Me.cmdTestSN = New System.Windows.Forms.Button
        Me.txtSNTest = New System.Windows.Forms.TextBox
        Me.txtTestCorSlider = New System.Windows.Forms.TextBox
        Me.cmdAllowAll = New System.Windows.Forms.Button
        Me.tdbgAllowedChars = New System.Windows.Forms.DataGridView
        Me.PositionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CharRowDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EnableIncDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.GradeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SNMatrixEBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.frmImgProcessing = New System.Windows.Forms.GroupBox
        Me.chkReadOnce = New System.Windows.Forms.CheckBox
        Me.cmdSnSRCHRGN = New System.Windows.Forms.Button
        Me.chkHMirror = New System.Windows.Forms.CheckBox
        Me.chkVMirror = New System.Windows.Forms.CheckBox
        Me.txtTotalCharacters = New System.Windows.Forms.TextBox
        Me.grdMultipleRows = New System.Windows.Forms.DataGridView
        Me.NumCharsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.X1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Y1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XSIZEDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YSIZEDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SNRegionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdReadOCR = New System.Windows.Forms.Button
        Me.cmdMoveToSN = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblOCRScore = New System.Windows.Forms.Label
        Me.chkKeepLEDIntensity = New System.Windows.Forms.CheckBox
        Me.frmConstr.SuspendLayout()
        CType(Me.tdbgAllowedChars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SNMatrixEBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmImgProcessing.SuspendLayout()
        CType(Me.grdMultipleRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SNRegionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSNValidateProg
        '
        Me.txtSNValidateProg.AcceptsReturn = True
        Me.txtSNValidateProg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSNValidateProg.Location = New System.Drawing.Point(122, 234)
        Me.txtSNValidateProg.MaxLength = 0
        Me.txtSNValidateProg.Name = "txtSNValidateProg"
        Me.txtSNValidateProg.Size = New System.Drawing.Size(321, 20)
        Me.txtSNValidateProg.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtSNValidateProg, "Must inherit BarSN.clsSNValidatorInterf")
        '
        'cmbScreenShots
        '
        Me.cmbScreenShots.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbScreenShots.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScreenShots.Items.AddRange(New Object() {"Ask Operator", "Take ScreenShots", "Ask and Take Screenshots"})
        Me.cmbScreenShots.Location = New System.Drawing.Point(108, 473)
        Me.cmbScreenShots.Name = "cmbScreenShots"
        Me.cmbScreenShots.Size = New System.Drawing.Size(215, 21)
        Me.cmbScreenShots.TabIndex = 32
        '
        'PBarSave
        '
        Me.PBarSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBarSave.Location = New System.Drawing.Point(389, 481)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(139, 25)
        Me.PBarSave.TabIndex = 29
        Me.PBarSave.Visible = False
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCloseForm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCloseForm.Location = New System.Drawing.Point(433, 511)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(93, 37)
        Me.cmdCloseForm.TabIndex = 19
        Me.cmdCloseForm.Text = "Close"
        Me.cmdCloseForm.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(389, 511)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtAcceptScore
        '
        Me.txtAcceptScore.AcceptsReturn = True
        Me.txtAcceptScore.Location = New System.Drawing.Point(116, 28)
        Me.txtAcceptScore.MaxLength = 0
        Me.txtAcceptScore.Name = "txtAcceptScore"
        Me.txtAcceptScore.Size = New System.Drawing.Size(61, 20)
        Me.txtAcceptScore.TabIndex = 18
        Me.txtAcceptScore.Text = "Text1"
        '
        'txtOCRFont
        '
        Me.txtOCRFont.AcceptsReturn = True
        Me.txtOCRFont.Location = New System.Drawing.Point(116, 4)
        Me.txtOCRFont.MaxLength = 0
        Me.txtOCRFont.Name = "txtOCRFont"
        Me.txtOCRFont.Size = New System.Drawing.Size(285, 20)
        Me.txtOCRFont.TabIndex = 17
        Me.txtOCRFont.Text = "Text1"
        Me.txtOCRFont.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdOpenOCRFont
        '
        Me.cmdOpenOCRFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpenOCRFont.Location = New System.Drawing.Point(2, 4)
        Me.cmdOpenOCRFont.Name = "cmdOpenOCRFont"
        Me.cmdOpenOCRFont.Size = New System.Drawing.Size(109, 19)
        Me.cmdOpenOCRFont.TabIndex = 16
        Me.cmdOpenOCRFont.Text = "Open OCR Font"
        Me.cmdOpenOCRFont.UseVisualStyleBackColor = True
        '
        'txtSN
        '
        Me.txtSN.AcceptsReturn = True
        Me.txtSN.Location = New System.Drawing.Point(416, 58)
        Me.txtSN.MaxLength = 0
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(109, 20)
        Me.txtSN.TabIndex = 14
        Me.txtSN.Text = "SN#"
        '
        'frmConstr
        '
        Me.frmConstr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frmConstr.Controls.Add(Me.cmdTestSN)
        Me.frmConstr.Controls.Add(Me.txtSNTest)
        Me.frmConstr.Controls.Add(Me.txtTestCorSlider)
        Me.frmConstr.Controls.Add(Me.cmdAllowAll)
        Me.frmConstr.Controls.Add(Me.txtSNValidateProg)
        Me.frmConstr.Controls.Add(Me.tdbgAllowedChars)
        Me.frmConstr.Controls.Add(Me.Label6)
        Me.frmConstr.Controls.Add(Me.Label11)
        Me.frmConstr.Controls.Add(Me.Label3)
        Me.frmConstr.Controls.Add(Me.Label2)
        Me.frmConstr.Controls.Add(Me.Label4)
        Me.frmConstr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmConstr.Location = New System.Drawing.Point(4, 210)
        Me.frmConstr.Name = "frmConstr"
        Me.frmConstr.Padding = New System.Windows.Forms.Padding(0)
        Me.frmConstr.Size = New System.Drawing.Size(524, 260)
        Me.frmConstr.TabIndex = 7
        Me.frmConstr.TabStop = False
        Me.frmConstr.Text = "Constraints && Serial Number Calculation"
        '
        'cmdTestSN
        '
        Me.cmdTestSN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTestSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestSN.Location = New System.Drawing.Point(10, 208)
        Me.cmdTestSN.Name = "cmdTestSN"
        Me.cmdTestSN.Size = New System.Drawing.Size(109, 23)
        Me.cmdTestSN.TabIndex = 25
        Me.cmdTestSN.Text = "Test"
        Me.cmdTestSN.UseVisualStyleBackColor = True
        '
        'txtSNTest
        '
        Me.txtSNTest.AcceptsReturn = True
        Me.txtSNTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSNTest.Location = New System.Drawing.Point(162, 210)
        Me.txtSNTest.MaxLength = 0
        Me.txtSNTest.Name = "txtSNTest"
        Me.txtSNTest.Size = New System.Drawing.Size(89, 20)
        Me.txtSNTest.TabIndex = 24
        Me.txtSNTest.Text = "Text1"
        '
        'txtTestCorSlider
        '
        Me.txtTestCorSlider.AcceptsReturn = True
        Me.txtTestCorSlider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTestCorSlider.Location = New System.Drawing.Point(124, 210)
        Me.txtTestCorSlider.MaxLength = 0
        Me.txtTestCorSlider.Name = "txtTestCorSlider"
        Me.txtTestCorSlider.Size = New System.Drawing.Size(35, 20)
        Me.txtTestCorSlider.TabIndex = 23
        Me.txtTestCorSlider.Text = "1"
        '
        'cmdAllowAll
        '
        Me.cmdAllowAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAllowAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAllowAll.Location = New System.Drawing.Point(461, 42)
        Me.cmdAllowAll.Name = "cmdAllowAll"
        Me.cmdAllowAll.Size = New System.Drawing.Size(57, 53)
        Me.cmdAllowAll.TabIndex = 9
        Me.cmdAllowAll.Text = "Allow All"
        Me.cmdAllowAll.UseVisualStyleBackColor = True
        '
        'tdbgAllowedChars
        '
        Me.tdbgAllowedChars.AllowUserToAddRows = False
        Me.tdbgAllowedChars.AllowUserToDeleteRows = False
        Me.tdbgAllowedChars.AllowUserToResizeRows = False
        Me.tdbgAllowedChars.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tdbgAllowedChars.AutoGenerateColumns = False
        Me.tdbgAllowedChars.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PositionDataGridViewTextBoxColumn, Me.CharRowDataGridViewTextBoxColumn, Me.EnableIncDataGridViewCheckBoxColumn, Me.GradeDataGridViewTextBoxColumn})
        Me.tdbgAllowedChars.DataSource = Me.SNMatrixEBindingSource
        Me.tdbgAllowedChars.Location = New System.Drawing.Point(8, 14)
        Me.tdbgAllowedChars.Name = "tdbgAllowedChars"
        Me.tdbgAllowedChars.RowHeadersWidth = 25
        Me.tdbgAllowedChars.Size = New System.Drawing.Size(446, 174)
        Me.tdbgAllowedChars.TabIndex = 10
        '
        'PositionDataGridViewTextBoxColumn
        '
        Me.PositionDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.PositionDataGridViewTextBoxColumn.DataPropertyName = "position"
        Me.PositionDataGridViewTextBoxColumn.HeaderText = "Pos"
        Me.PositionDataGridViewTextBoxColumn.Name = "PositionDataGridViewTextBoxColumn"
        Me.PositionDataGridViewTextBoxColumn.Width = 50
        '
        'CharRowDataGridViewTextBoxColumn
        '
        Me.CharRowDataGridViewTextBoxColumn.DataPropertyName = "CharRow"
        Me.CharRowDataGridViewTextBoxColumn.HeaderText = "Chars in Asc Order"
        Me.CharRowDataGridViewTextBoxColumn.Name = "CharRowDataGridViewTextBoxColumn"
        Me.CharRowDataGridViewTextBoxColumn.Width = 250
        '
        'EnableIncDataGridViewCheckBoxColumn
        '
        Me.EnableIncDataGridViewCheckBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.EnableIncDataGridViewCheckBoxColumn.DataPropertyName = "EnableInc"
        Me.EnableIncDataGridViewCheckBoxColumn.HeaderText = "Inc"
        Me.EnableIncDataGridViewCheckBoxColumn.Name = "EnableIncDataGridViewCheckBoxColumn"
        Me.EnableIncDataGridViewCheckBoxColumn.Width = 28
        '
        'GradeDataGridViewTextBoxColumn
        '
        Me.GradeDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.GradeDataGridViewTextBoxColumn.DataPropertyName = "Grade"
        Me.GradeDataGridViewTextBoxColumn.HeaderText = "Grade"
        Me.GradeDataGridViewTextBoxColumn.Name = "GradeDataGridViewTextBoxColumn"
        Me.GradeDataGridViewTextBoxColumn.Width = 61
        '
        'SNMatrixEBindingSource
        '
        Me.SNMatrixEBindingSource.DataSource = GetType(clsBar.SNMatrixE)
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(126, 194)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Slider"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(164, 194)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Serial Number"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(457, 171)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "MSB"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(459, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 23)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "LSB"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(12, 236)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "SN Validation Program"
        '
        'frmImgProcessing
        '
        Me.frmImgProcessing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frmImgProcessing.Controls.Add(Me.chkReadOnce)
        Me.frmImgProcessing.Controls.Add(Me.cmdSnSRCHRGN)
        Me.frmImgProcessing.Controls.Add(Me.chkHMirror)
        Me.frmImgProcessing.Controls.Add(Me.chkVMirror)
        Me.frmImgProcessing.Controls.Add(Me.txtTotalCharacters)
        Me.frmImgProcessing.Controls.Add(Me.grdMultipleRows)
        Me.frmImgProcessing.Controls.Add(Me.Label1)
        Me.frmImgProcessing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmImgProcessing.Location = New System.Drawing.Point(4, 80)
        Me.frmImgProcessing.Name = "frmImgProcessing"
        Me.frmImgProcessing.Padding = New System.Windows.Forms.Padding(0)
        Me.frmImgProcessing.Size = New System.Drawing.Size(524, 129)
        Me.frmImgProcessing.TabIndex = 0
        Me.frmImgProcessing.TabStop = False
        Me.frmImgProcessing.Text = "Image Processing"
        '
        'chkReadOnce
        '
        Me.chkReadOnce.AutoSize = True
        Me.chkReadOnce.Location = New System.Drawing.Point(4, 106)
        Me.chkReadOnce.Name = "chkReadOnce"
        Me.chkReadOnce.Size = New System.Drawing.Size(132, 17)
        Me.chkReadOnce.TabIndex = 30
        Me.chkReadOnce.Text = "Read Once (2+ Rows)"
        Me.chkReadOnce.UseVisualStyleBackColor = False
        '
        'cmdSnSRCHRGN
        '
        Me.cmdSnSRCHRGN.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdSnSRCHRGN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSnSRCHRGN.Location = New System.Drawing.Point(457, 38)
        Me.cmdSnSRCHRGN.Name = "cmdSnSRCHRGN"
        Me.cmdSnSRCHRGN.Size = New System.Drawing.Size(61, 55)
        Me.cmdSnSRCHRGN.TabIndex = 4
        Me.cmdSnSRCHRGN.Text = "Import OCR Region"
        Me.cmdSnSRCHRGN.UseVisualStyleBackColor = True
        '
        'chkHMirror
        '
        Me.chkHMirror.AutoSize = True
        Me.chkHMirror.Location = New System.Drawing.Point(4, 68)
        Me.chkHMirror.Name = "chkHMirror"
        Me.chkHMirror.Size = New System.Drawing.Size(109, 17)
        Me.chkHMirror.TabIndex = 3
        Me.chkHMirror.Text = "Mirror Horizontally"
        Me.chkHMirror.UseVisualStyleBackColor = False
        '
        'chkVMirror
        '
        Me.chkVMirror.AutoSize = True
        Me.chkVMirror.Location = New System.Drawing.Point(4, 86)
        Me.chkVMirror.Name = "chkVMirror"
        Me.chkVMirror.Size = New System.Drawing.Size(97, 17)
        Me.chkVMirror.TabIndex = 2
        Me.chkVMirror.Text = "Mirror Vertically"
        Me.chkVMirror.UseVisualStyleBackColor = False
        '
        'txtTotalCharacters
        '
        Me.txtTotalCharacters.AcceptsReturn = True
        Me.txtTotalCharacters.Location = New System.Drawing.Point(4, 32)
        Me.txtTotalCharacters.MaxLength = 0
        Me.txtTotalCharacters.Name = "txtTotalCharacters"
        Me.txtTotalCharacters.Size = New System.Drawing.Size(73, 20)
        Me.txtTotalCharacters.TabIndex = 1
        Me.txtTotalCharacters.Text = "10"
        '
        'grdMultipleRows
        '
        Me.grdMultipleRows.AllowUserToAddRows = False
        Me.grdMultipleRows.AllowUserToDeleteRows = False
        Me.grdMultipleRows.AllowUserToResizeRows = False
        Me.grdMultipleRows.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMultipleRows.AutoGenerateColumns = False
        Me.grdMultipleRows.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumCharsDataGridViewTextBoxColumn, Me.X1DataGridViewTextBoxColumn, Me.Y1DataGridViewTextBoxColumn, Me.XSIZEDataGridViewTextBoxColumn, Me.YSIZEDataGridViewTextBoxColumn})
        Me.grdMultipleRows.DataSource = Me.SNRegionBindingSource
        Me.grdMultipleRows.Location = New System.Drawing.Point(140, 16)
        Me.grdMultipleRows.Name = "grdMultipleRows"
        Me.grdMultipleRows.RowHeadersWidth = 25
        Me.grdMultipleRows.Size = New System.Drawing.Size(314, 105)
        Me.grdMultipleRows.TabIndex = 5
        '
        'NumCharsDataGridViewTextBoxColumn
        '
        Me.NumCharsDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.NumCharsDataGridViewTextBoxColumn.DataPropertyName = "NumChars"
        Me.NumCharsDataGridViewTextBoxColumn.HeaderText = "# Chars"
        Me.NumCharsDataGridViewTextBoxColumn.Name = "NumCharsDataGridViewTextBoxColumn"
        Me.NumCharsDataGridViewTextBoxColumn.Width = 69
        '
        'X1DataGridViewTextBoxColumn
        '
        Me.X1DataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.X1DataGridViewTextBoxColumn.DataPropertyName = "X1"
        Me.X1DataGridViewTextBoxColumn.HeaderText = "X"
        Me.X1DataGridViewTextBoxColumn.Name = "X1DataGridViewTextBoxColumn"
        Me.X1DataGridViewTextBoxColumn.Width = 39
        '
        'Y1DataGridViewTextBoxColumn
        '
        Me.Y1DataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Y1DataGridViewTextBoxColumn.DataPropertyName = "Y1"
        Me.Y1DataGridViewTextBoxColumn.HeaderText = "Y"
        Me.Y1DataGridViewTextBoxColumn.Name = "Y1DataGridViewTextBoxColumn"
        Me.Y1DataGridViewTextBoxColumn.Width = 39
        '
        'XSIZEDataGridViewTextBoxColumn
        '
        Me.XSIZEDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.XSIZEDataGridViewTextBoxColumn.DataPropertyName = "XSIZE"
        Me.XSIZEDataGridViewTextBoxColumn.HeaderText = "Width"
        Me.XSIZEDataGridViewTextBoxColumn.Name = "XSIZEDataGridViewTextBoxColumn"
        Me.XSIZEDataGridViewTextBoxColumn.Width = 60
        '
        'YSIZEDataGridViewTextBoxColumn
        '
        Me.YSIZEDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.YSIZEDataGridViewTextBoxColumn.DataPropertyName = "YSIZE"
        Me.YSIZEDataGridViewTextBoxColumn.HeaderText = "Height"
        Me.YSIZEDataGridViewTextBoxColumn.Name = "YSIZEDataGridViewTextBoxColumn"
        Me.YSIZEDataGridViewTextBoxColumn.Width = 63
        '
        'SNRegionBindingSource
        '
        Me.SNRegionBindingSource.DataSource = GetType(clsBar.SNRegion)
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 11)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Total Characters"
        '
        'cmdReadOCR
        '
        Me.cmdReadOCR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReadOCR.Location = New System.Drawing.Point(407, 28)
        Me.cmdReadOCR.Name = "cmdReadOCR"
        Me.cmdReadOCR.Size = New System.Drawing.Size(118, 25)
        Me.cmdReadOCR.TabIndex = 21
        Me.cmdReadOCR.Text = "Read Serial Number"
        Me.cmdReadOCR.UseVisualStyleBackColor = True
        '
        'cmdMoveToSN
        '
        Me.cmdMoveToSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveToSN.Location = New System.Drawing.Point(407, 4)
        Me.cmdMoveToSN.Name = "cmdMoveToSN"
        Me.cmdMoveToSN.Size = New System.Drawing.Size(118, 25)
        Me.cmdMoveToSN.TabIndex = 28
        Me.cmdMoveToSN.Text = "Move To SN"
        Me.cmdMoveToSN.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 476)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "OCR Failed Action"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(0, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 17)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "OCR Acceptable Score"
        '
        'lblOCRScore
        '
        Me.lblOCRScore.BackColor = System.Drawing.SystemColors.Menu
        Me.lblOCRScore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOCRScore.Location = New System.Drawing.Point(352, 58)
        Me.lblOCRScore.Name = "lblOCRScore"
        Me.lblOCRScore.Size = New System.Drawing.Size(61, 21)
        Me.lblOCRScore.TabIndex = 20
        '
        'chkKeepLEDIntensity
        '
        Me.chkKeepLEDIntensity.AutoSize = True
        Me.chkKeepLEDIntensity.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkKeepLEDIntensity.Location = New System.Drawing.Point(284, 33)
        Me.chkKeepLEDIntensity.Name = "chkKeepLEDIntensity"
        Me.chkKeepLEDIntensity.Size = New System.Drawing.Size(117, 17)
        Me.chkKeepLEDIntensity.TabIndex = 33
        Me.chkKeepLEDIntensity.Text = "Keep LED Intensity"
        Me.chkKeepLEDIntensity.UseVisualStyleBackColor = True
        '
        'frmSNSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 552)
        Me.Controls.Add(Me.chkKeepLEDIntensity)
        Me.Controls.Add(Me.cmbScreenShots)
        Me.Controls.Add(Me.PBarSave)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtAcceptScore)
        Me.Controls.Add(Me.txtOCRFont)
        Me.Controls.Add(Me.cmdOpenOCRFont)
        Me.Controls.Add(Me.txtSN)
        Me.Controls.Add(Me.frmConstr)
        Me.Controls.Add(Me.frmImgProcessing)
        Me.Controls.Add(Me.cmdReadOCR)
        Me.Controls.Add(Me.cmdMoveToSN)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblOCRScore)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(129, 195)
        Me.Name = "frmSNSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Serial Numbers"
        Me.frmConstr.ResumeLayout(False)
        Me.frmConstr.PerformLayout()
        CType(Me.tdbgAllowedChars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SNMatrixEBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmImgProcessing.ResumeLayout(False)
        Me.frmImgProcessing.PerformLayout()
        CType(Me.grdMultipleRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SNRegionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents frmConstr As System.Windows.Forms.GroupBox
	Public WithEvents chkReadOnce As System.Windows.Forms.CheckBox
	Public WithEvents cmdSnSRCHRGN As System.Windows.Forms.Button
	Public WithEvents chkHMirror As System.Windows.Forms.CheckBox
	Public WithEvents chkVMirror As System.Windows.Forms.CheckBox
	Public WithEvents txtTotalCharacters As System.Windows.Forms.TextBox
	Public WithEvents grdMultipleRows As System.Windows.Forms.DataGridView
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents frmImgProcessing As System.Windows.Forms.GroupBox
	Public WithEvents cmdReadOCR As System.Windows.Forms.Button
    Public WithEvents cmdMoveToSN As System.Windows.Forms.Button
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblOCRScore As System.Windows.Forms.Label
    Friend WithEvents NumCharsDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents X1DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y1DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XSIZEDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YSIZEDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SNRegionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SNMatrixEBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PositionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CharRowDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnableIncDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents GradeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkKeepLEDIntensity As System.Windows.Forms.CheckBox
#End Region
End Class
