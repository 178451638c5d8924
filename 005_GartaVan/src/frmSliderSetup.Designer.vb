<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSliderSetup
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
    Public WithEvents _cmdCalcOCROFFs_3 As System.Windows.Forms.Button
    Public WithEvents _cmdCalcOCROFFs_2 As System.Windows.Forms.Button
    Public WithEvents _cmdCalcOCROFFs_1 As System.Windows.Forms.Button
    Public WithEvents _cmdCalcOCROFFs_0 As System.Windows.Forms.Button
    Public WithEvents txtZOCROffsetDOWN As System.Windows.Forms.TextBox
    Public WithEvents txtZOCROffsetUP As System.Windows.Forms.TextBox
    Public WithEvents txtYOCROffsetDOWN As System.Windows.Forms.TextBox
    Public WithEvents txtYOCROffsetUP As System.Windows.Forms.TextBox
    Public WithEvents txtUpLabel As System.Windows.Forms.TextBox
    Public WithEvents txtDownLabel As System.Windows.Forms.TextBox
    Public WithEvents txtOperatorDescription As System.Windows.Forms.TextBox
    Public WithEvents txtSliderSizeZ As System.Windows.Forms.TextBox
    Public WithEvents txtSliderSizeY As System.Windows.Forms.TextBox
    Public WithEvents txtSliderSizeX As System.Windows.Forms.TextBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents chkPinReverse As System.Windows.Forms.CheckBox
    Public WithEvents cmdCloseForm As System.Windows.Forms.Button
    Public WithEvents cmbUpSlope As System.Windows.Forms.ComboBox
    Public WithEvents cmbUpBiasDir As System.Windows.Forms.ComboBox
    Public WithEvents cmbDownBiasDir As System.Windows.Forms.ComboBox
    Public WithEvents cmbDownSlope As System.Windows.Forms.ComboBox
    Public WithEvents _Label2_7 As System.Windows.Forms.Label
    Public WithEvents _Label2_6 As System.Windows.Forms.Label
    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    Public WithEvents _Label2_0 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents _Label2_5 As System.Windows.Forms.Label
    Public WithEvents _Label2_4 As System.Windows.Forms.Label
    Public WithEvents _Label2_3 As System.Windows.Forms.Label
    Public WithEvents _Label2_2 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSliderSetup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._cmdCalcOCROFFs_3 = New System.Windows.Forms.Button
        Me._cmdCalcOCROFFs_2 = New System.Windows.Forms.Button
        Me._cmdCalcOCROFFs_1 = New System.Windows.Forms.Button
        Me._cmdCalcOCROFFs_0 = New System.Windows.Forms.Button
        Me.txtZOCROffsetDOWN = New System.Windows.Forms.TextBox
        Me.txtZOCROffsetUP = New System.Windows.Forms.TextBox
        Me.txtYOCROffsetDOWN = New System.Windows.Forms.TextBox
        Me.txtYOCROffsetUP = New System.Windows.Forms.TextBox
        Me.txtUpLabel = New System.Windows.Forms.TextBox
        Me.txtDownLabel = New System.Windows.Forms.TextBox
        Me.txtOperatorDescription = New System.Windows.Forms.TextBox
        Me.txtSliderSizeZ = New System.Windows.Forms.TextBox
        Me.txtSliderSizeY = New System.Windows.Forms.TextBox
        Me.txtSliderSizeX = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.chkPinReverse = New System.Windows.Forms.CheckBox
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me.cmbUpSlope = New System.Windows.Forms.ComboBox
        Me.cmbUpBiasDir = New System.Windows.Forms.ComboBox
        Me.cmbDownBiasDir = New System.Windows.Forms.ComboBox
        Me.cmbDownSlope = New System.Windows.Forms.ComboBox
        Me._Label2_7 = New System.Windows.Forms.Label
        Me._Label2_6 = New System.Windows.Forms.Label
        Me._Label2_1 = New System.Windows.Forms.Label
        Me._Label2_0 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me._Label3_0 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me._Label2_5 = New System.Windows.Forms.Label
        Me._Label2_4 = New System.Windows.Forms.Label
        Me._Label2_3 = New System.Windows.Forms.Label
        Me._Label2_2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        '_cmdCalcOCROFFs_3
        '
        Me._cmdCalcOCROFFs_3.Location = New System.Drawing.Point(90, 69)
        Me._cmdCalcOCROFFs_3.Name = "_cmdCalcOCROFFs_3"
        Me._cmdCalcOCROFFs_3.Size = New System.Drawing.Size(21, 19)
        Me._cmdCalcOCROFFs_3.TabIndex = 41
        Me._cmdCalcOCROFFs_3.Text = "="
        Me._cmdCalcOCROFFs_3.UseVisualStyleBackColor = True
        '
        '_cmdCalcOCROFFs_2
        '
        Me._cmdCalcOCROFFs_2.Location = New System.Drawing.Point(90, 50)
        Me._cmdCalcOCROFFs_2.Name = "_cmdCalcOCROFFs_2"
        Me._cmdCalcOCROFFs_2.Size = New System.Drawing.Size(21, 19)
        Me._cmdCalcOCROFFs_2.TabIndex = 40
        Me._cmdCalcOCROFFs_2.Text = "="
        Me._cmdCalcOCROFFs_2.UseVisualStyleBackColor = True
        '
        '_cmdCalcOCROFFs_1
        '
        Me._cmdCalcOCROFFs_1.Location = New System.Drawing.Point(95, 71)
        Me._cmdCalcOCROFFs_1.Name = "_cmdCalcOCROFFs_1"
        Me._cmdCalcOCROFFs_1.Size = New System.Drawing.Size(21, 19)
        Me._cmdCalcOCROFFs_1.TabIndex = 39
        Me._cmdCalcOCROFFs_1.Text = "="
        Me._cmdCalcOCROFFs_1.UseVisualStyleBackColor = True
        '
        '_cmdCalcOCROFFs_0
        '
        Me._cmdCalcOCROFFs_0.Location = New System.Drawing.Point(95, 51)
        Me._cmdCalcOCROFFs_0.Name = "_cmdCalcOCROFFs_0"
        Me._cmdCalcOCROFFs_0.Size = New System.Drawing.Size(21, 19)
        Me._cmdCalcOCROFFs_0.TabIndex = 38
        Me._cmdCalcOCROFFs_0.Text = "="
        Me._cmdCalcOCROFFs_0.UseVisualStyleBackColor = True
        '
        'txtZOCROffsetDOWN
        '
        Me.txtZOCROffsetDOWN.AcceptsReturn = True
        Me.txtZOCROffsetDOWN.Location = New System.Drawing.Point(117, 73)
        Me.txtZOCROffsetDOWN.MaxLength = 0
        Me.txtZOCROffsetDOWN.Name = "txtZOCROffsetDOWN"
        Me.txtZOCROffsetDOWN.Size = New System.Drawing.Size(65, 20)
        Me.txtZOCROffsetDOWN.TabIndex = 37
        Me.txtZOCROffsetDOWN.Text = "0"
        '
        'txtZOCROffsetUP
        '
        Me.txtZOCROffsetUP.AcceptsReturn = True
        Me.txtZOCROffsetUP.Location = New System.Drawing.Point(120, 74)
        Me.txtZOCROffsetUP.MaxLength = 0
        Me.txtZOCROffsetUP.Name = "txtZOCROffsetUP"
        Me.txtZOCROffsetUP.Size = New System.Drawing.Size(63, 20)
        Me.txtZOCROffsetUP.TabIndex = 36
        Me.txtZOCROffsetUP.Text = "0"
        '
        'txtYOCROffsetDOWN
        '
        Me.txtYOCROffsetDOWN.AcceptsReturn = True
        Me.txtYOCROffsetDOWN.Location = New System.Drawing.Point(117, 53)
        Me.txtYOCROffsetDOWN.MaxLength = 0
        Me.txtYOCROffsetDOWN.Name = "txtYOCROffsetDOWN"
        Me.txtYOCROffsetDOWN.Size = New System.Drawing.Size(65, 20)
        Me.txtYOCROffsetDOWN.TabIndex = 33
        Me.txtYOCROffsetDOWN.Text = "0"
        '
        'txtYOCROffsetUP
        '
        Me.txtYOCROffsetUP.AcceptsReturn = True
        Me.txtYOCROffsetUP.Location = New System.Drawing.Point(120, 54)
        Me.txtYOCROffsetUP.MaxLength = 0
        Me.txtYOCROffsetUP.Name = "txtYOCROffsetUP"
        Me.txtYOCROffsetUP.Size = New System.Drawing.Size(63, 20)
        Me.txtYOCROffsetUP.TabIndex = 32
        Me.txtYOCROffsetUP.Text = "0"
        '
        'txtUpLabel
        '
        Me.txtUpLabel.AcceptsReturn = True
        Me.txtUpLabel.Location = New System.Drawing.Point(97, 13)
        Me.txtUpLabel.MaxLength = 0
        Me.txtUpLabel.Name = "txtUpLabel"
        Me.txtUpLabel.Size = New System.Drawing.Size(86, 20)
        Me.txtUpLabel.TabIndex = 28
        '
        'txtDownLabel
        '
        Me.txtDownLabel.AcceptsReturn = True
        Me.txtDownLabel.Location = New System.Drawing.Point(90, 12)
        Me.txtDownLabel.MaxLength = 0
        Me.txtDownLabel.Name = "txtDownLabel"
        Me.txtDownLabel.Size = New System.Drawing.Size(92, 20)
        Me.txtDownLabel.TabIndex = 27
        '
        'txtOperatorDescription
        '
        Me.txtOperatorDescription.AcceptsReturn = True
        Me.txtOperatorDescription.Location = New System.Drawing.Point(128, 6)
        Me.txtOperatorDescription.MaxLength = 0
        Me.txtOperatorDescription.Name = "txtOperatorDescription"
        Me.txtOperatorDescription.Size = New System.Drawing.Size(157, 20)
        Me.txtOperatorDescription.TabIndex = 25
        Me.txtOperatorDescription.Text = "FEMTO SLIDER"
        '
        'txtSliderSizeZ
        '
        Me.txtSliderSizeZ.AcceptsReturn = True
        Me.txtSliderSizeZ.Location = New System.Drawing.Point(148, 71)
        Me.txtSliderSizeZ.MaxLength = 0
        Me.txtSliderSizeZ.Name = "txtSliderSizeZ"
        Me.txtSliderSizeZ.Size = New System.Drawing.Size(61, 20)
        Me.txtSliderSizeZ.TabIndex = 23
        Me.txtSliderSizeZ.Text = "305"
        '
        'txtSliderSizeY
        '
        Me.txtSliderSizeY.AcceptsReturn = True
        Me.txtSliderSizeY.Location = New System.Drawing.Point(148, 50)
        Me.txtSliderSizeY.MaxLength = 0
        Me.txtSliderSizeY.Name = "txtSliderSizeY"
        Me.txtSliderSizeY.Size = New System.Drawing.Size(61, 20)
        Me.txtSliderSizeY.TabIndex = 22
        Me.txtSliderSizeY.Text = "1016"
        '
        'txtSliderSizeX
        '
        Me.txtSliderSizeX.AcceptsReturn = True
        Me.txtSliderSizeX.Location = New System.Drawing.Point(148, 30)
        Me.txtSliderSizeX.MaxLength = 0
        Me.txtSliderSizeX.Name = "txtSliderSizeX"
        Me.txtSliderSizeX.Size = New System.Drawing.Size(61, 20)
        Me.txtSliderSizeX.TabIndex = 21
        Me.txtSliderSizeX.Text = "1270"
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(288, 240)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 34)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'chkPinReverse
        '
        Me.chkPinReverse.Location = New System.Drawing.Point(71, 216)
        Me.chkPinReverse.Name = "chkPinReverse"
        Me.chkPinReverse.Size = New System.Drawing.Size(245, 16)
        Me.chkPinReverse.TabIndex = 7
        Me.chkPinReverse.Text = "Add Pin Reverse Result (Set Normal Slope)"
        Me.chkPinReverse.UseVisualStyleBackColor = False
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(330, 240)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(67, 34)
        Me.cmdCloseForm.TabIndex = 6
        Me.cmdCloseForm.Text = "Close"
        '
        'cmbUpSlope
        '
        Me.cmbUpSlope.Location = New System.Drawing.Point(120, 94)
        Me.cmbUpSlope.Name = "cmbUpSlope"
        Me.cmbUpSlope.Size = New System.Drawing.Size(63, 21)
        Me.cmbUpSlope.TabIndex = 15
        '
        'cmbUpBiasDir
        '
        Me.cmbUpBiasDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUpBiasDir.Location = New System.Drawing.Point(120, 33)
        Me.cmbUpBiasDir.Name = "cmbUpBiasDir"
        Me.cmbUpBiasDir.Size = New System.Drawing.Size(63, 21)
        Me.cmbUpBiasDir.TabIndex = 14
        '
        'cmbDownBiasDir
        '
        Me.cmbDownBiasDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDownBiasDir.Location = New System.Drawing.Point(117, 32)
        Me.cmbDownBiasDir.Name = "cmbDownBiasDir"
        Me.cmbDownBiasDir.Size = New System.Drawing.Size(65, 21)
        Me.cmbDownBiasDir.TabIndex = 13
        '
        'cmbDownSlope
        '
        Me.cmbDownSlope.Location = New System.Drawing.Point(117, 93)
        Me.cmbDownSlope.Name = "cmbDownSlope"
        Me.cmbDownSlope.Size = New System.Drawing.Size(65, 21)
        Me.cmbDownSlope.TabIndex = 12
        '
        '_Label2_7
        '
        Me._Label2_7.AutoSize = True
        Me._Label2_7.Location = New System.Drawing.Point(1, 74)
        Me._Label2_7.Name = "_Label2_7"
        Me._Label2_7.Size = New System.Drawing.Size(71, 13)
        Me._Label2_7.TabIndex = 35
        Me._Label2_7.Text = "Z OCR Offset"
        Me._Label2_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_6
        '
        Me._Label2_6.AutoSize = True
        Me._Label2_6.Location = New System.Drawing.Point(6, 74)
        Me._Label2_6.Name = "_Label2_6"
        Me._Label2_6.Size = New System.Drawing.Size(71, 13)
        Me._Label2_6.TabIndex = 34
        Me._Label2_6.Text = "Z OCR Offset"
        Me._Label2_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_1
        '
        Me._Label2_1.AutoSize = True
        Me._Label2_1.Location = New System.Drawing.Point(1, 57)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.Size = New System.Drawing.Size(71, 13)
        Me._Label2_1.TabIndex = 31
        Me._Label2_1.Text = "Y OCR Offset"
        Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_0
        '
        Me._Label2_0.AutoSize = True
        Me._Label2_0.Location = New System.Drawing.Point(6, 56)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.Size = New System.Drawing.Size(71, 13)
        Me._Label2_0.TabIndex = 30
        Me._Label2_0.Text = "Y OCR Offset"
        Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label3_2
        '
        Me._Label3_2.AutoSize = True
        Me._Label3_2.Location = New System.Drawing.Point(3, 15)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.Size = New System.Drawing.Size(33, 13)
        Me._Label3_2.TabIndex = 29
        Me._Label3_2.Text = "Label"
        '
        '_Label3_1
        '
        Me._Label3_1.AutoSize = True
        Me._Label3_1.Location = New System.Drawing.Point(6, 15)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.Size = New System.Drawing.Size(33, 13)
        Me._Label3_1.TabIndex = 26
        Me._Label3_1.Text = "Label"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.Location = New System.Drawing.Point(6, 7)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.Size = New System.Drawing.Size(104, 13)
        Me._Label1_1.TabIndex = 24
        Me._Label1_1.Text = "Operator Description"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(130, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 18)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Z"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(130, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 18)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Y"
        '
        '_Label3_0
        '
        Me._Label3_0.Location = New System.Drawing.Point(130, 32)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.Size = New System.Drawing.Size(15, 18)
        Me._Label3_0.TabIndex = 18
        Me._Label3_0.Text = "X"
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.Location = New System.Drawing.Point(10, 34)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.Size = New System.Drawing.Size(90, 13)
        Me._Label1_0.TabIndex = 17
        Me._Label1_0.Text = "Slider Dimensions"
        '
        '_Label2_5
        '
        Me._Label2_5.AutoSize = True
        Me._Label2_5.Location = New System.Drawing.Point(6, 97)
        Me._Label2_5.Name = "_Label2_5"
        Me._Label2_5.Size = New System.Drawing.Size(70, 13)
        Me._Label2_5.TabIndex = 11
        Me._Label2_5.Text = "Normal Slope"
        Me._Label2_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_4
        '
        Me._Label2_4.AutoSize = True
        Me._Label2_4.Location = New System.Drawing.Point(6, 35)
        Me._Label2_4.Name = "_Label2_4"
        Me._Label2_4.Size = New System.Drawing.Size(72, 13)
        Me._Label2_4.TabIndex = 10
        Me._Label2_4.Text = "Bias Direction"
        Me._Label2_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_3
        '
        Me._Label2_3.AutoSize = True
        Me._Label2_3.Location = New System.Drawing.Point(1, 35)
        Me._Label2_3.Name = "_Label2_3"
        Me._Label2_3.Size = New System.Drawing.Size(72, 13)
        Me._Label2_3.TabIndex = 9
        Me._Label2_3.Text = "Bias Direction"
        Me._Label2_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_2
        '
        Me._Label2_2.AutoSize = True
        Me._Label2_2.Location = New System.Drawing.Point(1, 97)
        Me._Label2_2.Name = "_Label2_2"
        Me._Label2_2.Size = New System.Drawing.Size(70, 13)
        Me._Label2_2.TabIndex = 8
        Me._Label2_2.Text = "Normal Slope"
        Me._Label2_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDownLabel)
        Me.GroupBox1.Controls.Add(Me._Label2_4)
        Me.GroupBox1.Controls.Add(Me._cmdCalcOCROFFs_3)
        Me.GroupBox1.Controls.Add(Me._Label3_1)
        Me.GroupBox1.Controls.Add(Me._cmdCalcOCROFFs_2)
        Me.GroupBox1.Controls.Add(Me._Label2_0)
        Me.GroupBox1.Controls.Add(Me._Label2_6)
        Me.GroupBox1.Controls.Add(Me.cmbDownBiasDir)
        Me.GroupBox1.Controls.Add(Me.txtZOCROffsetDOWN)
        Me.GroupBox1.Controls.Add(Me.cmbDownSlope)
        Me.GroupBox1.Controls.Add(Me.txtYOCROffsetDOWN)
        Me.GroupBox1.Controls.Add(Me._Label2_5)
        Me.GroupBox1.Location = New System.Drawing.Point(207, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(190, 116)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "DOWN Slider"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtUpLabel)
        Me.GroupBox2.Controls.Add(Me._Label2_3)
        Me.GroupBox2.Controls.Add(Me._cmdCalcOCROFFs_1)
        Me.GroupBox2.Controls.Add(Me._Label3_2)
        Me.GroupBox2.Controls.Add(Me._cmdCalcOCROFFs_0)
        Me.GroupBox2.Controls.Add(Me._Label2_1)
        Me.GroupBox2.Controls.Add(Me.txtZOCROffsetUP)
        Me.GroupBox2.Controls.Add(Me._Label2_7)
        Me.GroupBox2.Controls.Add(Me.txtYOCROffsetUP)
        Me.GroupBox2.Controls.Add(Me.cmbUpSlope)
        Me.GroupBox2.Controls.Add(Me.cmbUpBiasDir)
        Me.GroupBox2.Controls.Add(Me._Label2_2)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(192, 116)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "UP Slider"
        '
        'frmSliderSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 285)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtOperatorDescription)
        Me.Controls.Add(Me.txtSliderSizeZ)
        Me.Controls.Add(Me.txtSliderSizeY)
        Me.Controls.Add(Me.txtSliderSizeX)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.chkPinReverse)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me._Label3_0)
        Me.Controls.Add(Me._Label1_0)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(171, 186)
        Me.Name = "frmSliderSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Slider Setup"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
