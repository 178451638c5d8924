<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeatures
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
#End Region
	Public WithEvents _chkFeature_7 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFeature_6 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFeature_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFeature_3 As System.Windows.Forms.CheckBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents _chkFeature_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFeature_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFeature_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFeature_0 As System.Windows.Forms.CheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeatures))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._chkFeature_7 = New System.Windows.Forms.CheckBox()
		Me._chkFeature_6 = New System.Windows.Forms.CheckBox()
		Me._chkFeature_5 = New System.Windows.Forms.CheckBox()
		Me._chkFeature_3 = New System.Windows.Forms.CheckBox()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me._chkFeature_4 = New System.Windows.Forms.CheckBox()
		Me._chkFeature_2 = New System.Windows.Forms.CheckBox()
		Me._chkFeature_1 = New System.Windows.Forms.CheckBox()
		Me._chkFeature_0 = New System.Windows.Forms.CheckBox()
		Me.SuspendLayout()
		'
		'_chkFeature_7
		'
		Me._chkFeature_7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkFeature_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFeature_7.Location = New System.Drawing.Point(10, 123)
		Me._chkFeature_7.Name = "_chkFeature_7"
		Me._chkFeature_7.Size = New System.Drawing.Size(193, 16)
		Me._chkFeature_7.TabIndex = 9
		Me._chkFeature_7.Text = "[x80] Spline Encoder Correction"
		Me._chkFeature_7.UseVisualStyleBackColor = True
		'
		'_chkFeature_6
		'
		Me._chkFeature_6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkFeature_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFeature_6.Location = New System.Drawing.Point(10, 107)
		Me._chkFeature_6.Name = "_chkFeature_6"
		Me._chkFeature_6.Size = New System.Drawing.Size(193, 16)
		Me._chkFeature_6.TabIndex = 8
		Me._chkFeature_6.Text = "[x40] Sinusoidal Encoder Correction"
		Me._chkFeature_6.UseVisualStyleBackColor = True
		'
		'_chkFeature_5
		'
		Me._chkFeature_5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkFeature_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFeature_5.Location = New System.Drawing.Point(10, 91)
		Me._chkFeature_5.Name = "_chkFeature_5"
		Me._chkFeature_5.Size = New System.Drawing.Size(193, 16)
		Me._chkFeature_5.TabIndex = 7
		Me._chkFeature_5.Text = "[x20] Temperature Sensor"
		Me._chkFeature_5.UseVisualStyleBackColor = True
		'
		'_chkFeature_3
		'
		Me._chkFeature_3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkFeature_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFeature_3.Location = New System.Drawing.Point(10, 59)
		Me._chkFeature_3.Name = "_chkFeature_3"
		Me._chkFeature_3.Size = New System.Drawing.Size(193, 16)
		Me._chkFeature_3.TabIndex = 6
		Me._chkFeature_3.Text = "[x8] Use Positioner EEPROM"
		Me._chkFeature_3.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.Location = New System.Drawing.Point(268, 143)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(79, 25)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'cmdOK
		'
		Me.cmdOK.Location = New System.Drawing.Point(350, 143)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(79, 25)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'_chkFeature_4
		'
		Me._chkFeature_4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkFeature_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFeature_4.Location = New System.Drawing.Point(10, 75)
		Me._chkFeature_4.Name = "_chkFeature_4"
		Me._chkFeature_4.Size = New System.Drawing.Size(193, 16)
		Me._chkFeature_4.TabIndex = 3
		Me._chkFeature_4.Text = "[x10] OCR"
		Me._chkFeature_4.UseVisualStyleBackColor = True
		'
		'_chkFeature_2
		'
		Me._chkFeature_2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkFeature_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFeature_2.Location = New System.Drawing.Point(10, 43)
		Me._chkFeature_2.Name = "_chkFeature_2"
		Me._chkFeature_2.Size = New System.Drawing.Size(193, 16)
		Me._chkFeature_2.TabIndex = 2
		Me._chkFeature_2.Text = "[x4] Input Pressure Sense"
		Me._chkFeature_2.UseVisualStyleBackColor = True
		'
		'_chkFeature_1
		'
		Me._chkFeature_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkFeature_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFeature_1.Location = New System.Drawing.Point(10, 27)
		Me._chkFeature_1.Name = "_chkFeature_1"
		Me._chkFeature_1.Size = New System.Drawing.Size(193, 16)
		Me._chkFeature_1.TabIndex = 1
		Me._chkFeature_1.Text = "[x2] Cover Present"
		Me._chkFeature_1.UseVisualStyleBackColor = True
		'
		'_chkFeature_0
		'
		Me._chkFeature_0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._chkFeature_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFeature_0.Location = New System.Drawing.Point(10, 11)
		Me._chkFeature_0.Name = "_chkFeature_0"
		Me._chkFeature_0.Size = New System.Drawing.Size(193, 16)
		Me._chkFeature_0.TabIndex = 0
		Me._chkFeature_0.Text = "[x1] Slider 5 psi Valve Arrangement"
		Me._chkFeature_0.UseVisualStyleBackColor = True
		'
		'frmFeatures
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(434, 169)
		Me.Controls.Add(Me._chkFeature_7)
		Me.Controls.Add(Me._chkFeature_6)
		Me.Controls.Add(Me._chkFeature_5)
		Me.Controls.Add(Me._chkFeature_3)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me._chkFeature_4)
		Me.Controls.Add(Me._chkFeature_2)
		Me.Controls.Add(Me._chkFeature_1)
		Me.Controls.Add(Me._chkFeature_0)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmFeatures"
		Me.Text = "BlazerX5 Features"
		Me.ResumeLayout(False)

	End Sub
End Class
