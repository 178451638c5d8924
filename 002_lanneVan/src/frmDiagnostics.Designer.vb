<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmDiagnostics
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
	Public WithEvents chkServoMode As System.Windows.Forms.CheckBox
	Public WithEvents txtComPort As System.Windows.Forms.TextBox
	Public WithEvents txtRead As System.Windows.Forms.TextBox
	Public WithEvents txtWrite As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiagnostics))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkServoMode = New System.Windows.Forms.CheckBox()
        Me.cmbRead = New System.Windows.Forms.Button()
        Me.txtComPort = New System.Windows.Forms.TextBox()
        Me.cmdOpenPort = New System.Windows.Forms.Button()
        Me.txtRead = New System.Windows.Forms.TextBox()
        Me.cmbWrite = New System.Windows.Forms.Button()
        Me.txtWrite = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkServoMode
        '
        Me.chkServoMode.AutoSize = True
        Me.chkServoMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkServoMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkServoMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkServoMode.Location = New System.Drawing.Point(6, 11)
        Me.chkServoMode.Name = "chkServoMode"
        Me.chkServoMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkServoMode.Size = New System.Drawing.Size(84, 18)
        Me.chkServoMode.TabIndex = 6
        Me.chkServoMode.Text = "Servo Mode"
        Me.chkServoMode.UseVisualStyleBackColor = False
        '
        'cmbRead
        '
        Me.cmbRead.Location = New System.Drawing.Point(168, 93)
        Me.cmbRead.Name = "cmbRead"
        Me.cmbRead.Size = New System.Drawing.Size(97, 21)
        Me.cmbRead.TabIndex = 0
        Me.cmbRead.Text = "READ"
        '
        'txtComPort
        '
        Me.txtComPort.AcceptsReturn = True
        Me.txtComPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtComPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComPort.Location = New System.Drawing.Point(6, 45)
        Me.txtComPort.MaxLength = 0
        Me.txtComPort.Name = "txtComPort"
        Me.txtComPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComPort.Size = New System.Drawing.Size(159, 20)
        Me.txtComPort.TabIndex = 5
        Me.txtComPort.Text = "6"
        '
        'cmdOpenPort
        '
        Me.cmdOpenPort.Location = New System.Drawing.Point(168, 41)
        Me.cmdOpenPort.Name = "cmdOpenPort"
        Me.cmdOpenPort.Size = New System.Drawing.Size(97, 25)
        Me.cmdOpenPort.TabIndex = 4
        Me.cmdOpenPort.Text = "Connect"
        '
        'txtRead
        '
        Me.txtRead.AcceptsReturn = True
        Me.txtRead.BackColor = System.Drawing.SystemColors.Window
        Me.txtRead.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRead.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRead.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRead.Location = New System.Drawing.Point(6, 93)
        Me.txtRead.MaxLength = 0
        Me.txtRead.Name = "txtRead"
        Me.txtRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRead.Size = New System.Drawing.Size(159, 20)
        Me.txtRead.TabIndex = 3
        Me.txtRead.Text = "Text1"
        '
        'cmbWrite
        '
        Me.cmbWrite.Location = New System.Drawing.Point(168, 72)
        Me.cmbWrite.Name = "cmbWrite"
        Me.cmbWrite.Size = New System.Drawing.Size(97, 21)
        Me.cmbWrite.TabIndex = 2
        Me.cmbWrite.Text = "WRITE"
        '
        'txtWrite
        '
        Me.txtWrite.AcceptsReturn = True
        Me.txtWrite.BackColor = System.Drawing.SystemColors.Window
        Me.txtWrite.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWrite.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWrite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWrite.Location = New System.Drawing.Point(6, 72)
        Me.txtWrite.MaxLength = 0
        Me.txtWrite.Name = "txtWrite"
        Me.txtWrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWrite.Size = New System.Drawing.Size(159, 20)
        Me.txtWrite.TabIndex = 1
        Me.txtWrite.Text = "Text1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(58, 14)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "com port #"
        '
        'frmDiagnostics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(278, 123)
        Me.Controls.Add(Me.chkServoMode)
        Me.Controls.Add(Me.cmbRead)
        Me.Controls.Add(Me.txtComPort)
        Me.Controls.Add(Me.cmdOpenPort)
        Me.Controls.Add(Me.txtRead)
        Me.Controls.Add(Me.cmbWrite)
        Me.Controls.Add(Me.txtWrite)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmDiagnostics"
        Me.Text = "bellaRen PZT Stage Diagnostics"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmbRead As System.Windows.Forms.Button
    Private WithEvents cmdOpenPort As System.Windows.Forms.Button
    Private WithEvents cmbWrite As System.Windows.Forms.Button
#End Region
End Class
