<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMSG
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
	Public WithEvents _cmdProceed_2 As System.Windows.Forms.Button
	Public WithEvents _cmdProceed_1 As System.Windows.Forms.Button
	Public WithEvents _cmdProceed_0 As System.Windows.Forms.Button
	Public WithEvents lblMSG As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMSG))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._cmdProceed_2 = New System.Windows.Forms.Button
		Me._cmdProceed_1 = New System.Windows.Forms.Button
		Me._cmdProceed_0 = New System.Windows.Forms.Button
		Me.lblMSG = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'_cmdProceed_2
		'
		Me._cmdProceed_2.Location = New System.Drawing.Point(178, 93)
		Me._cmdProceed_2.Name = "_cmdProceed_2"
		Me._cmdProceed_2.Size = New System.Drawing.Size(77, 21)
		Me._cmdProceed_2.TabIndex = 2
		Me._cmdProceed_2.Text = "&Cancel"
		Me._cmdProceed_2.UseVisualStyleBackColor = True
		'
		'_cmdProceed_1
		'
		Me._cmdProceed_1.Location = New System.Drawing.Point(94, 93)
		Me._cmdProceed_1.Name = "_cmdProceed_1"
		Me._cmdProceed_1.Size = New System.Drawing.Size(77, 21)
		Me._cmdProceed_1.TabIndex = 1
		Me._cmdProceed_1.Text = "&No"
		Me._cmdProceed_1.UseVisualStyleBackColor = True
		'
		'_cmdProceed_0
		'
		Me._cmdProceed_0.Location = New System.Drawing.Point(10, 93)
		Me._cmdProceed_0.Name = "_cmdProceed_0"
		Me._cmdProceed_0.Size = New System.Drawing.Size(77, 21)
		Me._cmdProceed_0.TabIndex = 0
		Me._cmdProceed_0.Text = "&Yes"
		Me._cmdProceed_0.UseVisualStyleBackColor = True
		'
		'lblMSG
		'
		Me.lblMSG.AutoSize = True
		Me.lblMSG.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMSG.Location = New System.Drawing.Point(14, 9)
		Me.lblMSG.Name = "lblMSG"
		Me.lblMSG.Size = New System.Drawing.Size(49, 14)
		Me.lblMSG.TabIndex = 3
		Me.lblMSG.Text = "Label1"
		'
		'FrmMSG
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(271, 127)
		Me.Controls.Add(Me._cmdProceed_2)
		Me.Controls.Add(Me._cmdProceed_1)
		Me.Controls.Add(Me._cmdProceed_0)
		Me.Controls.Add(Me.lblMSG)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(309, 165)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmMSG"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "VELVOVO Low Level Motion Driver"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
