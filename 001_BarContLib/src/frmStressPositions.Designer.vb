<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStressPositions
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
	Public WithEvents cmdValidateBarSetup As System.Windows.Forms.Button
	Public WithEvents txtProbeHeightY As System.Windows.Forms.TextBox
	Public WithEvents txtMechSettling As System.Windows.Forms.TextBox
	Public WithEvents txtSafetyMargin As System.Windows.Forms.TextBox
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtZHeight As System.Windows.Forms.TextBox
	Public WithEvents txtProbeCardYLocation As System.Windows.Forms.TextBox
	Public WithEvents txtProbesHeight As System.Windows.Forms.TextBox
	Public WithEvents cmdCalcYProbePos As System.Windows.Forms.Button
	Public WithEvents cmdCalculateProbeHeight As System.Windows.Forms.Button
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
	Public WithEvents lblWarning As System.Windows.Forms.Label
	Public WithEvents Label21 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label19 As System.Windows.Forms.Label
	Public WithEvents lblHoldingHeight As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStressPositions))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtProbeCardYLocation = New System.Windows.Forms.TextBox
        Me.cmdCalcYProbePos = New System.Windows.Forms.Button
        Me.cmdCalculateProbeHeight = New System.Windows.Forms.Button
        Me.cmdValidateBarSetup = New System.Windows.Forms.Button
        Me.txtProbeHeightY = New System.Windows.Forms.TextBox
        Me.txtMechSettling = New System.Windows.Forms.TextBox
        Me.txtSafetyMargin = New System.Windows.Forms.TextBox
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtZHeight = New System.Windows.Forms.TextBox
        Me.txtProbesHeight = New System.Windows.Forms.TextBox
        Me.PBarSave = New System.Windows.Forms.ProgressBar
        Me.lblWarning = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblHoldingHeight = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtProbeCardYLocation
        '
        Me.txtProbeCardYLocation.AcceptsReturn = True
        Me.txtProbeCardYLocation.Location = New System.Drawing.Point(176, 60)
        Me.txtProbeCardYLocation.MaxLength = 0
        Me.txtProbeCardYLocation.Name = "txtProbeCardYLocation"
        Me.txtProbeCardYLocation.Size = New System.Drawing.Size(69, 20)
        Me.txtProbeCardYLocation.TabIndex = 3
        Me.txtProbeCardYLocation.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txtProbeCardYLocation, "Dont forget to take into account 1st head offset, defined in bar setup.")
        '
        'cmdCalcYProbePos
        '
        Me.cmdCalcYProbePos.Location = New System.Drawing.Point(251, 62)
        Me.cmdCalcYProbePos.Name = "cmdCalcYProbePos"
        Me.cmdCalcYProbePos.Size = New System.Drawing.Size(158, 31)
        Me.cmdCalcYProbePos.TabIndex = 1
        Me.cmdCalcYProbePos.Text = "Calculate Probe Y Location"
        Me.ToolTip1.SetToolTip(Me.cmdCalcYProbePos, "Warning! New procedure requires bar height to be set.")
        Me.cmdCalcYProbePos.UseVisualStyleBackColor = True
        '
        'cmdCalculateProbeHeight
        '
        Me.cmdCalculateProbeHeight.Location = New System.Drawing.Point(251, 12)
        Me.cmdCalculateProbeHeight.Name = "cmdCalculateProbeHeight"
        Me.cmdCalculateProbeHeight.Size = New System.Drawing.Size(158, 31)
        Me.cmdCalculateProbeHeight.TabIndex = 0
        Me.cmdCalculateProbeHeight.Text = "Calculate Probe Height"
        Me.ToolTip1.SetToolTip(Me.cmdCalculateProbeHeight, "Warning! New procedure requires bar height to be set.")
        Me.cmdCalculateProbeHeight.UseVisualStyleBackColor = True
        '
        'cmdValidateBarSetup
        '
        Me.cmdValidateBarSetup.Location = New System.Drawing.Point(251, 112)
        Me.cmdValidateBarSetup.Name = "cmdValidateBarSetup"
        Me.cmdValidateBarSetup.Size = New System.Drawing.Size(158, 31)
        Me.cmdValidateBarSetup.TabIndex = 16
        Me.cmdValidateBarSetup.Text = "Check Bar Length for Stress"
        Me.cmdValidateBarSetup.UseVisualStyleBackColor = True
        '
        'txtProbeHeightY
        '
        Me.txtProbeHeightY.AcceptsReturn = True
        Me.txtProbeHeightY.Location = New System.Drawing.Point(176, 82)
        Me.txtProbeHeightY.MaxLength = 0
        Me.txtProbeHeightY.Name = "txtProbeHeightY"
        Me.txtProbeHeightY.Size = New System.Drawing.Size(69, 20)
        Me.txtProbeHeightY.TabIndex = 14
        Me.txtProbeHeightY.Text = "0"
        '
        'txtMechSettling
        '
        Me.txtMechSettling.AcceptsReturn = True
        Me.txtMechSettling.Location = New System.Drawing.Point(176, 136)
        Me.txtMechSettling.MaxLength = 0
        Me.txtMechSettling.Name = "txtMechSettling"
        Me.txtMechSettling.Size = New System.Drawing.Size(69, 20)
        Me.txtMechSettling.TabIndex = 13
        Me.txtMechSettling.Text = "0"
        '
        'txtSafetyMargin
        '
        Me.txtSafetyMargin.AcceptsReturn = True
        Me.txtSafetyMargin.Location = New System.Drawing.Point(176, 114)
        Me.txtSafetyMargin.MaxLength = 0
        Me.txtSafetyMargin.Name = "txtSafetyMargin"
        Me.txtSafetyMargin.Size = New System.Drawing.Size(69, 20)
        Me.txtSafetyMargin.TabIndex = 11
        Me.txtSafetyMargin.Text = "0"
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(324, 170)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
        Me.cmdCloseForm.TabIndex = 9
        Me.cmdCloseForm.Text = "Close"
        Me.cmdCloseForm.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(278, 170)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtZHeight
        '
        Me.txtZHeight.AcceptsReturn = True
        Me.txtZHeight.Location = New System.Drawing.Point(176, 34)
        Me.txtZHeight.MaxLength = 0
        Me.txtZHeight.Name = "txtZHeight"
        Me.txtZHeight.Size = New System.Drawing.Size(69, 20)
        Me.txtZHeight.TabIndex = 4
        Me.txtZHeight.Text = "0"
        '
        'txtProbesHeight
        '
        Me.txtProbesHeight.AcceptsReturn = True
        Me.txtProbesHeight.Location = New System.Drawing.Point(176, 12)
        Me.txtProbesHeight.MaxLength = 0
        Me.txtProbesHeight.Name = "txtProbesHeight"
        Me.txtProbesHeight.Size = New System.Drawing.Size(69, 20)
        Me.txtProbesHeight.TabIndex = 2
        Me.txtProbesHeight.Text = "0"
        '
        'PBarSave
        '
        Me.PBarSave.Location = New System.Drawing.Point(278, 144)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(115, 25)
        Me.PBarSave.TabIndex = 17
        Me.PBarSave.Visible = False
        '
        'lblWarning
        '
        Me.lblWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWarning.Location = New System.Drawing.Point(10, 158)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(237, 55)
        Me.lblWarning.TabIndex = 18
        Me.lblWarning.Text = "Before detecting probe card position at stress, enable both channels (temporarily" & _
            ")."
        Me.lblWarning.Visible = False
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(6, 82)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 13)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "Probe Height @ Y"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 142)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Mechanical Settling Time (mS)"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Safety Margin "
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(6, 60)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(59, 17)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Y Location"
        '
        'lblHoldingHeight
        '
        Me.lblHoldingHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHoldingHeight.Location = New System.Drawing.Point(6, 8)
        Me.lblHoldingHeight.Name = "lblHoldingHeight"
        Me.lblHoldingHeight.Size = New System.Drawing.Size(79, 13)
        Me.lblHoldingHeight.TabIndex = 6
        Me.lblHoldingHeight.Text = "Probes Height"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "ZHeight"
        '
        'frmStressPositions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 215)
        Me.Controls.Add(Me.cmdValidateBarSetup)
        Me.Controls.Add(Me.txtProbeHeightY)
        Me.Controls.Add(Me.txtMechSettling)
        Me.Controls.Add(Me.txtSafetyMargin)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtZHeight)
        Me.Controls.Add(Me.txtProbeCardYLocation)
        Me.Controls.Add(Me.txtProbesHeight)
        Me.Controls.Add(Me.cmdCalcYProbePos)
        Me.Controls.Add(Me.cmdCalculateProbeHeight)
        Me.Controls.Add(Me.PBarSave)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.lblHoldingHeight)
        Me.Controls.Add(Me.Label2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmStressPositions"
        Me.Text = "ESD Stress Probe Card Menu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
