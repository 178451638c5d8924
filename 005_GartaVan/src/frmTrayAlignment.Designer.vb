<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrayAlignment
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
	Public WithEvents btnMoveRight As System.Windows.Forms.Button
	Public WithEvents btnMoveLeft As System.Windows.Forms.Button
	Public WithEvents cmdSet As System.Windows.Forms.Button
	Public WithEvents btnMoveOut As System.Windows.Forms.Button
	Public WithEvents btnMoveIn As System.Windows.Forms.Button
	Public WithEvents frmXYAlignment As System.Windows.Forms.GroupBox
	Public WithEvents cmbTrayCorner As System.Windows.Forms.ComboBox
	Public WithEvents cmbTrayNum As System.Windows.Forms.ComboBox
	Public WithEvents pctbox1 As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTrayAlignment))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmXYAlignment = New System.Windows.Forms.GroupBox()
        Me.btnMoveRight = New System.Windows.Forms.Button()
        Me.btnMoveLeft = New System.Windows.Forms.Button()
        Me.cmdSet = New System.Windows.Forms.Button()
        Me.btnMoveOut = New System.Windows.Forms.Button()
        Me.btnMoveIn = New System.Windows.Forms.Button()
        Me.cmbTrayCorner = New System.Windows.Forms.ComboBox()
        Me.cmbTrayNum = New System.Windows.Forms.ComboBox()
        Me.pctbox1 = New System.Windows.Forms.PictureBox()
        Me.frmXYAlignment.SuspendLayout()
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.Text = "Tray Alignment"
        Me.ClientSize = New System.Drawing.Size(202, 220)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Icon = CType(resources.GetObject("frmTrayAlignment.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmTrayAlignment"
        Me.frmXYAlignment.Text = "Move XY"
        Me.frmXYAlignment.Size = New System.Drawing.Size(189, 163)
        Me.frmXYAlignment.Location = New System.Drawing.Point(6, 54)
        Me.frmXYAlignment.TabIndex = 0
        Me.frmXYAlignment.Enabled = True
        Me.frmXYAlignment.Visible = True
        Me.frmXYAlignment.Padding = New System.Windows.Forms.Padding(0)
        Me.frmXYAlignment.Name = "frmXYAlignment"
        Me.btnMoveRight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMoveRight.Text = ">"
        Me.btnMoveRight.Size = New System.Drawing.Size(45, 47)
        Me.btnMoveRight.Location = New System.Drawing.Point(136, 62)
        Me.btnMoveRight.TabIndex = 5
        Me.btnMoveRight.TabStop = False
        Me.btnMoveRight.CausesValidation = True
        Me.btnMoveRight.Enabled = True
        Me.btnMoveRight.Name = "btnMoveRight"
        Me.btnMoveLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMoveLeft.Text = "<"
        Me.btnMoveLeft.Size = New System.Drawing.Size(45, 47)
        Me.btnMoveLeft.Location = New System.Drawing.Point(6, 62)
        Me.btnMoveLeft.TabIndex = 4
        Me.btnMoveLeft.TabStop = False
        Me.btnMoveLeft.CausesValidation = True
        Me.btnMoveLeft.Enabled = True
        Me.btnMoveLeft.Name = "btnMoveLeft"
        Me.cmdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSet.Text = "SET"
        Me.cmdSet.Size = New System.Drawing.Size(73, 47)
        Me.cmdSet.Location = New System.Drawing.Point(58, 62)
        Me.cmdSet.TabIndex = 3
        Me.cmdSet.CausesValidation = True
        Me.cmdSet.Enabled = True
        Me.cmdSet.TabStop = True
        Me.cmdSet.Name = "cmdSet"
        Me.btnMoveOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMoveOut.Text = "V"
        Me.btnMoveOut.Size = New System.Drawing.Size(45, 47)
        Me.btnMoveOut.Location = New System.Drawing.Point(72, 112)
        Me.btnMoveOut.TabIndex = 2
        Me.btnMoveOut.TabStop = False
        Me.btnMoveOut.CausesValidation = True
        Me.btnMoveOut.Enabled = True
        Me.btnMoveOut.Name = "btnMoveOut"
        Me.btnMoveIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMoveIn.Text = "^"
        Me.btnMoveIn.Size = New System.Drawing.Size(45, 47)
        Me.btnMoveIn.Location = New System.Drawing.Point(72, 12)
        Me.btnMoveIn.TabIndex = 1
        Me.btnMoveIn.TabStop = False
        Me.btnMoveIn.CausesValidation = True
        Me.btnMoveIn.Enabled = True
        Me.btnMoveIn.Name = "btnMoveIn"
        Me.cmbTrayCorner.Size = New System.Drawing.Size(187, 21)
        Me.cmbTrayCorner.Location = New System.Drawing.Point(6, 30)
        Me.cmbTrayCorner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrayCorner.TabIndex = 7
        Me.cmbTrayCorner.CausesValidation = True
        Me.cmbTrayCorner.Enabled = True
        Me.cmbTrayCorner.IntegralHeight = True
        Me.cmbTrayCorner.Sorted = False
        Me.cmbTrayCorner.TabStop = True
        Me.cmbTrayCorner.Visible = True
        Me.cmbTrayCorner.Name = "cmbTrayCorner"
        Me.cmbTrayNum.Size = New System.Drawing.Size(187, 21)
        Me.cmbTrayNum.Location = New System.Drawing.Point(6, 6)
        Me.cmbTrayNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrayNum.TabIndex = 6
        Me.cmbTrayNum.CausesValidation = True
        Me.cmbTrayNum.Enabled = True
        Me.cmbTrayNum.IntegralHeight = True
        Me.cmbTrayNum.Sorted = False
        Me.cmbTrayNum.TabStop = True
        Me.cmbTrayNum.Visible = True
        Me.cmbTrayNum.Name = "cmbTrayNum"
        Me.pctbox1.Size = New System.Drawing.Size(25, 23)
        Me.pctbox1.Location = New System.Drawing.Point(88, 128)
        Me.pctbox1.TabIndex = 8
        Me.pctbox1.Dock = System.Windows.Forms.DockStyle.None
        Me.pctbox1.CausesValidation = True
        Me.pctbox1.Enabled = True
        Me.pctbox1.TabStop = True
        Me.pctbox1.Visible = True
        Me.pctbox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.pctbox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctbox1.Name = "pctbox1"
        Me.Controls.Add(Me.frmXYAlignment)
        Me.Controls.Add(Me.cmbTrayCorner)
        Me.Controls.Add(Me.cmbTrayNum)
        Me.Controls.Add(Me.pctbox1)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveRight)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveLeft)
        Me.frmXYAlignment.Controls.Add(Me.cmdSet)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveOut)
        Me.frmXYAlignment.Controls.Add(Me.btnMoveIn)
        Me.frmXYAlignment.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
