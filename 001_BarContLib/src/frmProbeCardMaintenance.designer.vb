<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProbeCardMaintenance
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
	Public WithEvents tmrRefresh As System.Windows.Forms.Timer
	Public WithEvents chkEnableCheck As System.Windows.Forms.CheckBox
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents cmdReset As System.Windows.Forms.Button
	Public WithEvents txtInterval As System.Windows.Forms.TextBox
	Public WithEvents txtActionString As System.Windows.Forms.TextBox
	Public WithEvents txtZHeightInc As System.Windows.Forms.TextBox
	Public WithEvents txtZHeightLimit As System.Windows.Forms.TextBox
	Public WithEvents txtVerSliders As System.Windows.Forms.TextBox
	Public WithEvents txtZHeightMin As System.Windows.Forms.TextBox
	Public WithEvents txtWarningMessage As System.Windows.Forms.TextBox
    Public WithEvents cmbTimeVars As System.Windows.Forms.ComboBox
    Public WithEvents cmbAction As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents frameMaintain As System.Windows.Forms.GroupBox
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents _Label12_0 As System.Windows.Forms.Label
	Public WithEvents _Label12_1 As System.Windows.Forms.Label
	Public WithEvents _Label12_2 As System.Windows.Forms.Label
	Public WithEvents _Label12_3 As System.Windows.Forms.Label
	Public WithEvents _Label12_4 As System.Windows.Forms.Label
	Public WithEvents _Label12_5 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_0 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_2 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_4 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_3 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_5 As System.Windows.Forms.Label
	Public WithEvents _lblLastMainten_1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProbeCardMaintenance))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
		Me.chkEnableCheck = New System.Windows.Forms.CheckBox()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.cmdCloseForm = New System.Windows.Forms.Button()
		Me.cmdReset = New System.Windows.Forms.Button()
		Me.frameMaintain = New System.Windows.Forms.GroupBox()
		Me.txtInterval = New System.Windows.Forms.TextBox()
		Me.txtActionString = New System.Windows.Forms.TextBox()
		Me.txtZHeightInc = New System.Windows.Forms.TextBox()
		Me.txtZHeightLimit = New System.Windows.Forms.TextBox()
		Me.txtVerSliders = New System.Windows.Forms.TextBox()
		Me.txtZHeightMin = New System.Windows.Forms.TextBox()
		Me.txtWarningMessage = New System.Windows.Forms.TextBox()
        Me.cmbTimeVars = New System.Windows.Forms.ComboBox
        Me.cmbAction = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.PBarSave = New System.Windows.Forms.ProgressBar()
		Me._Label12_0 = New System.Windows.Forms.Label()
		Me._Label12_1 = New System.Windows.Forms.Label()
		Me._Label12_2 = New System.Windows.Forms.Label()
		Me._Label12_3 = New System.Windows.Forms.Label()
		Me._Label12_4 = New System.Windows.Forms.Label()
		Me._Label12_5 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me._lblLastMainten_0 = New System.Windows.Forms.Label()
		Me._lblLastMainten_2 = New System.Windows.Forms.Label()
		Me._lblLastMainten_4 = New System.Windows.Forms.Label()
		Me._lblLastMainten_3 = New System.Windows.Forms.Label()
		Me._lblLastMainten_5 = New System.Windows.Forms.Label()
		Me._lblLastMainten_1 = New System.Windows.Forms.Label()
		Me.frameMaintain.SuspendLayout()
		Me.SuspendLayout()
		'
		'tmrRefresh
		'
		Me.tmrRefresh.Interval = 60000
		'
		'chkEnableCheck
		'
		Me.chkEnableCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEnableCheck.Location = New System.Drawing.Point(2, 2)
		Me.chkEnableCheck.Name = "chkEnableCheck"
		Me.chkEnableCheck.Size = New System.Drawing.Size(153, 19)
		Me.chkEnableCheck.TabIndex = 1
		Me.chkEnableCheck.Text = "Schedule Maintenence"
		Me.chkEnableCheck.UseVisualStyleBackColor = False
		'
		'cmdSave
		'
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
		Me.cmdSave.Location = New System.Drawing.Point(390, 198)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(37, 37)
		Me.cmdSave.TabIndex = 34
		Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdSave.UseVisualStyleBackColor = False
		'
		'cmdCloseForm
		'
		Me.cmdCloseForm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCloseForm.Location = New System.Drawing.Point(436, 198)
		Me.cmdCloseForm.Name = "cmdCloseForm"
		Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
		Me.cmdCloseForm.TabIndex = 33
		Me.cmdCloseForm.Text = "Close"
		Me.cmdCloseForm.UseVisualStyleBackColor = True
		'
		'cmdReset
		'
		Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReset.Location = New System.Drawing.Point(436, 130)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.Size = New System.Drawing.Size(65, 21)
		Me.cmdReset.TabIndex = 0
		Me.cmdReset.Text = "Reset"
		Me.cmdReset.UseVisualStyleBackColor = True
		'
		'frameMaintain
		'
		Me.frameMaintain.Controls.Add(Me.txtInterval)
		Me.frameMaintain.Controls.Add(Me.txtActionString)
		Me.frameMaintain.Controls.Add(Me.txtZHeightInc)
		Me.frameMaintain.Controls.Add(Me.txtZHeightLimit)
		Me.frameMaintain.Controls.Add(Me.txtVerSliders)
		Me.frameMaintain.Controls.Add(Me.txtZHeightMin)
		Me.frameMaintain.Controls.Add(Me.txtWarningMessage)
        Me.frameMaintain.Controls.Add(Me.cmbTimeVars)
        Me.frameMaintain.Controls.Add(Me.cmbAction)
		Me.frameMaintain.Controls.Add(Me.Label3)
		Me.frameMaintain.Controls.Add(Me.Label8)
		Me.frameMaintain.Controls.Add(Me.Label7)
		Me.frameMaintain.Controls.Add(Me.Label6)
		Me.frameMaintain.Controls.Add(Me.Label5)
		Me.frameMaintain.Controls.Add(Me.Label9)
		Me.frameMaintain.Controls.Add(Me.Label10)
		Me.frameMaintain.Controls.Add(Me.Label11)
		Me.frameMaintain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameMaintain.Location = New System.Drawing.Point(4, 6)
		Me.frameMaintain.Name = "frameMaintain"
		Me.frameMaintain.Padding = New System.Windows.Forms.Padding(0)
		Me.frameMaintain.Size = New System.Drawing.Size(381, 233)
		Me.frameMaintain.TabIndex = 2
		Me.frameMaintain.TabStop = False
		'
		'txtInterval
		'
		Me.txtInterval.AcceptsReturn = True
		Me.txtInterval.Location = New System.Drawing.Point(210, 16)
		Me.txtInterval.MaxLength = 0
		Me.txtInterval.Name = "txtInterval"
		Me.txtInterval.Size = New System.Drawing.Size(71, 20)
		Me.txtInterval.TabIndex = 9
		Me.txtInterval.Text = "Text1"
		'
		'txtActionString
		'
		Me.txtActionString.AcceptsReturn = True
		Me.txtActionString.Location = New System.Drawing.Point(166, 202)
		Me.txtActionString.MaxLength = 0
		Me.txtActionString.Name = "txtActionString"
		Me.txtActionString.Size = New System.Drawing.Size(207, 20)
		Me.txtActionString.TabIndex = 8
		'
		'txtZHeightInc
		'
		Me.txtZHeightInc.AcceptsReturn = True
		Me.txtZHeightInc.Location = New System.Drawing.Point(296, 92)
		Me.txtZHeightInc.MaxLength = 0
		Me.txtZHeightInc.Name = "txtZHeightInc"
		Me.txtZHeightInc.Size = New System.Drawing.Size(71, 20)
		Me.txtZHeightInc.TabIndex = 7
		Me.txtZHeightInc.Text = "Text1"
		'
		'txtZHeightLimit
		'
		Me.txtZHeightLimit.AcceptsReturn = True
		Me.txtZHeightLimit.Location = New System.Drawing.Point(158, 92)
		Me.txtZHeightLimit.MaxLength = 0
		Me.txtZHeightLimit.Name = "txtZHeightLimit"
		Me.txtZHeightLimit.Size = New System.Drawing.Size(71, 20)
		Me.txtZHeightLimit.TabIndex = 6
		Me.txtZHeightLimit.Text = "Text1"
		'
		'txtVerSliders
		'
		Me.txtVerSliders.AcceptsReturn = True
		Me.txtVerSliders.Location = New System.Drawing.Point(210, 38)
		Me.txtVerSliders.MaxLength = 0
		Me.txtVerSliders.Name = "txtVerSliders"
		Me.txtVerSliders.Size = New System.Drawing.Size(71, 20)
		Me.txtVerSliders.TabIndex = 5
		Me.txtVerSliders.Text = "Text1"
		'
		'txtZHeightMin
		'
		Me.txtZHeightMin.AcceptsReturn = True
		Me.txtZHeightMin.Location = New System.Drawing.Point(22, 92)
		Me.txtZHeightMin.MaxLength = 0
		Me.txtZHeightMin.Name = "txtZHeightMin"
		Me.txtZHeightMin.Size = New System.Drawing.Size(71, 20)
		Me.txtZHeightMin.TabIndex = 4
		Me.txtZHeightMin.Text = "Text1"
		'
		'txtWarningMessage
		'
		Me.txtWarningMessage.AcceptsReturn = True
		Me.txtWarningMessage.Location = New System.Drawing.Point(166, 128)
		Me.txtWarningMessage.MaxLength = 0
		Me.txtWarningMessage.Name = "txtWarningMessage"
		Me.txtWarningMessage.Size = New System.Drawing.Size(205, 20)
		Me.txtWarningMessage.TabIndex = 3
		Me.txtWarningMessage.Text = "Call Engineer."
		'
		'cmbTimeVars
		'
		Me.cmbTimeVars.Location = New System.Drawing.Point(296, 16)
		Me.cmbTimeVars.Name = "cmbTimeVars"
		Me.cmbTimeVars.Size = New System.Drawing.Size(79, 21)
		Me.cmbTimeVars.TabIndex = 19
		'
		'cmbAction
		'
		Me.cmbAction.Location = New System.Drawing.Point(4, 202)
		Me.cmbAction.Name = "cmbAction"
		Me.cmbAction.Size = New System.Drawing.Size(137, 21)
		Me.cmbAction.TabIndex = 11
		'
		'Label3
		'
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(12, 18)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(145, 15)
		Me.Label3.TabIndex = 18
		Me.Label3.Text = "Verification Frequency. Every"
		'
		'Label8
		'
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(172, 182)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(99, 15)
		Me.Label8.TabIndex = 17
		Me.Label8.Text = "Parameters"
		'
		'Label7
		'
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(6, 182)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(75, 15)
		Me.Label7.TabIndex = 16
		Me.Label7.Text = "Correct and"
		'
		'Label6
		'
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(288, 72)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(89, 15)
		Me.Label6.TabIndex = 15
		Me.Label6.Text = "ZHeight Increment"
		'
		'Label5
		'
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(156, 72)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(85, 15)
		Me.Label5.TabIndex = 14
		Me.Label5.Text = "ZHeight Max"
		'
		'Label9
		'
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(10, 40)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(191, 15)
		Me.Label9.TabIndex = 13
		Me.Label9.Text = "# Of Sliders to Try Before Taking Action"
		'
		'Label10
		'
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(20, 72)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(85, 15)
		Me.Label10.TabIndex = 12
		Me.Label10.Text = "ZHeight Min"
		'
		'Label11
		'
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(8, 134)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(115, 33)
		Me.Label11.TabIndex = 10
		Me.Label11.Text = "Display a Warning Message."
		'
		'PBarSave
		'
		Me.PBarSave.Location = New System.Drawing.Point(390, 178)
		Me.PBarSave.Name = "PBarSave"
		Me.PBarSave.Size = New System.Drawing.Size(115, 19)
		Me.PBarSave.TabIndex = 35
		Me.PBarSave.Visible = False
		'
		'_Label12_0
		'
		Me._Label12_0.AutoSize = True
		Me._Label12_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label12_0.Location = New System.Drawing.Point(392, 20)
		Me._Label12_0.Name = "_Label12_0"
		Me._Label12_0.Size = New System.Drawing.Size(38, 13)
		Me._Label12_0.TabIndex = 32
		Me._Label12_0.Text = "Sliders"
		'
		'_Label12_1
		'
		Me._Label12_1.AutoSize = True
		Me._Label12_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label12_1.Location = New System.Drawing.Point(392, 38)
		Me._Label12_1.Name = "_Label12_1"
		Me._Label12_1.Size = New System.Drawing.Size(28, 13)
		Me._Label12_1.TabIndex = 31
		Me._Label12_1.Text = "Bars"
		'
		'_Label12_2
		'
		Me._Label12_2.AutoSize = True
		Me._Label12_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label12_2.Location = New System.Drawing.Point(392, 58)
		Me._Label12_2.Name = "_Label12_2"
		Me._Label12_2.Size = New System.Drawing.Size(33, 13)
		Me._Label12_2.TabIndex = 30
		Me._Label12_2.Text = "Trays"
		'
		'_Label12_3
		'
		Me._Label12_3.AutoSize = True
		Me._Label12_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label12_3.Location = New System.Drawing.Point(392, 94)
		Me._Label12_3.Name = "_Label12_3"
		Me._Label12_3.Size = New System.Drawing.Size(35, 13)
		Me._Label12_3.TabIndex = 29
		Me._Label12_3.Text = "Hours"
		'
		'_Label12_4
		'
		Me._Label12_4.AutoSize = True
		Me._Label12_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label12_4.Location = New System.Drawing.Point(392, 76)
		Me._Label12_4.Name = "_Label12_4"
		Me._Label12_4.Size = New System.Drawing.Size(44, 13)
		Me._Label12_4.TabIndex = 28
		Me._Label12_4.Text = "Minutes"
		'
		'_Label12_5
		'
		Me._Label12_5.AutoSize = True
		Me._Label12_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label12_5.Location = New System.Drawing.Point(392, 112)
		Me._Label12_5.Name = "_Label12_5"
		Me._Label12_5.Size = New System.Drawing.Size(31, 13)
		Me._Label12_5.TabIndex = 27
		Me._Label12_5.Text = "Days"
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(450, 4)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(45, 13)
		Me.Label13.TabIndex = 26
		Me.Label13.Text = "Elapsed"
		'
		'_lblLastMainten_0
		'
		Me._lblLastMainten_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblLastMainten_0.Location = New System.Drawing.Point(436, 20)
		Me._lblLastMainten_0.Name = "_lblLastMainten_0"
		Me._lblLastMainten_0.Size = New System.Drawing.Size(65, 17)
		Me._lblLastMainten_0.TabIndex = 25
		'
		'_lblLastMainten_2
		'
		Me._lblLastMainten_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblLastMainten_2.Location = New System.Drawing.Point(436, 56)
		Me._lblLastMainten_2.Name = "_lblLastMainten_2"
		Me._lblLastMainten_2.Size = New System.Drawing.Size(65, 17)
		Me._lblLastMainten_2.TabIndex = 24
		'
		'_lblLastMainten_4
		'
		Me._lblLastMainten_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblLastMainten_4.Location = New System.Drawing.Point(436, 92)
		Me._lblLastMainten_4.Name = "_lblLastMainten_4"
		Me._lblLastMainten_4.Size = New System.Drawing.Size(65, 17)
		Me._lblLastMainten_4.TabIndex = 23
		'
		'_lblLastMainten_3
		'
		Me._lblLastMainten_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblLastMainten_3.Location = New System.Drawing.Point(436, 74)
		Me._lblLastMainten_3.Name = "_lblLastMainten_3"
		Me._lblLastMainten_3.Size = New System.Drawing.Size(65, 17)
		Me._lblLastMainten_3.TabIndex = 22
		'
		'_lblLastMainten_5
		'
		Me._lblLastMainten_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblLastMainten_5.Location = New System.Drawing.Point(436, 110)
		Me._lblLastMainten_5.Name = "_lblLastMainten_5"
		Me._lblLastMainten_5.Size = New System.Drawing.Size(65, 17)
		Me._lblLastMainten_5.TabIndex = 21
		'
		'_lblLastMainten_1
		'
		Me._lblLastMainten_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblLastMainten_1.Location = New System.Drawing.Point(436, 38)
		Me._lblLastMainten_1.Name = "_lblLastMainten_1"
		Me._lblLastMainten_1.Size = New System.Drawing.Size(65, 17)
		Me._lblLastMainten_1.TabIndex = 20
		'
		'frmProbeCardMaintenance
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(506, 241)
		Me.Controls.Add(Me.chkEnableCheck)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdCloseForm)
		Me.Controls.Add(Me.cmdReset)
		Me.Controls.Add(Me.frameMaintain)
		Me.Controls.Add(Me.PBarSave)
		Me.Controls.Add(Me._Label12_0)
		Me.Controls.Add(Me._Label12_1)
		Me.Controls.Add(Me._Label12_2)
		Me.Controls.Add(Me._Label12_3)
		Me.Controls.Add(Me._Label12_4)
		Me.Controls.Add(Me._Label12_5)
		Me.Controls.Add(Me.Label13)
		Me.Controls.Add(Me._lblLastMainten_0)
		Me.Controls.Add(Me._lblLastMainten_2)
		Me.Controls.Add(Me._lblLastMainten_4)
		Me.Controls.Add(Me._lblLastMainten_3)
		Me.Controls.Add(Me._lblLastMainten_5)
		Me.Controls.Add(Me._lblLastMainten_1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmProbeCardMaintenance"
		Me.Text = "Probe Card Maintenance"
		Me.frameMaintain.ResumeLayout(False)
		Me.frameMaintain.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
