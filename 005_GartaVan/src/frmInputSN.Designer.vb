<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmInputSN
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
	Public WithEvents txtSN As System.Windows.Forms.TextBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtSNScore As System.Windows.Forms.TextBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblSN As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblSNInvalid As System.Windows.Forms.Label
	Public WithEvents lblReadSN As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInputSN))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSN = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtSNScore = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSN = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSNInvalid = New System.Windows.Forms.Label()
        Me.lblReadSN = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'txtSN
        '
        Me.txtSN.AutoSize = False
        Me.txtSN.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSN.Size = New System.Drawing.Size(163, 21)
        Me.txtSN.Location = New System.Drawing.Point(114, 6)
        Me.txtSN.TabIndex = 3
        Me.txtSN.AcceptsReturn = True
        Me.txtSN.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtSN.CausesValidation = True
        Me.txtSN.Enabled = True
        Me.txtSN.HideSelection = True
        Me.txtSN.ReadOnly = False
        Me.txtSN.Maxlength = 0
        Me.txtSN.MultiLine = False
        Me.txtSN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSN.TabStop = True
        Me.txtSN.Visible = True
        Me.txtSN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSN.Name = "txtSN"
        '
        'cmdOK
        '
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Text = "OK"
        Me.cmdOK.Size = New System.Drawing.Size(73, 31)
        Me.cmdOK.Location = New System.Drawing.Point(206, 78)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.CausesValidation = True
        Me.cmdOK.Enabled = True
        Me.cmdOK.TabStop = True
        Me.cmdOK.Name = "cmdOK"
        '
        'txtSNScore
        '
        Me.txtSNScore.AutoSize = False
        Me.txtSNScore.Size = New System.Drawing.Size(47, 21)
        Me.txtSNScore.Location = New System.Drawing.Point(58, 52)
        Me.txtSNScore.TabIndex = 1
        Me.txtSNScore.Text = "0"
        Me.txtSNScore.AcceptsReturn = True
        Me.txtSNScore.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtSNScore.CausesValidation = True
        Me.txtSNScore.Enabled = True
        Me.txtSNScore.HideSelection = True
        Me.txtSNScore.ReadOnly = False
        Me.txtSNScore.Maxlength = 0
        Me.txtSNScore.MultiLine = False
        Me.txtSNScore.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSNScore.TabStop = True
        Me.txtSNScore.Visible = True
        Me.txtSNScore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSNScore.Name = "txtSNScore"
        '
        'cmdCancel
        '
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Size = New System.Drawing.Size(77, 31)
        Me.cmdCancel.Location = New System.Drawing.Point(126, 78)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        '
        'Label2
        '
        Me.Label2.Text = "Read Serial Number"
        Me.Label2.Size = New System.Drawing.Size(101, 21)
        Me.Label2.Location = New System.Drawing.Point(4, 28)
        Me.Label2.TabIndex = 8
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.Enabled = True
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        '
        'lblSN
        '
        Me.lblSN.Text = "Serial Number (Guess)"
        Me.lblSN.Size = New System.Drawing.Size(105, 19)
        Me.lblSN.Location = New System.Drawing.Point(4, 8)
        Me.lblSN.TabIndex = 7
        Me.lblSN.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblSN.Enabled = True
        Me.lblSN.UseMnemonic = True
        Me.lblSN.Visible = True
        Me.lblSN.AutoSize = False
        Me.lblSN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSN.Name = "lblSN"
        '
        'Label1
        '
        Me.Label1.Text = "Score"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.Location = New System.Drawing.Point(6, 52)
        Me.Label1.TabIndex = 6
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Enabled = True
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = True
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'lblSNInvalid
        '
        Me.lblSNInvalid.Size = New System.Drawing.Size(165, 21)
        Me.lblSNInvalid.Location = New System.Drawing.Point(112, 54)
        Me.lblSNInvalid.TabIndex = 5
        Me.lblSNInvalid.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblSNInvalid.Enabled = True
        Me.lblSNInvalid.UseMnemonic = True
        Me.lblSNInvalid.Visible = True
        Me.lblSNInvalid.AutoSize = False
        Me.lblSNInvalid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSNInvalid.Name = "lblSNInvalid"
        '
        'lblReadSN
        '
        Me.lblReadSN.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReadSN.Size = New System.Drawing.Size(161, 21)
        Me.lblReadSN.Location = New System.Drawing.Point(116, 30)
        Me.lblReadSN.TabIndex = 4
        Me.lblReadSN.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblReadSN.Enabled = True
        Me.lblReadSN.UseMnemonic = True
        Me.lblReadSN.Visible = True
        Me.lblReadSN.AutoSize = False
        Me.lblReadSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReadSN.Name = "lblReadSN"
        '
        'frmInputSN
        '
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Input Serial Number from the Screen"
        Me.ClientSize = New System.Drawing.Size(282, 111)
        Me.Location = New System.Drawing.Point(285, 216)
        Me.Icon = CType(resources.GetObject("frmInputSN.Icon"), System.Drawing.Icon)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmInputSN"
        Me.Controls.Add(txtSN)
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(txtSNScore)
        Me.Controls.Add(cmdCancel)
        Me.Controls.Add(Label2)
        Me.Controls.Add(lblSN)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblSNInvalid)
        Me.Controls.Add(lblReadSN)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
