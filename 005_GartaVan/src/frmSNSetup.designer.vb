<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSNSetup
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
    Public WithEvents chkReadOnce As System.Windows.Forms.CheckBox
    Public WithEvents txtTotalCharacters As System.Windows.Forms.TextBox
    Public WithEvents chkVMirror As System.Windows.Forms.CheckBox
    Public WithEvents chkHMirror As System.Windows.Forms.CheckBox
	Public WithEvents cmdSnSRCHRGN As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents frmImgProcessing As System.Windows.Forms.GroupBox
    Public WithEvents txtSNValidateProg As System.Windows.Forms.TextBox
    Public WithEvents cmdAllowAll As System.Windows.Forms.Button
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents frmConstr As System.Windows.Forms.GroupBox
    Public WithEvents txtSN As System.Windows.Forms.TextBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdOpenOCRFont As System.Windows.Forms.Button
    Public WithEvents txtOCRFont As System.Windows.Forms.TextBox
    Public WithEvents _optScreenshots_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optScreenshots_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents txtAcceptScore As System.Windows.Forms.TextBox
    Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents cmdReadOCR As System.Windows.Forms.Button
    Public WithEvents lblOCRScore As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSNSetup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSNValidateProg = New System.Windows.Forms.TextBox
        Me.frmImgProcessing = New System.Windows.Forms.GroupBox
        Me.grdSNRegions = New System.Windows.Forms.DataGridView
        Me.NumCharsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.X1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Y1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XSIZEDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YSIZEDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SNRegionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkReadOnce = New System.Windows.Forms.CheckBox
        Me.txtTotalCharacters = New System.Windows.Forms.TextBox
        Me.chkVMirror = New System.Windows.Forms.CheckBox
        Me.chkHMirror = New System.Windows.Forms.CheckBox
        Me.cmdSnSRCHRGN = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.frmConstr = New System.Windows.Forms.GroupBox
        Me.grdSNMAtrix = New System.Windows.Forms.DataGridView
        Me.PositionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CharRowDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EnableIncDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.GradeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SNMatrixEBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmdAllowAll = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdOpenOCRFont = New System.Windows.Forms.Button
        Me.txtOCRFont = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._optScreenshots_0 = New System.Windows.Forms.RadioButton
        Me._optScreenshots_1 = New System.Windows.Forms.RadioButton
        Me.txtAcceptScore = New System.Windows.Forms.TextBox
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.cmdReadOCR = New System.Windows.Forms.Button
        Me.lblOCRScore = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.frmImgProcessing.SuspendLayout()
        CType(Me.grdSNRegions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SNRegionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmConstr.SuspendLayout()
        CType(Me.grdSNMAtrix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SNMatrixEBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSNValidateProg
        '
        Me.txtSNValidateProg.AcceptsReturn = True
        Me.txtSNValidateProg.Location = New System.Drawing.Point(122, 214)
        Me.txtSNValidateProg.MaxLength = 0
        Me.txtSNValidateProg.Name = "txtSNValidateProg"
        Me.txtSNValidateProg.Size = New System.Drawing.Size(321, 20)
        Me.txtSNValidateProg.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtSNValidateProg, "Must inherit BarSN.clsSNValidatorInterf")
        '
        'frmImgProcessing
        '
        Me.frmImgProcessing.Controls.Add(Me.grdSNRegions)
        Me.frmImgProcessing.Controls.Add(Me.chkReadOnce)
        Me.frmImgProcessing.Controls.Add(Me.txtTotalCharacters)
        Me.frmImgProcessing.Controls.Add(Me.chkVMirror)
        Me.frmImgProcessing.Controls.Add(Me.chkHMirror)
        Me.frmImgProcessing.Controls.Add(Me.cmdSnSRCHRGN)
        Me.frmImgProcessing.Controls.Add(Me.Label1)
        Me.frmImgProcessing.Location = New System.Drawing.Point(12, 56)
        Me.frmImgProcessing.Name = "frmImgProcessing"
        Me.frmImgProcessing.Padding = New System.Windows.Forms.Padding(0)
        Me.frmImgProcessing.Size = New System.Drawing.Size(521, 135)
        Me.frmImgProcessing.TabIndex = 19
        Me.frmImgProcessing.TabStop = False
        Me.frmImgProcessing.Text = "Image Processing"
        '
        'grdSNRegions
        '
        Me.grdSNRegions.AllowUserToAddRows = False
        Me.grdSNRegions.AllowUserToDeleteRows = False
        Me.grdSNRegions.AllowUserToResizeRows = False
        Me.grdSNRegions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSNRegions.AutoGenerateColumns = False
        Me.grdSNRegions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumCharsDataGridViewTextBoxColumn, Me.X1DataGridViewTextBoxColumn, Me.Y1DataGridViewTextBoxColumn, Me.XSIZEDataGridViewTextBoxColumn, Me.YSIZEDataGridViewTextBoxColumn})
        Me.grdSNRegions.DataSource = Me.SNRegionBindingSource
        Me.grdSNRegions.Location = New System.Drawing.Point(112, 20)
        Me.grdSNRegions.Name = "grdSNRegions"
        Me.grdSNRegions.RowHeadersWidth = 25
        Me.grdSNRegions.Size = New System.Drawing.Size(330, 105)
        Me.grdSNRegions.TabIndex = 28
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
        Me.SNRegionBindingSource.DataSource = GetType(clsSlider.SNRegion)
        '
        'chkReadOnce
        '
        Me.chkReadOnce.AutoSize = True
        Me.chkReadOnce.Location = New System.Drawing.Point(8, 110)
        Me.chkReadOnce.Name = "chkReadOnce"
        Me.chkReadOnce.Size = New System.Drawing.Size(81, 17)
        Me.chkReadOnce.TabIndex = 27
        Me.chkReadOnce.Text = "Read Once"
        '
        'txtTotalCharacters
        '
        Me.txtTotalCharacters.AcceptsReturn = True
        Me.txtTotalCharacters.Location = New System.Drawing.Point(14, 32)
        Me.txtTotalCharacters.MaxLength = 0
        Me.txtTotalCharacters.Name = "txtTotalCharacters"
        Me.txtTotalCharacters.Size = New System.Drawing.Size(73, 20)
        Me.txtTotalCharacters.TabIndex = 25
        Me.txtTotalCharacters.Text = "10"
        '
        'chkVMirror
        '
        Me.chkVMirror.AutoSize = True
        Me.chkVMirror.Location = New System.Drawing.Point(8, 86)
        Me.chkVMirror.Name = "chkVMirror"
        Me.chkVMirror.Size = New System.Drawing.Size(97, 17)
        Me.chkVMirror.TabIndex = 22
        Me.chkVMirror.Text = "Mirror Vertically"
        '
        'chkHMirror
        '
        Me.chkHMirror.AutoSize = True
        Me.chkHMirror.Location = New System.Drawing.Point(8, 68)
        Me.chkHMirror.Name = "chkHMirror"
        Me.chkHMirror.Size = New System.Drawing.Size(109, 17)
        Me.chkHMirror.TabIndex = 21
        Me.chkHMirror.Text = "Mirror Horizontally"
        '
        'cmdSnSRCHRGN
        '
        Me.cmdSnSRCHRGN.Location = New System.Drawing.Point(448, 38)
        Me.cmdSnSRCHRGN.Name = "cmdSnSRCHRGN"
        Me.cmdSnSRCHRGN.Size = New System.Drawing.Size(61, 55)
        Me.cmdSnSRCHRGN.TabIndex = 20
        Me.cmdSnSRCHRGN.Text = "Import OCR Region"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 11)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Total Characters"
        '
        'frmConstr
        '
        Me.frmConstr.Controls.Add(Me.grdSNMAtrix)
        Me.frmConstr.Controls.Add(Me.txtSNValidateProg)
        Me.frmConstr.Controls.Add(Me.cmdAllowAll)
        Me.frmConstr.Controls.Add(Me.Label4)
        Me.frmConstr.Controls.Add(Me.Label2)
        Me.frmConstr.Controls.Add(Me.Label3)
        Me.frmConstr.Location = New System.Drawing.Point(12, 192)
        Me.frmConstr.Name = "frmConstr"
        Me.frmConstr.Padding = New System.Windows.Forms.Padding(0)
        Me.frmConstr.Size = New System.Drawing.Size(521, 241)
        Me.frmConstr.TabIndex = 12
        Me.frmConstr.TabStop = False
        Me.frmConstr.Text = "Constraints && Serial Number Calculation"
        '
        'grdSNMAtrix
        '
        Me.grdSNMAtrix.AllowUserToAddRows = False
        Me.grdSNMAtrix.AllowUserToDeleteRows = False
        Me.grdSNMAtrix.AllowUserToResizeRows = False
        Me.grdSNMAtrix.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSNMAtrix.AutoGenerateColumns = False
        Me.grdSNMAtrix.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PositionDataGridViewTextBoxColumn, Me.CharRowDataGridViewTextBoxColumn, Me.EnableIncDataGridViewCheckBoxColumn, Me.GradeDataGridViewTextBoxColumn})
        Me.grdSNMAtrix.DataSource = Me.SNMatrixEBindingSource
        Me.grdSNMAtrix.Location = New System.Drawing.Point(3, 18)
        Me.grdSNMAtrix.Name = "grdSNMAtrix"
        Me.grdSNMAtrix.RowHeadersWidth = 25
        Me.grdSNMAtrix.Size = New System.Drawing.Size(443, 190)
        Me.grdSNMAtrix.TabIndex = 19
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
        Me.SNMatrixEBindingSource.DataSource = GetType(BarSN.clsBarSN.SNMatrixE)
        '
        'cmdAllowAll
        '
        Me.cmdAllowAll.Location = New System.Drawing.Point(452, 86)
        Me.cmdAllowAll.Name = "cmdAllowAll"
        Me.cmdAllowAll.Size = New System.Drawing.Size(57, 53)
        Me.cmdAllowAll.TabIndex = 13
        Me.cmdAllowAll.Text = "Allow All"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 17)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "SN Validation Program"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(450, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 23)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "LSB"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(450, 198)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "MSB"
        '
        'txtSN
        '
        Me.txtSN.AcceptsReturn = True
        Me.txtSN.Location = New System.Drawing.Point(426, 32)
        Me.txtSN.MaxLength = 0
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(109, 20)
        Me.txtSN.TabIndex = 9
        Me.txtSN.Text = "SN#"
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(396, 475)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdOpenOCRFont
        '
        Me.cmdOpenOCRFont.Location = New System.Drawing.Point(10, 6)
        Me.cmdOpenOCRFont.Name = "cmdOpenOCRFont"
        Me.cmdOpenOCRFont.Size = New System.Drawing.Size(109, 19)
        Me.cmdOpenOCRFont.TabIndex = 7
        Me.cmdOpenOCRFont.Text = "Open OCR Font"
        '
        'txtOCRFont
        '
        Me.txtOCRFont.AcceptsReturn = True
        Me.txtOCRFont.Location = New System.Drawing.Point(124, 6)
        Me.txtOCRFont.MaxLength = 0
        Me.txtOCRFont.Name = "txtOCRFont"
        Me.txtOCRFont.Size = New System.Drawing.Size(293, 20)
        Me.txtOCRFont.TabIndex = 6
        Me.txtOCRFont.Text = "Text1"
        Me.txtOCRFont.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me._optScreenshots_0)
        Me.Frame1.Controls.Add(Me._optScreenshots_1)
        Me.Frame1.Location = New System.Drawing.Point(12, 434)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Size = New System.Drawing.Size(521, 35)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "OCR Failed Action"
        '
        '_optScreenshots_0
        '
        Me._optScreenshots_0.Location = New System.Drawing.Point(152, 14)
        Me._optScreenshots_0.Name = "_optScreenshots_0"
        Me._optScreenshots_0.Size = New System.Drawing.Size(105, 17)
        Me._optScreenshots_0.TabIndex = 5
        Me._optScreenshots_0.TabStop = True
        Me._optScreenshots_0.Text = "Ask Operator"
        '
        '_optScreenshots_1
        '
        Me._optScreenshots_1.Location = New System.Drawing.Point(18, 14)
        Me._optScreenshots_1.Name = "_optScreenshots_1"
        Me._optScreenshots_1.Size = New System.Drawing.Size(113, 17)
        Me._optScreenshots_1.TabIndex = 4
        Me._optScreenshots_1.TabStop = True
        Me._optScreenshots_1.Text = "Take Screenshots"
        '
        'txtAcceptScore
        '
        Me.txtAcceptScore.AcceptsReturn = True
        Me.txtAcceptScore.Location = New System.Drawing.Point(124, 30)
        Me.txtAcceptScore.MaxLength = 0
        Me.txtAcceptScore.Name = "txtAcceptScore"
        Me.txtAcceptScore.Size = New System.Drawing.Size(61, 20)
        Me.txtAcceptScore.TabIndex = 1
        Me.txtAcceptScore.Text = "Text1"
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(440, 475)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(93, 37)
        Me.cmdCloseForm.TabIndex = 0
        Me.cmdCloseForm.Text = "Close"
        '
        'cmdReadOCR
        '
        Me.cmdReadOCR.Location = New System.Drawing.Point(424, 4)
        Me.cmdReadOCR.Name = "cmdReadOCR"
        Me.cmdReadOCR.Size = New System.Drawing.Size(109, 25)
        Me.cmdReadOCR.TabIndex = 10
        Me.cmdReadOCR.Text = "Read Serial Number"
        '
        'lblOCRScore
        '
        Me.lblOCRScore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOCRScore.Location = New System.Drawing.Point(356, 32)
        Me.lblOCRScore.Name = "lblOCRScore"
        Me.lblOCRScore.Size = New System.Drawing.Size(61, 21)
        Me.lblOCRScore.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 17)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "OCR Acceptable Score"
        '
        'frmSNSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 514)
        Me.Controls.Add(Me.frmImgProcessing)
        Me.Controls.Add(Me.frmConstr)
        Me.Controls.Add(Me.txtSN)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdOpenOCRFont)
        Me.Controls.Add(Me.txtOCRFont)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txtAcceptScore)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.cmdReadOCR)
        Me.Controls.Add(Me.lblOCRScore)
        Me.Controls.Add(Me.Label5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(130, 195)
        Me.Name = "frmSNSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Serial Numbers"
        Me.frmImgProcessing.ResumeLayout(False)
        Me.frmImgProcessing.PerformLayout()
        CType(Me.grdSNRegions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SNRegionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmConstr.ResumeLayout(False)
        Me.frmConstr.PerformLayout()
        CType(Me.grdSNMAtrix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SNMatrixEBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
    Friend WithEvents SNMatrixEBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SNRegionBindingSource As System.Windows.Forms.BindingSource
    Public WithEvents grdSNRegions As System.Windows.Forms.DataGridView
    Friend WithEvents NumCharsDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents X1DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y1DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XSIZEDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YSIZEDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents grdSNMAtrix As System.Windows.Forms.DataGridView
    Friend WithEvents PositionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CharRowDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnableIncDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents GradeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
