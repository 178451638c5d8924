<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmAlignment
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal [Disposing] As Boolean)
		If [Disposing] Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose([Disposing])
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents sdrYStep As System.Windows.Forms.TrackBar
	Public WithEvents cmdReset As System.Windows.Forms.Button
	Public WithEvents cmdProceed As System.Windows.Forms.Button
	Public WithEvents cmdAbortTest As System.Windows.Forms.Button
	Public WithEvents chkKeepOffset As System.Windows.Forms.CheckBox
	Public WithEvents lblTotalError As System.Windows.Forms.Label
	Public WithEvents lblReasonForMenu As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents _fmeYPos_0 As System.Windows.Forms.Panel
	Public WithEvents cmdProbeMoveOut As System.Windows.Forms.Button
	Public WithEvents cmdProbeMoveIn As System.Windows.Forms.Button
	Public WithEvents _lblYStepSize_0 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmAlignment))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdReset = New System.Windows.Forms.Button
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me._fmeYPos_0 = New System.Windows.Forms.Panel
		Me.cmdProbeMoveOut = New System.Windows.Forms.Button
		Me.cmdProbeMoveIn = New System.Windows.Forms.Button
		Me.sdrYStep = New System.Windows.Forms.TrackBar
		Me._lblYStepSize_0 = New System.Windows.Forms.Label
		Me.cmdProceed = New System.Windows.Forms.Button
		Me.cmdAbortTest = New System.Windows.Forms.Button
		Me.chkKeepOffset = New System.Windows.Forms.CheckBox
		Me.lblTotalError = New System.Windows.Forms.Label
		Me.lblReasonForMenu = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me._fmeYPos_0.SuspendLayout()
		CType(Me.sdrYStep, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdReset
		'
		Me.cmdReset.Location = New System.Drawing.Point(258, 93)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.Size = New System.Drawing.Size(89, 34)
		Me.cmdReset.TabIndex = 6
		Me.cmdReset.Text = "Retest"
		Me.ToolTip1.SetToolTip(Me.cmdReset, "The tester allows")
		'
		'Timer1
		'
		Me.Timer1.Interval = 200
		'
		'_fmeYPos_0
		'
		Me._fmeYPos_0.Controls.Add(Me.cmdProbeMoveOut)
		Me._fmeYPos_0.Controls.Add(Me.cmdProbeMoveIn)
		Me._fmeYPos_0.Controls.Add(Me.sdrYStep)
		Me._fmeYPos_0.Controls.Add(Me._lblYStepSize_0)
		Me._fmeYPos_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fmeYPos_0.Location = New System.Drawing.Point(2, 2)
		Me._fmeYPos_0.Name = "_fmeYPos_0"
		Me._fmeYPos_0.Size = New System.Drawing.Size(87, 125)
		Me._fmeYPos_0.TabIndex = 7
		Me._fmeYPos_0.Text = "Y Position"
		'
		'cmdProbeMoveOut
		'
		Me.cmdProbeMoveOut.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProbeMoveOut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProbeMoveOut.Image = CType(resources.GetObject("cmdProbeMoveOut.Image"), System.Drawing.Image)
		Me.cmdProbeMoveOut.Location = New System.Drawing.Point(47, 66)
		Me.cmdProbeMoveOut.Name = "cmdProbeMoveOut"
		Me.cmdProbeMoveOut.Size = New System.Drawing.Size(37, 31)
		Me.cmdProbeMoveOut.TabIndex = 9
		Me.cmdProbeMoveOut.Text = "^"
		Me.cmdProbeMoveOut.UseVisualStyleBackColor = False
		'
		'cmdProbeMoveIn
		'
		Me.cmdProbeMoveIn.Image = CType(resources.GetObject("cmdProbeMoveIn.Image"), System.Drawing.Image)
		Me.cmdProbeMoveIn.Location = New System.Drawing.Point(47, 17)
		Me.cmdProbeMoveIn.Name = "cmdProbeMoveIn"
		Me.cmdProbeMoveIn.Size = New System.Drawing.Size(37, 31)
		Me.cmdProbeMoveIn.TabIndex = 8
		Me.cmdProbeMoveIn.UseVisualStyleBackColor = False
		'
		'sdrYStep
		'
		Me.sdrYStep.Location = New System.Drawing.Point(6, 11)
		Me.sdrYStep.Name = "sdrYStep"
		Me.sdrYStep.Orientation = System.Windows.Forms.Orientation.Vertical
		Me.sdrYStep.Size = New System.Drawing.Size(45, 86)
		Me.sdrYStep.TabIndex = 10
		'
		'_lblYStepSize_0
		'
		Me._lblYStepSize_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblYStepSize_0.Location = New System.Drawing.Point(14, 104)
		Me._lblYStepSize_0.Name = "_lblYStepSize_0"
		Me._lblYStepSize_0.Size = New System.Drawing.Size(49, 14)
		Me._lblYStepSize_0.TabIndex = 11
		Me._lblYStepSize_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'cmdProceed
		'
		Me.cmdProceed.Location = New System.Drawing.Point(170, 93)
		Me.cmdProceed.Name = "cmdProceed"
		Me.cmdProceed.Size = New System.Drawing.Size(89, 34)
		Me.cmdProceed.TabIndex = 0
		Me.cmdProceed.Text = "Ignore"
		'
		'cmdAbortTest
		'
		Me.cmdAbortTest.Location = New System.Drawing.Point(95, 93)
		Me.cmdAbortTest.Name = "cmdAbortTest"
		Me.cmdAbortTest.Size = New System.Drawing.Size(76, 34)
		Me.cmdAbortTest.TabIndex = 5
		Me.cmdAbortTest.Text = "AbortTest"
		'
		'chkKeepOffset
		'
		Me.chkKeepOffset.AutoSize = True
		Me.chkKeepOffset.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkKeepOffset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKeepOffset.Location = New System.Drawing.Point(216, 71)
		Me.chkKeepOffset.Name = "chkKeepOffset"
		Me.chkKeepOffset.Size = New System.Drawing.Size(102, 17)
		Me.chkKeepOffset.TabIndex = 4
		Me.chkKeepOffset.Text = "Apply to All Bars"
		Me.chkKeepOffset.UseVisualStyleBackColor = False
		'
		'lblTotalError
		'
		Me.lblTotalError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblTotalError.Location = New System.Drawing.Point(302, 48)
		Me.lblTotalError.Name = "lblTotalError"
		Me.lblTotalError.Size = New System.Drawing.Size(46, 16)
		Me.lblTotalError.TabIndex = 3
		'
		'lblReasonForMenu
		'
		Me.lblReasonForMenu.BackColor = System.Drawing.Color.Transparent
		Me.lblReasonForMenu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblReasonForMenu.Location = New System.Drawing.Point(86, 6)
		Me.lblReasonForMenu.Name = "lblReasonForMenu"
		Me.lblReasonForMenu.Size = New System.Drawing.Size(259, 44)
		Me.lblReasonForMenu.TabIndex = 2
		Me.lblReasonForMenu.Text = "Quasi97 reports that N Parts in a row failed. Please confirm Bar/Probe Card align" & _
			"ment to continue."
		Me.lblReasonForMenu.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(218, 50)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(62, 13)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Total Offset"
		'
		'frmConfirmAlignment
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(351, 131)
		Me.Controls.Add(Me._fmeYPos_0)
		Me.Controls.Add(Me.cmdReset)
		Me.Controls.Add(Me.cmdProceed)
		Me.Controls.Add(Me.cmdAbortTest)
		Me.Controls.Add(Me.chkKeepOffset)
		Me.Controls.Add(Me.lblTotalError)
		Me.Controls.Add(Me.lblReasonForMenu)
		Me.Controls.Add(Me.Label1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmConfirmAlignment"
		Me.Text = "Barcont Alignment Confirmation Menu"
		Me._fmeYPos_0.ResumeLayout(False)
		Me._fmeYPos_0.PerformLayout()
		CType(Me.sdrYStep, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
