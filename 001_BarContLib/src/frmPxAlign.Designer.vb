<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPxAlign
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
	Public WithEvents chkSaw As System.Windows.Forms.CheckBox
	Public WithEvents chkPxTestRandom As System.Windows.Forms.CheckBox
	Public WithEvents txtPxCycles As System.Windows.Forms.TextBox
	Public WithEvents cmdAbortPx As System.Windows.Forms.Button
	Public WithEvents txtPxTestTo As System.Windows.Forms.TextBox
	Public WithEvents txtPxTestFrom As System.Windows.Forms.TextBox
	Public WithEvents cmdTestPx As System.Windows.Forms.Button
	Public WithEvents lblCapCycles As System.Windows.Forms.Label
	Public WithEvents lblCapPosition As System.Windows.Forms.Label
	Public WithEvents fmePxStage As System.Windows.Forms.GroupBox
	Public WithEvents txtPxMaxOffs As System.Windows.Forms.TextBox
	Public WithEvents txtPxStep As System.Windows.Forms.TextBox
	Public WithEvents cmdPadSeek As System.Windows.Forms.Button
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	Public WithEvents Label26 As System.Windows.Forms.Label
	Public WithEvents fmePxPadSeek As System.Windows.Forms.GroupBox
	Public WithEvents lstSeekOutput As System.Windows.Forms.ListBox
	Public WithEvents cmdMoveToPxAlign As System.Windows.Forms.Button
	Public WithEvents txtMaxOffset As System.Windows.Forms.TextBox
	Public WithEvents cmbDetectionMethod As System.Windows.Forms.ComboBox
	Public WithEvents txtMinScore As System.Windows.Forms.TextBox
	Public WithEvents cmdPxAlign As System.Windows.Forms.Button
	Public WithEvents cmdShowTarget As System.Windows.Forms.Button
	Public WithEvents txtFoundPxProbe As System.Windows.Forms.TextBox
	Public WithEvents cmbPxChanLED As System.Windows.Forms.ComboBox
	Public WithEvents chkUseOPAforX As System.Windows.Forms.CheckBox
	Public WithEvents cmdRememberModel As System.Windows.Forms.Button
	Public WithEvents txtProbesTargetY As System.Windows.Forms.TextBox
	Public WithEvents chkEnableProbeAlign As System.Windows.Forms.CheckBox
	Public WithEvents txtProbeAlignScale As System.Windows.Forms.TextBox
	Public WithEvents cmdCalibrateUmScale As System.Windows.Forms.Button
	Public WithEvents PxLEDPercent As System.Windows.Forms.TextBox
	Public WithEvents cmbPxChannel As System.Windows.Forms.ComboBox
	Public WithEvents lblCapMaxOffset As System.Windows.Forms.Label
	Public WithEvents lblDetectionMethod As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents fmeMain As System.Windows.Forms.GroupBox
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
	Public WithEvents PBarSave As System.Windows.Forms.ProgressBar
    Friend WithEvents lblPxAlignWarning As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPxAlign))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtFoundPxProbe = New System.Windows.Forms.TextBox
        Me.fmePxStage = New System.Windows.Forms.GroupBox
        Me.chkSaw = New System.Windows.Forms.CheckBox
        Me.chkPxTestRandom = New System.Windows.Forms.CheckBox
        Me.txtPxCycles = New System.Windows.Forms.TextBox
        Me.cmdAbortPx = New System.Windows.Forms.Button
        Me.txtPxTestTo = New System.Windows.Forms.TextBox
        Me.txtPxTestFrom = New System.Windows.Forms.TextBox
        Me.cmdTestPx = New System.Windows.Forms.Button
        Me.lblCapCycles = New System.Windows.Forms.Label
        Me.lblCapPosition = New System.Windows.Forms.Label
        Me.fmePxPadSeek = New System.Windows.Forms.GroupBox
        Me.txtPxMaxOffs = New System.Windows.Forms.TextBox
        Me.txtPxStep = New System.Windows.Forms.TextBox
        Me.cmdPadSeek = New System.Windows.Forms.Button
        Me._Label2_0 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lstSeekOutput = New System.Windows.Forms.ListBox
        Me.fmeMain = New System.Windows.Forms.GroupBox
        Me.cmdMoveToPxAlign = New System.Windows.Forms.Button
        Me.txtMaxOffset = New System.Windows.Forms.TextBox
        Me.cmbDetectionMethod = New System.Windows.Forms.ComboBox
        Me.txtMinScore = New System.Windows.Forms.TextBox
        Me.cmdPxAlign = New System.Windows.Forms.Button
        Me.cmdShowTarget = New System.Windows.Forms.Button
        Me.cmbPxChanLED = New System.Windows.Forms.ComboBox
        Me.chkUseOPAforX = New System.Windows.Forms.CheckBox
        Me.cmdRememberModel = New System.Windows.Forms.Button
        Me.txtProbesTargetY = New System.Windows.Forms.TextBox
        Me.chkEnableProbeAlign = New System.Windows.Forms.CheckBox
        Me.txtProbeAlignScale = New System.Windows.Forms.TextBox
        Me.cmdCalibrateUmScale = New System.Windows.Forms.Button
        Me.PxLEDPercent = New System.Windows.Forms.TextBox
        Me.cmbPxChannel = New System.Windows.Forms.ComboBox
        Me.lblCapMaxOffset = New System.Windows.Forms.Label
        Me.lblDetectionMethod = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCloseForm = New System.Windows.Forms.Button
        Me.PBarSave = New System.Windows.Forms.ProgressBar
        Me.lblPxAlignWarning = New System.Windows.Forms.Label
        Me.fmePxStage.SuspendLayout()
        Me.fmePxPadSeek.SuspendLayout()
        Me.fmeMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFoundPxProbe
        '
        Me.txtFoundPxProbe.AcceptsReturn = True
        Me.txtFoundPxProbe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFoundPxProbe.Location = New System.Drawing.Point(166, 164)
        Me.txtFoundPxProbe.MaxLength = 0
        Me.txtFoundPxProbe.Name = "txtFoundPxProbe"
        Me.txtFoundPxProbe.Size = New System.Drawing.Size(55, 20)
        Me.txtFoundPxProbe.TabIndex = 16
        Me.txtFoundPxProbe.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txtFoundPxProbe, "Offset from target position")
        '
        'fmePxStage
        '
        Me.fmePxStage.Controls.Add(Me.chkSaw)
        Me.fmePxStage.Controls.Add(Me.chkPxTestRandom)
        Me.fmePxStage.Controls.Add(Me.txtPxCycles)
        Me.fmePxStage.Controls.Add(Me.cmdAbortPx)
        Me.fmePxStage.Controls.Add(Me.txtPxTestTo)
        Me.fmePxStage.Controls.Add(Me.txtPxTestFrom)
        Me.fmePxStage.Controls.Add(Me.cmdTestPx)
        Me.fmePxStage.Controls.Add(Me.lblCapCycles)
        Me.fmePxStage.Controls.Add(Me.lblCapPosition)
        Me.fmePxStage.Location = New System.Drawing.Point(234, 110)
        Me.fmePxStage.Name = "fmePxStage"
        Me.fmePxStage.Padding = New System.Windows.Forms.Padding(0)
        Me.fmePxStage.Size = New System.Drawing.Size(223, 99)
        Me.fmePxStage.TabIndex = 29
        Me.fmePxStage.TabStop = False
        Me.fmePxStage.Text = "Diagnostics Tests"
        '
        'chkSaw
        '
        Me.chkSaw.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSaw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaw.Location = New System.Drawing.Point(24, 68)
        Me.chkSaw.Name = "chkSaw"
        Me.chkSaw.Size = New System.Drawing.Size(51, 15)
        Me.chkSaw.TabIndex = 38
        Me.chkSaw.Text = "Saw"
        Me.chkSaw.UseVisualStyleBackColor = False
        '
        'chkPxTestRandom
        '
        Me.chkPxTestRandom.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPxTestRandom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPxTestRandom.Location = New System.Drawing.Point(8, 54)
        Me.chkPxTestRandom.Name = "chkPxTestRandom"
        Me.chkPxTestRandom.Size = New System.Drawing.Size(67, 15)
        Me.chkPxTestRandom.TabIndex = 37
        Me.chkPxTestRandom.Text = "Random"
        Me.chkPxTestRandom.UseVisualStyleBackColor = False
        '
        'txtPxCycles
        '
        Me.txtPxCycles.AcceptsReturn = True
        Me.txtPxCycles.Location = New System.Drawing.Point(62, 34)
        Me.txtPxCycles.MaxLength = 0
        Me.txtPxCycles.Name = "txtPxCycles"
        Me.txtPxCycles.Size = New System.Drawing.Size(41, 20)
        Me.txtPxCycles.TabIndex = 34
        Me.txtPxCycles.Text = "100"
        '
        'cmdAbortPx
        '
        Me.cmdAbortPx.Location = New System.Drawing.Point(156, 44)
        Me.cmdAbortPx.Name = "cmdAbortPx"
        Me.cmdAbortPx.Size = New System.Drawing.Size(59, 23)
        Me.cmdAbortPx.TabIndex = 33
        Me.cmdAbortPx.Text = "Abort"
        Me.cmdAbortPx.UseVisualStyleBackColor = True
        '
        'txtPxTestTo
        '
        Me.txtPxTestTo.AcceptsReturn = True
        Me.txtPxTestTo.Location = New System.Drawing.Point(106, 14)
        Me.txtPxTestTo.MaxLength = 0
        Me.txtPxTestTo.Name = "_txtPxPositions_1"
        Me.txtPxTestTo.Size = New System.Drawing.Size(41, 20)
        Me.txtPxTestTo.TabIndex = 32
        Me.txtPxTestTo.Text = "10"
        '
        'txtPxTestFrom
        '
        Me.txtPxTestFrom.AcceptsReturn = True
        Me.txtPxTestFrom.Location = New System.Drawing.Point(62, 14)
        Me.txtPxTestFrom.MaxLength = 0
        Me.txtPxTestFrom.Name = "_txtPxPositions_0"
        Me.txtPxTestFrom.Size = New System.Drawing.Size(41, 20)
        Me.txtPxTestFrom.TabIndex = 31
        Me.txtPxTestFrom.Text = "0"
        '
        'cmdTestPx
        '
        Me.cmdTestPx.Location = New System.Drawing.Point(156, 14)
        Me.cmdTestPx.Name = "cmdTestPx"
        Me.cmdTestPx.Size = New System.Drawing.Size(59, 23)
        Me.cmdTestPx.TabIndex = 30
        Me.cmdTestPx.Text = "Px Test"
        Me.cmdTestPx.UseVisualStyleBackColor = True
        '
        'lblCapCycles
        '
        Me.lblCapCycles.AutoSize = True
        Me.lblCapCycles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapCycles.Location = New System.Drawing.Point(26, 38)
        Me.lblCapCycles.Name = "lblCapCycles"
        Me.lblCapCycles.Size = New System.Drawing.Size(38, 13)
        Me.lblCapCycles.TabIndex = 36
        Me.lblCapCycles.Text = "Cycles"
        '
        'lblCapPosition
        '
        Me.lblCapPosition.AutoSize = True
        Me.lblCapPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapPosition.Location = New System.Drawing.Point(16, 16)
        Me.lblCapPosition.Name = "lblCapPosition"
        Me.lblCapPosition.Size = New System.Drawing.Size(49, 13)
        Me.lblCapPosition.TabIndex = 35
        Me.lblCapPosition.Text = "Positions"
        '
        'fmePxPadSeek
        '
        Me.fmePxPadSeek.Controls.Add(Me.txtPxMaxOffs)
        Me.fmePxPadSeek.Controls.Add(Me.txtPxStep)
        Me.fmePxPadSeek.Controls.Add(Me.cmdPadSeek)
        Me.fmePxPadSeek.Controls.Add(Me._Label2_0)
        Me.fmePxPadSeek.Controls.Add(Me.Label26)
        Me.fmePxPadSeek.Location = New System.Drawing.Point(234, 210)
        Me.fmePxPadSeek.Name = "fmePxPadSeek"
        Me.fmePxPadSeek.Padding = New System.Windows.Forms.Padding(0)
        Me.fmePxPadSeek.Size = New System.Drawing.Size(155, 99)
        Me.fmePxPadSeek.TabIndex = 21
        Me.fmePxPadSeek.TabStop = False
        Me.fmePxPadSeek.Text = "Px Pad Seek"
        '
        'txtPxMaxOffs
        '
        Me.txtPxMaxOffs.AcceptsReturn = True
        Me.txtPxMaxOffs.Location = New System.Drawing.Point(62, 18)
        Me.txtPxMaxOffs.MaxLength = 0
        Me.txtPxMaxOffs.Name = "txtPxMaxOffs"
        Me.txtPxMaxOffs.Size = New System.Drawing.Size(75, 20)
        Me.txtPxMaxOffs.TabIndex = 24
        Me.txtPxMaxOffs.Text = "30"
        '
        'txtPxStep
        '
        Me.txtPxStep.AcceptsReturn = True
        Me.txtPxStep.Location = New System.Drawing.Point(62, 38)
        Me.txtPxStep.MaxLength = 0
        Me.txtPxStep.Name = "txtPxStep"
        Me.txtPxStep.Size = New System.Drawing.Size(75, 20)
        Me.txtPxStep.TabIndex = 23
        Me.txtPxStep.Text = "1"
        '
        'cmdPadSeek
        '
        Me.cmdPadSeek.Location = New System.Drawing.Point(6, 64)
        Me.cmdPadSeek.Name = "cmdPadSeek"
        Me.cmdPadSeek.Size = New System.Drawing.Size(141, 31)
        Me.cmdPadSeek.TabIndex = 22
        Me.cmdPadSeek.Text = "Px Pad Seek"
        Me.cmdPadSeek.UseVisualStyleBackColor = True
        '
        '_Label2_0
        '
        Me._Label2_0.AutoSize = True
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_0.Location = New System.Drawing.Point(6, 22)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.Size = New System.Drawing.Size(58, 13)
        Me._Label2_0.TabIndex = 26
        Me._Label2_0.Text = "Max Offset"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(6, 42)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(44, 13)
        Me.Label26.TabIndex = 25
        Me.Label26.Text = "Px Step"
        '
        'lstSeekOutput
        '
        Me.lstSeekOutput.Location = New System.Drawing.Point(4, 278)
        Me.lstSeekOutput.Name = "lstSeekOutput"
        Me.lstSeekOutput.Size = New System.Drawing.Size(227, 82)
        Me.lstSeekOutput.TabIndex = 11
        '
        'fmeMain
        '
        Me.fmeMain.Controls.Add(Me.cmdMoveToPxAlign)
        Me.fmeMain.Controls.Add(Me.txtMaxOffset)
        Me.fmeMain.Controls.Add(Me.cmbDetectionMethod)
        Me.fmeMain.Controls.Add(Me.txtMinScore)
        Me.fmeMain.Controls.Add(Me.cmdPxAlign)
        Me.fmeMain.Controls.Add(Me.cmdShowTarget)
        Me.fmeMain.Controls.Add(Me.txtFoundPxProbe)
        Me.fmeMain.Controls.Add(Me.cmbPxChanLED)
        Me.fmeMain.Controls.Add(Me.chkUseOPAforX)
        Me.fmeMain.Controls.Add(Me.cmdRememberModel)
        Me.fmeMain.Controls.Add(Me.txtProbesTargetY)
        Me.fmeMain.Controls.Add(Me.chkEnableProbeAlign)
        Me.fmeMain.Controls.Add(Me.txtProbeAlignScale)
        Me.fmeMain.Controls.Add(Me.cmdCalibrateUmScale)
        Me.fmeMain.Controls.Add(Me.PxLEDPercent)
        Me.fmeMain.Controls.Add(Me.cmbPxChannel)
        Me.fmeMain.Controls.Add(Me.lblCapMaxOffset)
        Me.fmeMain.Controls.Add(Me.lblDetectionMethod)
        Me.fmeMain.Controls.Add(Me.Label1)
        Me.fmeMain.Controls.Add(Me.Label4)
        Me.fmeMain.Controls.Add(Me.Label3)
        Me.fmeMain.Location = New System.Drawing.Point(2, 4)
        Me.fmeMain.Name = "fmeMain"
        Me.fmeMain.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeMain.Size = New System.Drawing.Size(227, 271)
        Me.fmeMain.TabIndex = 2
        Me.fmeMain.TabStop = False
        Me.fmeMain.Text = "Settings"
        '
        'cmdMoveToPxAlign
        '
        Me.cmdMoveToPxAlign.Location = New System.Drawing.Point(62, 58)
        Me.cmdMoveToPxAlign.Name = "cmdMoveToPxAlign"
        Me.cmdMoveToPxAlign.Size = New System.Drawing.Size(113, 27)
        Me.cmdMoveToPxAlign.TabIndex = 41
        Me.cmdMoveToPxAlign.Text = "Prepare for PxAlign"
        Me.cmdMoveToPxAlign.UseVisualStyleBackColor = True
        '
        'txtMaxOffset
        '
        Me.txtMaxOffset.AcceptsReturn = True
        Me.txtMaxOffset.Location = New System.Drawing.Point(166, 248)
        Me.txtMaxOffset.MaxLength = 0
        Me.txtMaxOffset.Name = "txtMaxOffset"
        Me.txtMaxOffset.Size = New System.Drawing.Size(55, 20)
        Me.txtMaxOffset.TabIndex = 39
        Me.txtMaxOffset.Text = "0"
        '
        'cmbDetectionMethod
        '
        Me.cmbDetectionMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDetectionMethod.Items.AddRange(New Object() {"MaxRow", "Scan", "2PointScan"})
        Me.cmbDetectionMethod.Location = New System.Drawing.Point(166, 98)
        Me.cmbDetectionMethod.Name = "cmbDetectionMethod"
        Me.cmbDetectionMethod.Size = New System.Drawing.Size(55, 21)
        Me.cmbDetectionMethod.TabIndex = 28
        '
        'txtMinScore
        '
        Me.txtMinScore.AcceptsReturn = True
        Me.txtMinScore.Location = New System.Drawing.Point(166, 228)
        Me.txtMinScore.MaxLength = 0
        Me.txtMinScore.Name = "txtMinScore"
        Me.txtMinScore.Size = New System.Drawing.Size(55, 20)
        Me.txtMinScore.TabIndex = 19
        Me.txtMinScore.Text = "0"
        '
        'cmdPxAlign
        '
        Me.cmdPxAlign.Location = New System.Drawing.Point(8, 162)
        Me.cmdPxAlign.Name = "cmdPxAlign"
        Me.cmdPxAlign.Size = New System.Drawing.Size(153, 23)
        Me.cmdPxAlign.TabIndex = 17
        Me.cmdPxAlign.Text = "Find Blobs"
        Me.cmdPxAlign.UseVisualStyleBackColor = True
        '
        'cmdShowTarget
        '
        Me.cmdShowTarget.Location = New System.Drawing.Point(102, 140)
        Me.cmdShowTarget.Name = "cmdShowTarget"
        Me.cmdShowTarget.Size = New System.Drawing.Size(59, 23)
        Me.cmdShowTarget.TabIndex = 18
        Me.cmdShowTarget.Text = "Show"
        Me.cmdShowTarget.UseVisualStyleBackColor = True
        '
        'cmbPxChanLED
        '
        Me.cmbPxChanLED.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPxChanLED.Items.AddRange(New Object() {"none", "Align", "OCR", "SPARE", "Nozzle", "OCR 60", "OCR 150", "LED 7", "LED 8", "LED 9", "LED 10"})
        Me.cmbPxChanLED.Location = New System.Drawing.Point(166, 204)
        Me.cmbPxChanLED.Name = "cmbPxChanLED"
        Me.cmbPxChanLED.Size = New System.Drawing.Size(55, 21)
        Me.cmbPxChanLED.TabIndex = 13
        '
        'chkUseOPAforX
        '
        Me.chkUseOPAforX.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseOPAforX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOPAforX.Location = New System.Drawing.Point(12, 28)
        Me.chkUseOPAforX.Name = "chkUseOPAforX"
        Me.chkUseOPAforX.Size = New System.Drawing.Size(209, 15)
        Me.chkUseOPAforX.TabIndex = 12
        Me.chkUseOPAforX.Text = "Comp Pad Px Drift (OPA must be set up)"
        Me.chkUseOPAforX.UseVisualStyleBackColor = False
        '
        'cmdRememberModel
        '
        Me.cmdRememberModel.Location = New System.Drawing.Point(8, 140)
        Me.cmdRememberModel.Name = "cmdRememberModel"
        Me.cmdRememberModel.Size = New System.Drawing.Size(95, 23)
        Me.cmdRememberModel.TabIndex = 8
        Me.cmdRememberModel.Text = "Save Target"
        Me.cmdRememberModel.UseVisualStyleBackColor = True
        '
        'txtProbesTargetY
        '
        Me.txtProbesTargetY.AcceptsReturn = True
        Me.txtProbesTargetY.Location = New System.Drawing.Point(166, 142)
        Me.txtProbesTargetY.MaxLength = 0
        Me.txtProbesTargetY.Name = "txtProbesTargetY"
        Me.txtProbesTargetY.Size = New System.Drawing.Size(55, 20)
        Me.txtProbesTargetY.TabIndex = 7
        Me.txtProbesTargetY.Text = "0"
        '
        'chkEnableProbeAlign
        '
        Me.chkEnableProbeAlign.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnableProbeAlign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnableProbeAlign.Location = New System.Drawing.Point(12, 12)
        Me.chkEnableProbeAlign.Name = "chkEnableProbeAlign"
        Me.chkEnableProbeAlign.Size = New System.Drawing.Size(209, 17)
        Me.chkEnableProbeAlign.TabIndex = 6
        Me.chkEnableProbeAlign.Text = "Comp Probes Px Drift"
        Me.chkEnableProbeAlign.UseVisualStyleBackColor = False
        '
        'txtProbeAlignScale
        '
        Me.txtProbeAlignScale.AcceptsReturn = True
        Me.txtProbeAlignScale.Location = New System.Drawing.Point(166, 120)
        Me.txtProbeAlignScale.MaxLength = 0
        Me.txtProbeAlignScale.Name = "txtProbeAlignScale"
        Me.txtProbeAlignScale.Size = New System.Drawing.Size(55, 20)
        Me.txtProbeAlignScale.TabIndex = 5
        Me.txtProbeAlignScale.Text = "Text1"
        '
        'cmdCalibrateUmScale
        '
        Me.cmdCalibrateUmScale.Location = New System.Drawing.Point(8, 118)
        Me.cmdCalibrateUmScale.Name = "cmdCalibrateUmScale"
        Me.cmdCalibrateUmScale.Size = New System.Drawing.Size(153, 23)
        Me.cmdCalibrateUmScale.TabIndex = 4
        Me.cmdCalibrateUmScale.Text = "Calibrate um/pixel"
        Me.cmdCalibrateUmScale.UseVisualStyleBackColor = True
        '
        'PxLEDPercent
        '
        Me.PxLEDPercent.AcceptsReturn = True
        Me.PxLEDPercent.Location = New System.Drawing.Point(166, 184)
        Me.PxLEDPercent.MaxLength = 0
        Me.PxLEDPercent.Name = "PxLEDPercent"
        Me.PxLEDPercent.Size = New System.Drawing.Size(55, 20)
        Me.PxLEDPercent.TabIndex = 3
        Me.PxLEDPercent.Text = "0"
        '
        'cmbPxChannel
        '
        Me.cmbPxChannel.Location = New System.Drawing.Point(102, 204)
        Me.cmbPxChannel.Name = "cmbPxChannel"
        Me.cmbPxChannel.Size = New System.Drawing.Size(61, 21)
        Me.cmbPxChannel.TabIndex = 14
        '
        'lblCapMaxOffset
        '
        Me.lblCapMaxOffset.AutoSize = True
        Me.lblCapMaxOffset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapMaxOffset.Location = New System.Drawing.Point(86, 250)
        Me.lblCapMaxOffset.Name = "lblCapMaxOffset"
        Me.lblCapMaxOffset.Size = New System.Drawing.Size(81, 13)
        Me.lblCapMaxOffset.TabIndex = 40
        Me.lblCapMaxOffset.Text = "Max Offset (um)"
        '
        'lblDetectionMethod
        '
        Me.lblDetectionMethod.AutoSize = True
        Me.lblDetectionMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDetectionMethod.Location = New System.Drawing.Point(72, 102)
        Me.lblDetectionMethod.Name = "lblDetectionMethod"
        Me.lblDetectionMethod.Size = New System.Drawing.Size(92, 13)
        Me.lblDetectionMethod.TabIndex = 27
        Me.lblDetectionMethod.Text = "Detection Method"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(86, 232)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Accept Score %"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(30, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Channel/LED"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(106, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "LED Power"
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(350, 324)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(37, 37)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(396, 324)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(69, 37)
        Me.cmdCloseForm.TabIndex = 0
        Me.cmdCloseForm.Text = "Close"
        Me.cmdCloseForm.UseVisualStyleBackColor = True
        '
        'PBarSave
        '
        Me.PBarSave.Location = New System.Drawing.Point(352, 302)
        Me.PBarSave.Name = "PBarSave"
        Me.PBarSave.Size = New System.Drawing.Size(115, 19)
        Me.PBarSave.TabIndex = 10
        Me.PBarSave.Visible = False
        '
        'lblPxAlignWarning
        '
        Me.lblPxAlignWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPxAlignWarning.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblPxAlignWarning.Location = New System.Drawing.Point(234, 9)
        Me.lblPxAlignWarning.Name = "lblPxAlignWarning"
        Me.lblPxAlignWarning.Size = New System.Drawing.Size(221, 98)
        Me.lblPxAlignWarning.TabIndex = 30
        Me.lblPxAlignWarning.Text = "If you see this message then Barcont failed to find PxAlign option in your hardwa" & _
            "re config table. If this is in error, ensure PxAlign appears in the list higher " & _
            "up than Barcont."
        Me.lblPxAlignWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPxAlign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 368)
        Me.Controls.Add(Me.lblPxAlignWarning)
        Me.Controls.Add(Me.fmePxStage)
        Me.Controls.Add(Me.fmePxPadSeek)
        Me.Controls.Add(Me.lstSeekOutput)
        Me.Controls.Add(Me.fmeMain)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.PBarSave)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmPxAlign"
        Me.Text = "Probe Card Px Alignment"
        Me.fmePxStage.ResumeLayout(False)
        Me.fmePxStage.PerformLayout()
        Me.fmePxPadSeek.ResumeLayout(False)
        Me.fmePxPadSeek.PerformLayout()
        Me.fmeMain.ResumeLayout(False)
        Me.fmeMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
