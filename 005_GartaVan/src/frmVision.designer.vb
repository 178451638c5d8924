<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmVision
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
	Public WithEvents cmbNozzleChan As System.Windows.Forms.ComboBox
	Public WithEvents chkReverseY As System.Windows.Forms.CheckBox
	Public WithEvents cmdWorkingDistance As System.Windows.Forms.Button
	Public WithEvents txtROIX2 As System.Windows.Forms.TextBox
	Public WithEvents txtROIY2 As System.Windows.Forms.TextBox
	Public WithEvents txtROIX1 As System.Windows.Forms.TextBox
	Public WithEvents cmdSnSRCHRGN As System.Windows.Forms.Button
	Public WithEvents txtWorkingDistance As System.Windows.Forms.TextBox
	Public WithEvents txtModelFile As System.Windows.Forms.TextBox
	Public WithEvents cmdOpenModelFile As System.Windows.Forms.Button
	Public WithEvents cmdCalcScale As System.Windows.Forms.Button
	Public WithEvents cmdRememberXY As System.Windows.Forms.Button
	Public WithEvents txtROIY1 As System.Windows.Forms.TextBox
	Public WithEvents cmdCalibration As System.Windows.Forms.Button
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtyumPXL As System.Windows.Forms.TextBox
	Public WithEvents txtxumPXL As System.Windows.Forms.TextBox
	Public WithEvents tdbTrayAlign As System.Windows.Forms.DataGridView
	Public WithEvents cmdCameraToNozzle As System.Windows.Forms.Button
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents imgModel As System.Windows.Forms.PictureBox
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVision))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbNozzleChan = New System.Windows.Forms.ComboBox
        Me.chkReverseY = New System.Windows.Forms.CheckBox
        Me.cmdWorkingDistance = New System.Windows.Forms.Button
        Me.txtROIX2 = New System.Windows.Forms.TextBox
        Me.txtROIY2 = New System.Windows.Forms.TextBox
        Me.txtROIX1 = New System.Windows.Forms.TextBox
        Me.cmdSnSRCHRGN = New System.Windows.Forms.Button
        Me.txtWorkingDistance = New System.Windows.Forms.TextBox
        Me.txtModelFile = New System.Windows.Forms.TextBox
        Me.cmdOpenModelFile = New System.Windows.Forms.Button
        Me.cmdCalcScale = New System.Windows.Forms.Button
        Me.cmdRememberXY = New System.Windows.Forms.Button
        Me.txtROIY1 = New System.Windows.Forms.TextBox
        Me.cmdCalibration = New System.Windows.Forms.Button
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtyumPXL = New System.Windows.Forms.TextBox
        Me.txtxumPXL = New System.Windows.Forms.TextBox
        Me.tdbTrayAlign = New System.Windows.Forms.DataGridView()
        Me.colModel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdCameraToNozzle = New System.Windows.Forms.Button
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.imgModel = New System.Windows.Forms.PictureBox
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        CType(Me.tdbTrayAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgModel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbNozzleChan
        '
        Me.cmbNozzleChan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNozzleChan.Items.AddRange(New Object() {"Ch 0", "Ch 1", "Ch 2", "Ch 3", "Ch 4", "Ch 5", "Ch 6", "Ch 7"})
        Me.cmbNozzleChan.Location = New System.Drawing.Point(186, 30)
        Me.cmbNozzleChan.Name = "cmbNozzleChan"
        Me.cmbNozzleChan.Size = New System.Drawing.Size(105, 21)
        Me.cmbNozzleChan.TabIndex = 22
        '
        'chkReverseY
        '
        Me.chkReverseY.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkReverseY.Location = New System.Drawing.Point(6, 270)
        Me.chkReverseY.Name = "chkReverseY"
        Me.chkReverseY.Size = New System.Drawing.Size(237, 21)
        Me.chkReverseY.TabIndex = 20
        Me.chkReverseY.Text = "Reverse Y for Tray Alignment"
        '
        'cmdWorkingDistance
        '
        Me.cmdWorkingDistance.Location = New System.Drawing.Point(6, 148)
        Me.cmdWorkingDistance.Name = "cmdWorkingDistance"
        Me.cmdWorkingDistance.Size = New System.Drawing.Size(191, 23)
        Me.cmdWorkingDistance.TabIndex = 18
        Me.cmdWorkingDistance.Text = "Nozzle Camera Working Distance"
        '
        'txtROIX2
        '
        Me.txtROIX2.AcceptsReturn = True
        Me.txtROIX2.Location = New System.Drawing.Point(198, 124)
        Me.txtROIX2.MaxLength = 0
        Me.txtROIX2.Name = "txtROIX2"
        Me.txtROIX2.Size = New System.Drawing.Size(45, 20)
        Me.txtROIX2.TabIndex = 17
        Me.txtROIX2.Text = "30"
        '
        'txtROIY2
        '
        Me.txtROIY2.AcceptsReturn = True
        Me.txtROIY2.Location = New System.Drawing.Point(244, 124)
        Me.txtROIY2.MaxLength = 0
        Me.txtROIY2.Name = "txtROIY2"
        Me.txtROIY2.Size = New System.Drawing.Size(47, 20)
        Me.txtROIY2.TabIndex = 16
        Me.txtROIY2.Text = "30"
        '
        'txtROIX1
        '
        Me.txtROIX1.AcceptsReturn = True
        Me.txtROIX1.Location = New System.Drawing.Point(198, 102)
        Me.txtROIX1.MaxLength = 0
        Me.txtROIX1.Name = "txtROIX1"
        Me.txtROIX1.Size = New System.Drawing.Size(45, 20)
        Me.txtROIX1.TabIndex = 15
        Me.txtROIX1.Text = "30"
        '
        'cmdSnSRCHRGN
        '
        Me.cmdSnSRCHRGN.Location = New System.Drawing.Point(4, 100)
        Me.cmdSnSRCHRGN.Name = "cmdSnSRCHRGN"
        Me.cmdSnSRCHRGN.Size = New System.Drawing.Size(107, 23)
        Me.cmdSnSRCHRGN.TabIndex = 14
        Me.cmdSnSRCHRGN.Text = "Import Search Area"
        '
        'txtWorkingDistance
        '
        Me.txtWorkingDistance.AcceptsReturn = True
        Me.txtWorkingDistance.Location = New System.Drawing.Point(224, 148)
        Me.txtWorkingDistance.MaxLength = 0
        Me.txtWorkingDistance.Name = "txtWorkingDistance"
        Me.txtWorkingDistance.Size = New System.Drawing.Size(67, 20)
        Me.txtWorkingDistance.TabIndex = 13
        Me.txtWorkingDistance.Text = "1000"
        '
        'txtModelFile
        '
        Me.txtModelFile.AcceptsReturn = True
        Me.txtModelFile.Enabled = False
        Me.txtModelFile.Location = New System.Drawing.Point(112, 6)
        Me.txtModelFile.MaxLength = 0
        Me.txtModelFile.Name = "txtModelFile"
        Me.txtModelFile.Size = New System.Drawing.Size(341, 20)
        Me.txtModelFile.TabIndex = 11
        Me.txtModelFile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdOpenModelFile
        '
        Me.cmdOpenModelFile.Location = New System.Drawing.Point(6, 4)
        Me.cmdOpenModelFile.Name = "cmdOpenModelFile"
        Me.cmdOpenModelFile.Size = New System.Drawing.Size(95, 25)
        Me.cmdOpenModelFile.TabIndex = 10
        Me.cmdOpenModelFile.Text = "Open Model File"
        '
        'cmdCalcScale
        '
        Me.cmdCalcScale.Location = New System.Drawing.Point(300, 60)
        Me.cmdCalcScale.Name = "cmdCalcScale"
        Me.cmdCalcScale.Size = New System.Drawing.Size(153, 29)
        Me.cmdCalcScale.TabIndex = 9
        Me.cmdCalcScale.Text = "Calculate Scale"
        '
        'cmdRememberXY
        '
        Me.cmdRememberXY.Location = New System.Drawing.Point(300, 30)
        Me.cmdRememberXY.Name = "cmdRememberXY"
        Me.cmdRememberXY.Size = New System.Drawing.Size(153, 29)
        Me.cmdRememberXY.TabIndex = 8
        Me.cmdRememberXY.Text = "Remember Positions"
        '
        'txtROIY1
        '
        Me.txtROIY1.AcceptsReturn = True
        Me.txtROIY1.Location = New System.Drawing.Point(244, 102)
        Me.txtROIY1.MaxLength = 0
        Me.txtROIY1.Name = "txtROIY1"
        Me.txtROIY1.Size = New System.Drawing.Size(47, 20)
        Me.txtROIY1.TabIndex = 7
        Me.txtROIY1.Text = "30"
        '
        'cmdCalibration
        '
        Me.cmdCalibration.Location = New System.Drawing.Point(300, 90)
        Me.cmdCalibration.Name = "cmdCalibration"
        Me.cmdCalibration.Size = New System.Drawing.Size(153, 29)
        Me.cmdCalibration.TabIndex = 6
        Me.cmdCalibration.Text = "Calibrate Target Position"
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(388, 256)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(65, 37)
        Me.cmdCloseForm.TabIndex = 5
        Me.cmdCloseForm.Text = "Close"
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(346, 256)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtyumPXL
        '
        Me.txtyumPXL.AcceptsReturn = True
        Me.txtyumPXL.Location = New System.Drawing.Point(230, 78)
        Me.txtyumPXL.MaxLength = 0
        Me.txtyumPXL.Name = "txtyumPXL"
        Me.txtyumPXL.Size = New System.Drawing.Size(61, 20)
        Me.txtyumPXL.TabIndex = 3
        Me.txtyumPXL.Text = "Text1"
        '
        'txtxumPXL
        '
        Me.txtxumPXL.AcceptsReturn = True
        Me.txtxumPXL.Location = New System.Drawing.Point(230, 54)
        Me.txtxumPXL.MaxLength = 0
        Me.txtxumPXL.Name = "txtxumPXL"
        Me.txtxumPXL.Size = New System.Drawing.Size(61, 20)
        Me.txtxumPXL.TabIndex = 2
        Me.txtxumPXL.Text = "Text1"
        '
        'tdbTrayAlign
        '
        Me.tdbTrayAlign.AllowUserToAddRows = False
        Me.tdbTrayAlign.AllowUserToDeleteRows = False
        Me.tdbTrayAlign.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colModel})
        Me.tdbTrayAlign.Location = New System.Drawing.Point(6, 174)
        Me.tdbTrayAlign.Name = "tdbTrayAlign"
        Me.tdbTrayAlign.ReadOnly = True
        Me.tdbTrayAlign.RowHeadersWidth = 25
        Me.tdbTrayAlign.Size = New System.Drawing.Size(283, 91)
        Me.tdbTrayAlign.TabIndex = 12
        '
        'colModel
        '
        Me.colModel.DataPropertyName = "V"
        Me.colModel.HeaderText = "Model#"
        Me.colModel.Name = "colModel"
        Me.colModel.ReadOnly = True
        '
        'cmdCameraToNozzle
        '
        Me.cmdCameraToNozzle.Location = New System.Drawing.Point(198, 148)
        Me.cmdCameraToNozzle.Name = "cmdCameraToNozzle"
        Me.cmdCameraToNozzle.Size = New System.Drawing.Size(25, 23)
        Me.cmdCameraToNozzle.TabIndex = 19
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.Location = New System.Drawing.Point(6, 34)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.Size = New System.Drawing.Size(120, 13)
        Me._Label1_0.TabIndex = 21
        Me._Label1_0.Text = "Nozzle Camera Channel"
        '
        'imgModel
        '
        Me.imgModel.Location = New System.Drawing.Point(302, 126)
        Me.imgModel.Name = "imgModel"
        Me.imgModel.Size = New System.Drawing.Size(153, 115)
        Me.imgModel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgModel.TabIndex = 23
        Me.imgModel.TabStop = False
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.Location = New System.Drawing.Point(8, 78)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.Size = New System.Drawing.Size(63, 13)
        Me._Label1_2.TabIndex = 1
        Me._Label1_2.Text = "Y um / pixel"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.Location = New System.Drawing.Point(8, 54)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.Size = New System.Drawing.Size(63, 13)
        Me._Label1_1.TabIndex = 0
        Me._Label1_1.Text = "X um / pixel"
        '
        'frmVision
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 298)
        Me.Controls.Add(Me.cmbNozzleChan)
        Me.Controls.Add(Me.chkReverseY)
        Me.Controls.Add(Me.cmdWorkingDistance)
        Me.Controls.Add(Me.txtROIX2)
        Me.Controls.Add(Me.txtROIY2)
        Me.Controls.Add(Me.txtROIX1)
        Me.Controls.Add(Me.cmdSnSRCHRGN)
        Me.Controls.Add(Me.txtWorkingDistance)
        Me.Controls.Add(Me.txtModelFile)
        Me.Controls.Add(Me.cmdOpenModelFile)
        Me.Controls.Add(Me.cmdCalcScale)
        Me.Controls.Add(Me.cmdRememberXY)
        Me.Controls.Add(Me.txtROIY1)
        Me.Controls.Add(Me.cmdCalibration)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtyumPXL)
        Me.Controls.Add(Me.txtxumPXL)
        Me.Controls.Add(Me.tdbTrayAlign)
        Me.Controls.Add(Me.cmdCameraToNozzle)
        Me.Controls.Add(Me._Label1_0)
        Me.Controls.Add(Me.imgModel)
        Me.Controls.Add(Me._Label1_2)
        Me.Controls.Add(Me._Label1_1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmVision"
        Me.Text = "Machine Vision Settings"
        CType(Me.tdbTrayAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgModel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents colModel As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
