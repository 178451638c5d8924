<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputSN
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
	Public WithEvents cmdFindFocus As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents txtSNScore As System.Windows.Forms.TextBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents txtSN As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblReadSN As System.Windows.Forms.Label
	Public WithEvents lblSNInvalid As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblSN As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInputSN))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFindFocus = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtSNScore = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.txtSN = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblReadSN = New System.Windows.Forms.Label()
        Me.lblSNInvalid = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSN = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdFindFocus
        '
        Me.cmdFindFocus.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdFindFocus.Image = CType(resources.GetObject("cmdFindFocus.Image"), System.Drawing.Image)
        Me.cmdFindFocus.Location = New System.Drawing.Point(2, 78)
        Me.cmdFindFocus.Name = "cmdFindFocus"
        Me.cmdFindFocus.Size = New System.Drawing.Size(53, 37)
        Me.cmdFindFocus.TabIndex = 10
        Me.cmdFindFocus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindFocus.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(58, 78)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(63, 37)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'txtSNScore
        '
        Me.txtSNScore.AcceptsReturn = True
        Me.txtSNScore.Location = New System.Drawing.Point(68, 52)
        Me.txtSNScore.MaxLength = 0
        Me.txtSNScore.Name = "txtSNScore"
        Me.txtSNScore.Size = New System.Drawing.Size(47, 21)
        Me.txtSNScore.TabIndex = 5
        Me.txtSNScore.Text = "0"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(216, 78)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(73, 37)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(124, 78)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 37)
        Me.cmdNext.TabIndex = 2
        Me.cmdNext.Text = "Try Another"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'txtSN
        '
        Me.txtSN.AcceptsReturn = True
        Me.txtSN.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSN.Location = New System.Drawing.Point(120, 6)
        Me.txtSN.MaxLength = 0
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(167, 21)
        Me.txtSN.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(10, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Read Serial Number"
        '
        'lblReadSN
        '
        Me.lblReadSN.BackColor = System.Drawing.SystemColors.Info
        Me.lblReadSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReadSN.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReadSN.Location = New System.Drawing.Point(120, 30)
        Me.lblReadSN.Name = "lblReadSN"
        Me.lblReadSN.Size = New System.Drawing.Size(167, 21)
        Me.lblReadSN.TabIndex = 8
        '
        'lblSNInvalid
        '
        Me.lblSNInvalid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSNInvalid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSNInvalid.Location = New System.Drawing.Point(122, 54)
        Me.lblSNInvalid.Name = "lblSNInvalid"
        Me.lblSNInvalid.Size = New System.Drawing.Size(165, 21)
        Me.lblSNInvalid.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Score"
        '
        'lblSN
        '
        Me.lblSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSN.Location = New System.Drawing.Point(8, 10)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(105, 15)
        Me.lblSN.TabIndex = 1
        Me.lblSN.Text = "Serial Number (Guess)"
        '
        'frmInputSN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 121)
        Me.Controls.Add(Me.cmdFindFocus)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtSNScore)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.txtSN)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblReadSN)
        Me.Controls.Add(Me.lblSNInvalid)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSN)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(285, 216)
        Me.Name = "frmInputSN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Input Serial Number from the Screen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
