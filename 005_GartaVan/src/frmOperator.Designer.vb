<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOperator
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
	Public WithEvents _sbOperator_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbOperator_Panel4 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents sbOperator As System.Windows.Forms.StatusStrip
	Public WithEvents _tbPushPin_Button1 As System.Windows.Forms.CheckBox
    Public WithEvents cmdHideArm As System.Windows.Forms.Button
    Public WithEvents Timer2 As System.Windows.Forms.Timer
    Public WithEvents _cmdMap_2 As System.Windows.Forms.Button
    Public WithEvents chkAlignProbeCard As System.Windows.Forms.CheckBox
    Public WithEvents cmdRestart As System.Windows.Forms.Button
    Public WithEvents cmdDetectProbes As System.Windows.Forms.Button
    Public WithEvents cmdAcceptProbeAlign As System.Windows.Forms.Button
    Public WithEvents _lblCHSlider_0 As System.Windows.Forms.Label
    Public WithEvents _lblCHSlider_1 As System.Windows.Forms.Label
    Public WithEvents _shpProbeAlign_0 As LEDIndicator
    Public WithEvents _shpProbeAlign_1 As LEDIndicator
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents lbldW As System.Windows.Forms.Label
    Public WithEvents fmeProbeAlign As System.Windows.Forms.GroupBox
    Public WithEvents tmrCurrentTray As System.Windows.Forms.Timer
    Public WithEvents pctTrayView As System.Windows.Forms.Panel
    Public WithEvents cmdConfirmAlignment As System.Windows.Forms.Button
    Public WithEvents _cmdLoad_1 As System.Windows.Forms.Button
    Public WithEvents _cmdLoad_0 As System.Windows.Forms.Button
    Public WithEvents _cmdUnload_1 As System.Windows.Forms.Button
    Public WithEvents _cmdUnload_0 As System.Windows.Forms.Button
    Public WithEvents _txtSliderX_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtSliderX_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtSliderY_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtSliderY_0 As System.Windows.Forms.TextBox
    Public WithEvents _cmbTrayNum_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cmbTrayNum_3 As System.Windows.Forms.ComboBox
    Public WithEvents chkAskOperator As System.Windows.Forms.CheckBox
    Public WithEvents chkReclasify As System.Windows.Forms.CheckBox
    Public WithEvents _cmbTrayNum_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cmdMap_0 As System.Windows.Forms.Button
    Public WithEvents cmdSelect As System.Windows.Forms.Button
    Public WithEvents cmbTestOutcome As System.Windows.Forms.ComboBox
    Public WithEvents _shpColorTray_0 As SquareIndicator
    Public WithEvents _lblSlidersSort_0 As System.Windows.Forms.Label
    Public WithEvents lblSingularPurpose As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents fmeSource As System.Windows.Forms.GroupBox
    Public WithEvents _cmbTrayNum_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cmdMap_1 As System.Windows.Forms.Button
    Public WithEvents _shpColorTray_1 As SquareIndicator
    Public WithEvents _lblSlidersSort_1 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents fmeDest As System.Windows.Forms.GroupBox
    Public WithEvents cmdSortBrowse As System.Windows.Forms.Button
    Public WithEvents chkUniqueIDs As System.Windows.Forms.CheckBox
    Public WithEvents lblFilePath As System.Windows.Forms.Label
    Public WithEvents fmeSortFile As System.Windows.Forms.GroupBox
    Public WithEvents cmbSortOption As System.Windows.Forms.ComboBox
    Public WithEvents cmdStartSort As System.Windows.Forms.Button
    Public WithEvents cmdAbortSort As System.Windows.Forms.Button
    Public WithEvents cmdCalibration As System.Windows.Forms.Button
    Public WithEvents cmdQuasi97Tech As System.Windows.Forms.Button
    Public WithEvents tmrSort As System.Windows.Forms.Timer
    Public WithEvents pbSort As System.Windows.Forms.ProgressBar
    Public WithEvents lstStatus As System.Windows.Forms.ListBox
    Public WithEvents _cmdLocateSlider_0 As System.Windows.Forms.Button
    Public WithEvents _cmdLocateSlider_1 As System.Windows.Forms.Button
    Public WithEvents cmbStartTest As System.Windows.Forms.Button
    Public WithEvents cmdRunOCRReject As System.Windows.Forms.Button
    Public WithEvents btnBias As System.Windows.Forms.CheckBox
    Public WithEvents cmdMainMenu As System.Windows.Forms.Button
    Public WithEvents lblTimeLeftS As System.Windows.Forms.Label
    Public WithEvents shpPock1 As LEDIndicator
    Public WithEvents lblSliderCH1 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents shpPock0 As LEDIndicator
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents _Label4_0 As System.Windows.Forms.Label
    Public WithEvents _Label4_2 As System.Windows.Forms.Label
    Public WithEvents TabMoreFeatures As System.Windows.Forms.TabControl
    Public WithEvents btnVideo As System.Windows.Forms.CheckBox
    Public WithEvents cmbBarType As System.Windows.Forms.ComboBox
    Public WithEvents shpHardwareFail As LEDIndicator
    Public WithEvents shpAlignCancel As LEDIndicator
    Public WithEvents lblBarType As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim _sbOperator_Panel1 As System.Windows.Forms.ToolStripStatusLabel
        Dim _sbOperator_Panel3 As System.Windows.Forms.ToolStripStatusLabel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOperator))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._cmdLocateSlider_0 = New System.Windows.Forms.Button()
        Me._cmdLocateSlider_1 = New System.Windows.Forms.Button()
        Me.sbOperator = New System.Windows.Forms.StatusStrip()
        Me._sbOperator_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbOperator_Panel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._tbPushPin_Button1 = New System.Windows.Forms.CheckBox()
        Me.cmdHideArm = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TabMoreFeatures = New System.Windows.Forms.TabControl()
        Me.tabProduction = New System.Windows.Forms.TabPage()
        Me.tbMapStatus = New System.Windows.Forms.TabControl()
        Me.tabMap = New System.Windows.Forms.TabPage()
        Me.pctTrayView = New System.Windows.Forms.Panel()
        Me.tabStatus = New System.Windows.Forms.TabPage()
        Me.lstStatus = New System.Windows.Forms.ListBox()
        Me.cmbStartTest = New System.Windows.Forms.Button()
        Me.lblTimeLeftS = New System.Windows.Forms.Label()
        Me.cmdRunOCRReject = New System.Windows.Forms.Button()
        Me.cmdConfirmAlignment = New System.Windows.Forms.Button()
        Me.tabSort = New System.Windows.Forms.TabPage()
        Me.fmeSortFile = New System.Windows.Forms.GroupBox()
        Me.cmdSortBrowse = New System.Windows.Forms.Button()
        Me.chkUniqueIDs = New System.Windows.Forms.CheckBox()
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.fmeSource = New System.Windows.Forms.GroupBox()
        Me._cmbTrayNum_0 = New System.Windows.Forms.ComboBox()
        Me._cmdMap_0 = New System.Windows.Forms.Button()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.cmbTestOutcome = New System.Windows.Forms.ComboBox()
        Me._lblSlidersSort_0 = New System.Windows.Forms.Label()
        Me.lblSingularPurpose = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me._shpColorTray_1 = New GartaVan.SquareIndicator()
        Me.fmeDest = New System.Windows.Forms.GroupBox()
        Me._cmbTrayNum_1 = New System.Windows.Forms.ComboBox()
        Me._cmdMap_1 = New System.Windows.Forms.Button()
        Me._lblSlidersSort_1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me._shpColorTray_0 = New GartaVan.SquareIndicator()
        Me.cmdStartSort = New System.Windows.Forms.Button()
        Me.cmdAbortSort = New System.Windows.Forms.Button()
        Me.pbSort = New System.Windows.Forms.ProgressBar()
        Me.chkReclasify = New System.Windows.Forms.CheckBox()
        Me.chkAskOperator = New System.Windows.Forms.CheckBox()
        Me.cmbSortOption = New System.Windows.Forms.ComboBox()
        Me.tabEngineer = New System.Windows.Forms.TabPage()
        Me._cmbTrayNum_3 = New System.Windows.Forms.ComboBox()
        Me._Label4_0 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSliderCH1 = New System.Windows.Forms.Label()
        Me._cmbTrayNum_2 = New System.Windows.Forms.ComboBox()
        Me._txtSliderY_0 = New System.Windows.Forms.TextBox()
        Me._Label4_2 = New System.Windows.Forms.Label()
        Me._txtSliderY_1 = New System.Windows.Forms.TextBox()
        Me._txtSliderX_0 = New System.Windows.Forms.TextBox()
        Me._cmdMap_2 = New System.Windows.Forms.Button()
        Me._txtSliderX_1 = New System.Windows.Forms.TextBox()
        Me._cmdUnload_0 = New System.Windows.Forms.Button()
        Me._cmdUnload_1 = New System.Windows.Forms.Button()
        Me._cmdLoad_0 = New System.Windows.Forms.Button()
        Me._cmdLoad_1 = New System.Windows.Forms.Button()
        Me.shpPock0 = New GartaVan.LEDIndicator()
        Me.shpPock1 = New GartaVan.LEDIndicator()
        Me.tabService = New System.Windows.Forms.TabPage()
        Me.chkAlignProbeCard = New System.Windows.Forms.CheckBox()
        Me.fmeProbeAlign = New System.Windows.Forms.GroupBox()
        Me._shpProbeAlign_1 = New GartaVan.LEDIndicator()
        Me.cmdRestart = New System.Windows.Forms.Button()
        Me.cmdDetectProbes = New System.Windows.Forms.Button()
        Me.cmdAcceptProbeAlign = New System.Windows.Forms.Button()
        Me._lblCHSlider_0 = New System.Windows.Forms.Label()
        Me._lblCHSlider_1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbldW = New System.Windows.Forms.Label()
        Me._shpProbeAlign_0 = New GartaVan.LEDIndicator()
        Me.cmdQuasi97Tech = New System.Windows.Forms.Button()
        Me.cmdCalibration = New System.Windows.Forms.Button()
        Me.btnBias = New System.Windows.Forms.CheckBox()
        Me.cmdMainMenu = New System.Windows.Forms.Button()
        Me.tmrCurrentTray = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSort = New System.Windows.Forms.Timer(Me.components)
        Me.btnVideo = New System.Windows.Forms.CheckBox()
        Me.cmbBarType = New System.Windows.Forms.ComboBox()
        Me.lblBarType = New System.Windows.Forms.Label()
        Me.NID = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.shpHardwareFail = New GartaVan.LEDIndicator()
        Me.shpAlignCancel = New GartaVan.LEDIndicator()
        _sbOperator_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        _sbOperator_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbOperator.SuspendLayout()
        Me.TabMoreFeatures.SuspendLayout()
        Me.tabProduction.SuspendLayout()
        Me.tbMapStatus.SuspendLayout()
        Me.tabMap.SuspendLayout()
        Me.tabStatus.SuspendLayout()
        Me.tabSort.SuspendLayout()
        Me.fmeSortFile.SuspendLayout()
        Me.fmeSource.SuspendLayout()
        Me.fmeDest.SuspendLayout()
        Me.tabEngineer.SuspendLayout()
        Me.tabService.SuspendLayout()
        Me.fmeProbeAlign.SuspendLayout()
        Me.SuspendLayout()
        '
        '_sbOperator_Panel1
        '
        _sbOperator_Panel1.AutoSize = False
        _sbOperator_Panel1.BorderSides = CType(((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.None), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        _sbOperator_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        _sbOperator_Panel1.Margin = New System.Windows.Forms.Padding(0)
        _sbOperator_Panel1.Name = "_sbOperator_Panel1"
        _sbOperator_Panel1.Size = New System.Drawing.Size(41, 22)
        _sbOperator_Panel1.Text = "Tray:"
        _sbOperator_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        _sbOperator_Panel1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        '_sbOperator_Panel3
        '
        _sbOperator_Panel3.AutoSize = False
        _sbOperator_Panel3.BorderSides = CType(((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.None), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        _sbOperator_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        _sbOperator_Panel3.Margin = New System.Windows.Forms.Padding(0)
        _sbOperator_Panel3.Name = "_sbOperator_Panel3"
        _sbOperator_Panel3.Size = New System.Drawing.Size(41, 22)
        _sbOperator_Panel3.Text = "Slider:"
        _sbOperator_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        _sbOperator_Panel3.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        '_cmdLocateSlider_0
        '
        Me._cmdLocateSlider_0.Image = CType(resources.GetObject("_cmdLocateSlider_0.Image"), System.Drawing.Image)
        Me._cmdLocateSlider_0.Location = New System.Drawing.Point(141, 43)
        Me._cmdLocateSlider_0.Name = "_cmdLocateSlider_0"
        Me._cmdLocateSlider_0.Size = New System.Drawing.Size(29, 25)
        Me._cmdLocateSlider_0.TabIndex = 88
        Me._cmdLocateSlider_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me._cmdLocateSlider_0, "Locate Next Slider")
        '
        '_cmdLocateSlider_1
        '
        Me._cmdLocateSlider_1.Image = CType(resources.GetObject("_cmdLocateSlider_1.Image"), System.Drawing.Image)
        Me._cmdLocateSlider_1.Location = New System.Drawing.Point(141, 19)
        Me._cmdLocateSlider_1.Name = "_cmdLocateSlider_1"
        Me._cmdLocateSlider_1.Size = New System.Drawing.Size(29, 25)
        Me._cmdLocateSlider_1.TabIndex = 89
        Me._cmdLocateSlider_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me._cmdLocateSlider_1, "Locate Next Slider")
        '
        'sbOperator
        '
        Me.sbOperator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {_sbOperator_Panel1, Me._sbOperator_Panel2, _sbOperator_Panel3, Me._sbOperator_Panel4})
        Me.sbOperator.Location = New System.Drawing.Point(0, 335)
        Me.sbOperator.Name = "sbOperator"
        Me.sbOperator.Size = New System.Drawing.Size(750, 22)
        Me.sbOperator.TabIndex = 9
        '
        '_sbOperator_Panel2
        '
        Me._sbOperator_Panel2.AutoSize = False
        Me._sbOperator_Panel2.BorderSides = CType(((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.None), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._sbOperator_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbOperator_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._sbOperator_Panel2.Name = "_sbOperator_Panel2"
        Me._sbOperator_Panel2.Size = New System.Drawing.Size(653, 22)
        Me._sbOperator_Panel2.Spring = True
        Me._sbOperator_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbOperator_Panel4
        '
        Me._sbOperator_Panel4.AutoSize = False
        Me._sbOperator_Panel4.BorderSides = CType(((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.None), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._sbOperator_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbOperator_Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me._sbOperator_Panel4.Name = "_sbOperator_Panel4"
        Me._sbOperator_Panel4.Size = New System.Drawing.Size(313, 22)
        Me._sbOperator_Panel4.Spring = True
        Me._sbOperator_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_tbPushPin_Button1
        '
        Me._tbPushPin_Button1.Appearance = System.Windows.Forms.Appearance.Button
        Me._tbPushPin_Button1.Image = My.Resources.Resources.pinicon
        Me._tbPushPin_Button1.Location = New System.Drawing.Point(0, 4)
        Me._tbPushPin_Button1.Name = "_tbPushPin_Button1"
        Me._tbPushPin_Button1.Size = New System.Drawing.Size(26, 24)
        Me._tbPushPin_Button1.TabIndex = 94
        '
        'cmdHideArm
        '
        Me.cmdHideArm.Location = New System.Drawing.Point(238, 2)
        Me.cmdHideArm.Name = "cmdHideArm"
        Me.cmdHideArm.Size = New System.Drawing.Size(101, 31)
        Me.cmdHideArm.TabIndex = 4
        Me.cmdHideArm.Text = "Hide Arm"
        '
        'Timer2
        '
        '
        'TabMoreFeatures
        '
        Me.TabMoreFeatures.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabMoreFeatures.Controls.Add(Me.tabProduction)
        Me.TabMoreFeatures.Controls.Add(Me.tabSort)
        Me.TabMoreFeatures.Controls.Add(Me.tabEngineer)
        Me.TabMoreFeatures.Controls.Add(Me.tabService)
        Me.TabMoreFeatures.Location = New System.Drawing.Point(0, 35)
        Me.TabMoreFeatures.Name = "TabMoreFeatures"
        Me.TabMoreFeatures.SelectedIndex = 0
        Me.TabMoreFeatures.Size = New System.Drawing.Size(750, 298)
        Me.TabMoreFeatures.TabIndex = 5
        '
        'tabProduction
        '
        Me.tabProduction.Controls.Add(Me.tbMapStatus)
        Me.tabProduction.Controls.Add(Me.cmbStartTest)
        Me.tabProduction.Controls.Add(Me.lblTimeLeftS)
        Me.tabProduction.Controls.Add(Me.cmdRunOCRReject)
        Me.tabProduction.Controls.Add(Me.cmdConfirmAlignment)
        Me.tabProduction.Location = New System.Drawing.Point(4, 22)
        Me.tabProduction.Name = "tabProduction"
        Me.tabProduction.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProduction.Size = New System.Drawing.Size(742, 272)
        Me.tabProduction.TabIndex = 0
        Me.tabProduction.Text = "Production"
        Me.tabProduction.UseVisualStyleBackColor = True
        '
        'tbMapStatus
        '
        Me.tbMapStatus.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.tbMapStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbMapStatus.Controls.Add(Me.tabMap)
        Me.tbMapStatus.Controls.Add(Me.tabStatus)
        Me.tbMapStatus.Location = New System.Drawing.Point(0, 0)
        Me.tbMapStatus.Multiline = True
        Me.tbMapStatus.Name = "tbMapStatus"
        Me.tbMapStatus.SelectedIndex = 0
        Me.tbMapStatus.Size = New System.Drawing.Size(643, 272)
        Me.tbMapStatus.TabIndex = 79
        '
        'tabMap
        '
        Me.tabMap.Controls.Add(Me.pctTrayView)
        Me.tabMap.Location = New System.Drawing.Point(4, 4)
        Me.tabMap.Name = "tabMap"
        Me.tabMap.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMap.Size = New System.Drawing.Size(616, 264)
        Me.tabMap.TabIndex = 1
        Me.tabMap.Text = "Tray Map"
        Me.tabMap.UseVisualStyleBackColor = True
        '
        'pctTrayView
        '
        Me.pctTrayView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctTrayView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctTrayView.Location = New System.Drawing.Point(3, 3)
        Me.pctTrayView.Name = "pctTrayView"
        Me.pctTrayView.Size = New System.Drawing.Size(610, 258)
        Me.pctTrayView.TabIndex = 53
        Me.pctTrayView.TabStop = True
        '
        'tabStatus
        '
        Me.tabStatus.Controls.Add(Me.lstStatus)
        Me.tabStatus.Location = New System.Drawing.Point(4, 4)
        Me.tabStatus.Name = "tabStatus"
        Me.tabStatus.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStatus.Size = New System.Drawing.Size(616, 264)
        Me.tabStatus.TabIndex = 0
        Me.tabStatus.Text = "Status"
        Me.tabStatus.UseVisualStyleBackColor = True
        '
        'lstStatus
        '
        Me.lstStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstStatus.Location = New System.Drawing.Point(3, 3)
        Me.lstStatus.Name = "lstStatus"
        Me.lstStatus.Size = New System.Drawing.Size(610, 258)
        Me.lstStatus.TabIndex = 77
        '
        'cmbStartTest
        '
        Me.cmbStartTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStartTest.Location = New System.Drawing.Point(649, 6)
        Me.cmbStartTest.Name = "cmbStartTest"
        Me.cmbStartTest.Size = New System.Drawing.Size(87, 31)
        Me.cmbStartTest.TabIndex = 76
        Me.cmbStartTest.Text = "Start Test"
        '
        'lblTimeLeftS
        '
        Me.lblTimeLeftS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimeLeftS.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeLeftS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimeLeftS.Location = New System.Drawing.Point(689, 252)
        Me.lblTimeLeftS.Name = "lblTimeLeftS"
        Me.lblTimeLeftS.Size = New System.Drawing.Size(47, 17)
        Me.lblTimeLeftS.TabIndex = 78
        Me.lblTimeLeftS.Text = "000.0"
        Me.lblTimeLeftS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdRunOCRReject
        '
        Me.cmdRunOCRReject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRunOCRReject.Location = New System.Drawing.Point(649, 37)
        Me.cmdRunOCRReject.Name = "cmdRunOCRReject"
        Me.cmdRunOCRReject.Size = New System.Drawing.Size(87, 31)
        Me.cmdRunOCRReject.TabIndex = 74
        Me.cmdRunOCRReject.Text = "Retest Rejects"
        '
        'cmdConfirmAlignment
        '
        Me.cmdConfirmAlignment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConfirmAlignment.Location = New System.Drawing.Point(649, 74)
        Me.cmdConfirmAlignment.Name = "cmdConfirmAlignment"
        Me.cmdConfirmAlignment.Size = New System.Drawing.Size(87, 31)
        Me.cmdConfirmAlignment.TabIndex = 52
        Me.cmdConfirmAlignment.Text = "Locate Trays"
        '
        'tabSort
        '
        Me.tabSort.Controls.Add(Me.fmeSortFile)
        Me.tabSort.Controls.Add(Me.fmeSource)
        Me.tabSort.Controls.Add(Me.fmeDest)
        Me.tabSort.Controls.Add(Me.cmdStartSort)
        Me.tabSort.Controls.Add(Me.cmdAbortSort)
        Me.tabSort.Controls.Add(Me.pbSort)
        Me.tabSort.Controls.Add(Me.chkReclasify)
        Me.tabSort.Controls.Add(Me.chkAskOperator)
        Me.tabSort.Controls.Add(Me.cmbSortOption)
        Me.tabSort.Location = New System.Drawing.Point(4, 22)
        Me.tabSort.Name = "tabSort"
        Me.tabSort.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSort.Size = New System.Drawing.Size(742, 272)
        Me.tabSort.TabIndex = 1
        Me.tabSort.Text = "Sort"
        Me.tabSort.UseVisualStyleBackColor = True
        '
        'fmeSortFile
        '
        Me.fmeSortFile.Controls.Add(Me.cmdSortBrowse)
        Me.fmeSortFile.Controls.Add(Me.chkUniqueIDs)
        Me.fmeSortFile.Controls.Add(Me.lblFilePath)
        Me.fmeSortFile.Location = New System.Drawing.Point(6, 145)
        Me.fmeSortFile.Name = "fmeSortFile"
        Me.fmeSortFile.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeSortFile.Size = New System.Drawing.Size(359, 43)
        Me.fmeSortFile.TabIndex = 33
        Me.fmeSortFile.TabStop = False
        Me.fmeSortFile.Text = "Sort File"
        '
        'cmdSortBrowse
        '
        Me.cmdSortBrowse.Location = New System.Drawing.Point(6, 14)
        Me.cmdSortBrowse.Name = "cmdSortBrowse"
        Me.cmdSortBrowse.Size = New System.Drawing.Size(55, 25)
        Me.cmdSortBrowse.TabIndex = 35
        Me.cmdSortBrowse.Text = "&Browse"
        '
        'chkUniqueIDs
        '
        Me.chkUniqueIDs.Checked = True
        Me.chkUniqueIDs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUniqueIDs.Location = New System.Drawing.Point(280, 18)
        Me.chkUniqueIDs.Name = "chkUniqueIDs"
        Me.chkUniqueIDs.Size = New System.Drawing.Size(73, 15)
        Me.chkUniqueIDs.TabIndex = 34
        Me.chkUniqueIDs.Text = "Unique IDs"
        '
        'lblFilePath
        '
        Me.lblFilePath.AutoSize = True
        Me.lblFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFilePath.Location = New System.Drawing.Point(64, 18)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(2, 15)
        Me.lblFilePath.TabIndex = 36
        '
        'fmeSource
        '
        Me.fmeSource.Controls.Add(Me._cmbTrayNum_0)
        Me.fmeSource.Controls.Add(Me._cmdMap_0)
        Me.fmeSource.Controls.Add(Me.cmdSelect)
        Me.fmeSource.Controls.Add(Me.cmbTestOutcome)
        Me.fmeSource.Controls.Add(Me._lblSlidersSort_0)
        Me.fmeSource.Controls.Add(Me.lblSingularPurpose)
        Me.fmeSource.Controls.Add(Me.Label5)
        Me.fmeSource.Controls.Add(Me._shpColorTray_1)
        Me.fmeSource.Location = New System.Drawing.Point(6, 38)
        Me.fmeSource.Name = "fmeSource"
        Me.fmeSource.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeSource.Size = New System.Drawing.Size(359, 63)
        Me.fmeSource.TabIndex = 17
        Me.fmeSource.TabStop = False
        Me.fmeSource.Text = "Source Tray(s)"
        '
        '_cmbTrayNum_0
        '
        Me._cmbTrayNum_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbTrayNum_0.Location = New System.Drawing.Point(6, 14)
        Me._cmbTrayNum_0.Name = "_cmbTrayNum_0"
        Me._cmbTrayNum_0.Size = New System.Drawing.Size(121, 21)
        Me._cmbTrayNum_0.TabIndex = 21
        '
        '_cmdMap_0
        '
        Me._cmdMap_0.Location = New System.Drawing.Point(164, 36)
        Me._cmdMap_0.Name = "_cmdMap_0"
        Me._cmdMap_0.Size = New System.Drawing.Size(71, 23)
        Me._cmdMap_0.TabIndex = 20
        Me._cmdMap_0.Text = "HAND PICK"
        '
        'cmdSelect
        '
        Me.cmdSelect.Location = New System.Drawing.Point(164, 12)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(71, 23)
        Me.cmdSelect.TabIndex = 19
        Me.cmdSelect.Text = "SELECT -->"
        '
        'cmbTestOutcome
        '
        Me.cmbTestOutcome.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTestOutcome.Items.AddRange(New Object() {"Tested"})
        Me.cmbTestOutcome.Location = New System.Drawing.Point(246, 12)
        Me.cmbTestOutcome.Name = "cmbTestOutcome"
        Me.cmbTestOutcome.Size = New System.Drawing.Size(109, 21)
        Me.cmbTestOutcome.TabIndex = 18
        '
        '_lblSlidersSort_0
        '
        Me._lblSlidersSort_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSlidersSort_0.Location = New System.Drawing.Point(312, 40)
        Me._lblSlidersSort_0.Name = "_lblSlidersSort_0"
        Me._lblSlidersSort_0.Size = New System.Drawing.Size(41, 17)
        Me._lblSlidersSort_0.TabIndex = 24
        Me._lblSlidersSort_0.Text = "888888 "
        Me._lblSlidersSort_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSingularPurpose
        '
        Me.lblSingularPurpose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSingularPurpose.Location = New System.Drawing.Point(6, 40)
        Me.lblSingularPurpose.Name = "lblSingularPurpose"
        Me.lblSingularPurpose.Size = New System.Drawing.Size(143, 15)
        Me.lblSingularPurpose.TabIndex = 23
        Me.lblSingularPurpose.Text = "NONE"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(274, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Total:"
        '
        '_shpColorTray_1
        '
        Me._shpColorTray_1.BorderSize = 1
        Me._shpColorTray_1.Checked = True
        Me._shpColorTray_1.FillColor = System.Drawing.Color.Lime
        Me._shpColorTray_1.ForeColor = System.Drawing.Color.DarkBlue
        Me._shpColorTray_1.Location = New System.Drawing.Point(133, 15)
        Me._shpColorTray_1.Name = "_shpColorTray_1"
        Me._shpColorTray_1.Size = New System.Drawing.Size(20, 20)
        Me._shpColorTray_1.TabIndex = 98
        Me._shpColorTray_1.TextBackColor = System.Drawing.Color.Black
        '
        'fmeDest
        '
        Me.fmeDest.Controls.Add(Me._cmbTrayNum_1)
        Me.fmeDest.Controls.Add(Me._cmdMap_1)
        Me.fmeDest.Controls.Add(Me._lblSlidersSort_1)
        Me.fmeDest.Controls.Add(Me.Label6)
        Me.fmeDest.Controls.Add(Me._shpColorTray_0)
        Me.fmeDest.Location = New System.Drawing.Point(6, 104)
        Me.fmeDest.Name = "fmeDest"
        Me.fmeDest.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDest.Size = New System.Drawing.Size(359, 41)
        Me.fmeDest.TabIndex = 26
        Me.fmeDest.TabStop = False
        Me.fmeDest.Text = "Destination Tray(s)"
        '
        '_cmbTrayNum_1
        '
        Me._cmbTrayNum_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbTrayNum_1.Location = New System.Drawing.Point(4, 14)
        Me._cmbTrayNum_1.Name = "_cmbTrayNum_1"
        Me._cmbTrayNum_1.Size = New System.Drawing.Size(121, 21)
        Me._cmbTrayNum_1.TabIndex = 28
        '
        '_cmdMap_1
        '
        Me._cmdMap_1.Location = New System.Drawing.Point(164, 12)
        Me._cmdMap_1.Name = "_cmdMap_1"
        Me._cmdMap_1.Size = New System.Drawing.Size(71, 23)
        Me._cmdMap_1.TabIndex = 27
        Me._cmdMap_1.Text = "VIEW MAP"
        '
        '_lblSlidersSort_1
        '
        Me._lblSlidersSort_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSlidersSort_1.Location = New System.Drawing.Point(312, 16)
        Me._lblSlidersSort_1.Name = "_lblSlidersSort_1"
        Me._lblSlidersSort_1.Size = New System.Drawing.Size(41, 17)
        Me._lblSlidersSort_1.TabIndex = 30
        Me._lblSlidersSort_1.Text = "888888 "
        Me._lblSlidersSort_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(274, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Empty:"
        '
        '_shpColorTray_0
        '
        Me._shpColorTray_0.BorderSize = 1
        Me._shpColorTray_0.Checked = True
        Me._shpColorTray_0.FillColor = System.Drawing.Color.Lime
        Me._shpColorTray_0.ForeColor = System.Drawing.Color.DarkTurquoise
        Me._shpColorTray_0.Location = New System.Drawing.Point(133, 15)
        Me._shpColorTray_0.Name = "_shpColorTray_0"
        Me._shpColorTray_0.Size = New System.Drawing.Size(20, 20)
        Me._shpColorTray_0.TabIndex = 97
        Me._shpColorTray_0.TextBackColor = System.Drawing.Color.Black
        '
        'cmdStartSort
        '
        Me.cmdStartSort.Location = New System.Drawing.Point(370, 46)
        Me.cmdStartSort.Name = "cmdStartSort"
        Me.cmdStartSort.Size = New System.Drawing.Size(69, 35)
        Me.cmdStartSort.TabIndex = 25
        Me.cmdStartSort.Text = "SORT!"
        '
        'cmdAbortSort
        '
        Me.cmdAbortSort.Location = New System.Drawing.Point(370, 85)
        Me.cmdAbortSort.Name = "cmdAbortSort"
        Me.cmdAbortSort.Size = New System.Drawing.Size(69, 33)
        Me.cmdAbortSort.TabIndex = 14
        Me.cmdAbortSort.Text = "ABORT"
        '
        'pbSort
        '
        Me.pbSort.Location = New System.Drawing.Point(332, 17)
        Me.pbSort.Name = "pbSort"
        Me.pbSort.Size = New System.Drawing.Size(107, 15)
        Me.pbSort.TabIndex = 16
        '
        'chkReclasify
        '
        Me.chkReclasify.AutoSize = True
        Me.chkReclasify.Location = New System.Drawing.Point(170, 7)
        Me.chkReclasify.Name = "chkReclasify"
        Me.chkReclasify.Size = New System.Drawing.Size(88, 17)
        Me.chkReclasify.TabIndex = 31
        Me.chkReclasify.Text = "Read Part ID"
        '
        'chkAskOperator
        '
        Me.chkAskOperator.AutoSize = True
        Me.chkAskOperator.Location = New System.Drawing.Point(170, 24)
        Me.chkAskOperator.Name = "chkAskOperator"
        Me.chkAskOperator.Size = New System.Drawing.Size(109, 17)
        Me.chkAskOperator.TabIndex = 15
        Me.chkAskOperator.Text = "Ask if ID is invalid"
        '
        'cmbSortOption
        '
        Me.cmbSortOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOption.Items.AddRange(New Object() {"Verify Slider Map", "Move Selected Sliders", "Sort By Part ID"})
        Me.cmbSortOption.Location = New System.Drawing.Point(12, 11)
        Me.cmbSortOption.Name = "cmbSortOption"
        Me.cmbSortOption.Size = New System.Drawing.Size(151, 21)
        Me.cmbSortOption.TabIndex = 32
        '
        'tabEngineer
        '
        Me.tabEngineer.Controls.Add(Me._cmbTrayNum_3)
        Me.tabEngineer.Controls.Add(Me._Label4_0)
        Me.tabEngineer.Controls.Add(Me.Label3)
        Me.tabEngineer.Controls.Add(Me.Label1)
        Me.tabEngineer.Controls.Add(Me.lblSliderCH1)
        Me.tabEngineer.Controls.Add(Me._cmdLocateSlider_1)
        Me.tabEngineer.Controls.Add(Me._cmdLocateSlider_0)
        Me.tabEngineer.Controls.Add(Me._cmbTrayNum_2)
        Me.tabEngineer.Controls.Add(Me._txtSliderY_0)
        Me.tabEngineer.Controls.Add(Me._Label4_2)
        Me.tabEngineer.Controls.Add(Me._txtSliderY_1)
        Me.tabEngineer.Controls.Add(Me._txtSliderX_0)
        Me.tabEngineer.Controls.Add(Me._cmdMap_2)
        Me.tabEngineer.Controls.Add(Me._txtSliderX_1)
        Me.tabEngineer.Controls.Add(Me._cmdUnload_0)
        Me.tabEngineer.Controls.Add(Me._cmdUnload_1)
        Me.tabEngineer.Controls.Add(Me._cmdLoad_0)
        Me.tabEngineer.Controls.Add(Me._cmdLoad_1)
        Me.tabEngineer.Controls.Add(Me.shpPock0)
        Me.tabEngineer.Controls.Add(Me.shpPock1)
        Me.tabEngineer.Location = New System.Drawing.Point(4, 22)
        Me.tabEngineer.Name = "tabEngineer"
        Me.tabEngineer.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEngineer.Size = New System.Drawing.Size(742, 272)
        Me.tabEngineer.TabIndex = 2
        Me.tabEngineer.Text = "Engineer"
        Me.tabEngineer.UseVisualStyleBackColor = True
        '
        '_cmbTrayNum_3
        '
        Me._cmbTrayNum_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbTrayNum_3.Location = New System.Drawing.Point(31, 20)
        Me._cmbTrayNum_3.Name = "_cmbTrayNum_3"
        Me._cmbTrayNum_3.Size = New System.Drawing.Size(107, 21)
        Me._cmbTrayNum_3.TabIndex = 37
        '
        '_Label4_0
        '
        Me._Label4_0.AutoSize = True
        Me._Label4_0.Location = New System.Drawing.Point(212, 3)
        Me._Label4_0.Name = "_Label4_0"
        Me._Label4_0.Size = New System.Drawing.Size(22, 13)
        Me._Label4_0.TabIndex = 47
        Me._Label4_0.Text = "Col"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(174, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Row"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "CH0"
        '
        'lblSliderCH1
        '
        Me.lblSliderCH1.AutoSize = True
        Me.lblSliderCH1.Location = New System.Drawing.Point(2, 23)
        Me.lblSliderCH1.Name = "lblSliderCH1"
        Me.lblSliderCH1.Size = New System.Drawing.Size(28, 13)
        Me.lblSliderCH1.TabIndex = 51
        Me.lblSliderCH1.Text = "CH1"
        '
        '_cmbTrayNum_2
        '
        Me._cmbTrayNum_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbTrayNum_2.Location = New System.Drawing.Point(31, 45)
        Me._cmbTrayNum_2.Name = "_cmbTrayNum_2"
        Me._cmbTrayNum_2.Size = New System.Drawing.Size(107, 21)
        Me._cmbTrayNum_2.TabIndex = 38
        '
        '_txtSliderY_0
        '
        Me._txtSliderY_0.AcceptsReturn = True
        Me._txtSliderY_0.Location = New System.Drawing.Point(215, 45)
        Me._txtSliderY_0.MaxLength = 0
        Me._txtSliderY_0.Name = "_txtSliderY_0"
        Me._txtSliderY_0.Size = New System.Drawing.Size(33, 20)
        Me._txtSliderY_0.TabIndex = 39
        Me._txtSliderY_0.Text = "1"
        Me._txtSliderY_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label4_2
        '
        Me._Label4_2.AutoSize = True
        Me._Label4_2.BackColor = System.Drawing.Color.Transparent
        Me._Label4_2.Location = New System.Drawing.Point(35, 4)
        Me._Label4_2.Name = "_Label4_2"
        Me._Label4_2.Size = New System.Drawing.Size(28, 13)
        Me._Label4_2.TabIndex = 7
        Me._Label4_2.Text = "Tray"
        '
        '_txtSliderY_1
        '
        Me._txtSliderY_1.AcceptsReturn = True
        Me._txtSliderY_1.Location = New System.Drawing.Point(215, 19)
        Me._txtSliderY_1.MaxLength = 0
        Me._txtSliderY_1.Name = "_txtSliderY_1"
        Me._txtSliderY_1.Size = New System.Drawing.Size(33, 20)
        Me._txtSliderY_1.TabIndex = 40
        Me._txtSliderY_1.Text = "2"
        Me._txtSliderY_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtSliderX_0
        '
        Me._txtSliderX_0.AcceptsReturn = True
        Me._txtSliderX_0.Location = New System.Drawing.Point(177, 45)
        Me._txtSliderX_0.MaxLength = 0
        Me._txtSliderX_0.Name = "_txtSliderX_0"
        Me._txtSliderX_0.Size = New System.Drawing.Size(33, 20)
        Me._txtSliderX_0.TabIndex = 41
        Me._txtSliderX_0.Text = "1"
        Me._txtSliderX_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_cmdMap_2
        '
        Me._cmdMap_2.Location = New System.Drawing.Point(31, 71)
        Me._cmdMap_2.Name = "_cmdMap_2"
        Me._cmdMap_2.Size = New System.Drawing.Size(107, 39)
        Me._cmdMap_2.TabIndex = 90
        Me._cmdMap_2.Text = "VIEW MAP"
        '
        '_txtSliderX_1
        '
        Me._txtSliderX_1.AcceptsReturn = True
        Me._txtSliderX_1.Location = New System.Drawing.Point(177, 19)
        Me._txtSliderX_1.MaxLength = 0
        Me._txtSliderX_1.Name = "_txtSliderX_1"
        Me._txtSliderX_1.Size = New System.Drawing.Size(33, 20)
        Me._txtSliderX_1.TabIndex = 42
        Me._txtSliderX_1.Text = "1"
        Me._txtSliderX_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_cmdUnload_0
        '
        Me._cmdUnload_0.Location = New System.Drawing.Point(363, 43)
        Me._cmdUnload_0.Name = "_cmdUnload_0"
        Me._cmdUnload_0.Size = New System.Drawing.Size(77, 25)
        Me._cmdUnload_0.TabIndex = 43
        Me._cmdUnload_0.Text = "Unload CH0"
        '
        '_cmdUnload_1
        '
        Me._cmdUnload_1.Location = New System.Drawing.Point(363, 15)
        Me._cmdUnload_1.Name = "_cmdUnload_1"
        Me._cmdUnload_1.Size = New System.Drawing.Size(77, 23)
        Me._cmdUnload_1.TabIndex = 44
        Me._cmdUnload_1.Text = "Unload CH1"
        '
        '_cmdLoad_0
        '
        Me._cmdLoad_0.Location = New System.Drawing.Point(257, 43)
        Me._cmdLoad_0.Name = "_cmdLoad_0"
        Me._cmdLoad_0.Size = New System.Drawing.Size(69, 25)
        Me._cmdLoad_0.TabIndex = 45
        Me._cmdLoad_0.Text = "Load CH0"
        '
        '_cmdLoad_1
        '
        Me._cmdLoad_1.Location = New System.Drawing.Point(257, 15)
        Me._cmdLoad_1.Name = "_cmdLoad_1"
        Me._cmdLoad_1.Size = New System.Drawing.Size(69, 23)
        Me._cmdLoad_1.TabIndex = 46
        Me._cmdLoad_1.Text = "Load CH1"
        '
        'shpPock0
        '
        Me.shpPock0.Checked = True
        Me.shpPock0.ForeColor = System.Drawing.Color.Lime
        Me.shpPock0.Location = New System.Drawing.Point(331, 46)
        Me.shpPock0.Name = "shpPock0"
        Me.shpPock0.Size = New System.Drawing.Size(18, 18)
        Me.shpPock0.TabIndex = 96
        '
        'shpPock1
        '
        Me.shpPock1.Checked = True
        Me.shpPock1.ForeColor = System.Drawing.Color.Lime
        Me.shpPock1.Location = New System.Drawing.Point(331, 17)
        Me.shpPock1.Name = "shpPock1"
        Me.shpPock1.Size = New System.Drawing.Size(18, 18)
        Me.shpPock1.TabIndex = 95
        '
        'tabService
        '
        Me.tabService.Controls.Add(Me.chkAlignProbeCard)
        Me.tabService.Controls.Add(Me.fmeProbeAlign)
        Me.tabService.Controls.Add(Me.cmdQuasi97Tech)
        Me.tabService.Controls.Add(Me.cmdCalibration)
        Me.tabService.Controls.Add(Me.btnBias)
        Me.tabService.Controls.Add(Me.cmdMainMenu)
        Me.tabService.Location = New System.Drawing.Point(4, 22)
        Me.tabService.Name = "tabService"
        Me.tabService.Padding = New System.Windows.Forms.Padding(3)
        Me.tabService.Size = New System.Drawing.Size(742, 272)
        Me.tabService.TabIndex = 3
        Me.tabService.Text = "Service"
        Me.tabService.UseVisualStyleBackColor = True
        '
        'chkAlignProbeCard
        '
        Me.chkAlignProbeCard.AutoSize = True
        Me.chkAlignProbeCard.Location = New System.Drawing.Point(34, 14)
        Me.chkAlignProbeCard.Name = "chkAlignProbeCard"
        Me.chkAlignProbeCard.Size = New System.Drawing.Size(105, 17)
        Me.chkAlignProbeCard.TabIndex = 79
        Me.chkAlignProbeCard.Text = "Align Probe Card"
        '
        'fmeProbeAlign
        '
        Me.fmeProbeAlign.Controls.Add(Me._shpProbeAlign_1)
        Me.fmeProbeAlign.Controls.Add(Me.cmdRestart)
        Me.fmeProbeAlign.Controls.Add(Me.cmdDetectProbes)
        Me.fmeProbeAlign.Controls.Add(Me.cmdAcceptProbeAlign)
        Me.fmeProbeAlign.Controls.Add(Me._lblCHSlider_0)
        Me.fmeProbeAlign.Controls.Add(Me._lblCHSlider_1)
        Me.fmeProbeAlign.Controls.Add(Me.Label9)
        Me.fmeProbeAlign.Controls.Add(Me.lbldW)
        Me.fmeProbeAlign.Controls.Add(Me._shpProbeAlign_0)
        Me.fmeProbeAlign.Location = New System.Drawing.Point(17, 29)
        Me.fmeProbeAlign.Name = "fmeProbeAlign"
        Me.fmeProbeAlign.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeProbeAlign.Size = New System.Drawing.Size(133, 143)
        Me.fmeProbeAlign.TabIndex = 80
        Me.fmeProbeAlign.TabStop = False
        Me.fmeProbeAlign.Visible = False
        '
        '_shpProbeAlign_1
        '
        Me._shpProbeAlign_1.Checked = True
        Me._shpProbeAlign_1.ForeColor = System.Drawing.Color.Lime
        Me._shpProbeAlign_1.Location = New System.Drawing.Point(104, 67)
        Me._shpProbeAlign_1.Name = "_shpProbeAlign_1"
        Me._shpProbeAlign_1.Size = New System.Drawing.Size(18, 18)
        Me._shpProbeAlign_1.TabIndex = 100
        '
        'cmdRestart
        '
        Me.cmdRestart.Location = New System.Drawing.Point(6, 112)
        Me.cmdRestart.Name = "cmdRestart"
        Me.cmdRestart.Size = New System.Drawing.Size(119, 25)
        Me.cmdRestart.TabIndex = 81
        Me.cmdRestart.Text = "Restart"
        '
        'cmdDetectProbes
        '
        Me.cmdDetectProbes.Location = New System.Drawing.Point(6, 18)
        Me.cmdDetectProbes.Name = "cmdDetectProbes"
        Me.cmdDetectProbes.Size = New System.Drawing.Size(119, 25)
        Me.cmdDetectProbes.TabIndex = 83
        Me.cmdDetectProbes.Text = "Detect"
        '
        'cmdAcceptProbeAlign
        '
        Me.cmdAcceptProbeAlign.Location = New System.Drawing.Point(6, 88)
        Me.cmdAcceptProbeAlign.Name = "cmdAcceptProbeAlign"
        Me.cmdAcceptProbeAlign.Size = New System.Drawing.Size(119, 25)
        Me.cmdAcceptProbeAlign.TabIndex = 82
        Me.cmdAcceptProbeAlign.Text = "Accept"
        '
        '_lblCHSlider_0
        '
        Me._lblCHSlider_0.Location = New System.Drawing.Point(6, 44)
        Me._lblCHSlider_0.Name = "_lblCHSlider_0"
        Me._lblCHSlider_0.Size = New System.Drawing.Size(57, 13)
        Me._lblCHSlider_0.TabIndex = 87
        Me._lblCHSlider_0.Text = "CH0"
        '
        '_lblCHSlider_1
        '
        Me._lblCHSlider_1.Location = New System.Drawing.Point(66, 44)
        Me._lblCHSlider_1.Name = "_lblCHSlider_1"
        Me._lblCHSlider_1.Size = New System.Drawing.Size(57, 13)
        Me._lblCHSlider_1.TabIndex = 86
        Me._lblCHSlider_1.Text = "CH1"
        Me._lblCHSlider_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(53, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 13)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "dW"
        '
        'lbldW
        '
        Me.lbldW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbldW.Location = New System.Drawing.Point(50, 70)
        Me.lbldW.Name = "lbldW"
        Me.lbldW.Size = New System.Drawing.Size(27, 15)
        Me.lbldW.TabIndex = 84
        Me.lbldW.Text = "40"
        Me.lbldW.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_shpProbeAlign_0
        '
        Me._shpProbeAlign_0.Checked = True
        Me._shpProbeAlign_0.ForeColor = System.Drawing.Color.Lime
        Me._shpProbeAlign_0.Location = New System.Drawing.Point(6, 67)
        Me._shpProbeAlign_0.Name = "_shpProbeAlign_0"
        Me._shpProbeAlign_0.Size = New System.Drawing.Size(18, 18)
        Me._shpProbeAlign_0.TabIndex = 99
        '
        'cmdQuasi97Tech
        '
        Me.cmdQuasi97Tech.Image = CType(resources.GetObject("cmdQuasi97Tech.Image"), System.Drawing.Image)
        Me.cmdQuasi97Tech.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdQuasi97Tech.Location = New System.Drawing.Point(234, 58)
        Me.cmdQuasi97Tech.Name = "cmdQuasi97Tech"
        Me.cmdQuasi97Tech.Size = New System.Drawing.Size(80, 67)
        Me.cmdQuasi97Tech.TabIndex = 11
        Me.cmdQuasi97Tech.Text = "TEST"
        Me.cmdQuasi97Tech.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdCalibration
        '
        Me.cmdCalibration.Image = CType(resources.GetObject("cmdCalibration.Image"), System.Drawing.Image)
        Me.cmdCalibration.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCalibration.Location = New System.Drawing.Point(320, 58)
        Me.cmdCalibration.Name = "cmdCalibration"
        Me.cmdCalibration.Size = New System.Drawing.Size(96, 67)
        Me.cmdCalibration.TabIndex = 10
        Me.cmdCalibration.Text = "CALIBRATION"
        Me.cmdCalibration.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnBias
        '
        Me.btnBias.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnBias.Image = CType(resources.GetObject("btnBias.Image"), System.Drawing.Image)
        Me.btnBias.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBias.Location = New System.Drawing.Point(234, 126)
        Me.btnBias.Name = "btnBias"
        Me.btnBias.Size = New System.Drawing.Size(182, 51)
        Me.btnBias.TabIndex = 13
        Me.btnBias.Text = "READ BIAS"
        Me.btnBias.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdMainMenu
        '
        Me.cmdMainMenu.Image = CType(resources.GetObject("cmdMainMenu.Image"), System.Drawing.Image)
        Me.cmdMainMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMainMenu.Location = New System.Drawing.Point(234, 14)
        Me.cmdMainMenu.Name = "cmdMainMenu"
        Me.cmdMainMenu.Size = New System.Drawing.Size(182, 43)
        Me.cmdMainMenu.TabIndex = 12
        Me.cmdMainMenu.Text = "Alignment (Main Menu)"
        Me.cmdMainMenu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrCurrentTray
        '
        Me.tmrCurrentTray.Enabled = True
        Me.tmrCurrentTray.Interval = 1000
        '
        'tmrSort
        '
        Me.tmrSort.Interval = 1
        '
        'btnVideo
        '
        Me.btnVideo.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnVideo.Location = New System.Drawing.Point(340, 2)
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.Size = New System.Drawing.Size(113, 31)
        Me.btnVideo.TabIndex = 2
        Me.btnVideo.Text = "Video"
        Me.btnVideo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbBarType
        '
        Me.cmbBarType.Location = New System.Drawing.Point(97, 8)
        Me.cmbBarType.Name = "cmbBarType"
        Me.cmbBarType.Size = New System.Drawing.Size(87, 21)
        Me.cmbBarType.TabIndex = 0
        '
        'lblBarType
        '
        Me.lblBarType.AutoSize = True
        Me.lblBarType.Location = New System.Drawing.Point(32, 11)
        Me.lblBarType.Name = "lblBarType"
        Me.lblBarType.Size = New System.Drawing.Size(60, 13)
        Me.lblBarType.TabIndex = 1
        Me.lblBarType.Text = "Slider Type"
        '
        'NID
        '
        Me.NID.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NID.BalloonTipText = "Click to open Barcont Operator menu"
        Me.NID.BalloonTipTitle = "Barcont"
        Me.NID.Icon = CType(resources.GetObject("NID.Icon"), System.Drawing.Icon)
        Me.NID.Text = "Barcont"
        Me.NID.Visible = True
        '
        'shpHardwareFail
        '
        Me.shpHardwareFail.Checked = True
        Me.shpHardwareFail.ForeColor = System.Drawing.Color.Red
        Me.shpHardwareFail.Location = New System.Drawing.Point(214, 11)
        Me.shpHardwareFail.Name = "shpHardwareFail"
        Me.shpHardwareFail.Size = New System.Drawing.Size(18, 18)
        Me.shpHardwareFail.TabIndex = 92
        '
        'shpAlignCancel
        '
        Me.shpAlignCancel.Checked = True
        Me.shpAlignCancel.ForeColor = System.Drawing.Color.Yellow
        Me.shpAlignCancel.Location = New System.Drawing.Point(194, 11)
        Me.shpAlignCancel.Name = "shpAlignCancel"
        Me.shpAlignCancel.Size = New System.Drawing.Size(18, 18)
        Me.shpAlignCancel.TabIndex = 93
        '
        'frmOperator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(750, 357)
        Me.Controls.Add(Me.sbOperator)
        Me.Controls.Add(Me.cmdHideArm)
        Me.Controls.Add(Me.TabMoreFeatures)
        Me.Controls.Add(Me.btnVideo)
        Me.Controls.Add(Me.cmbBarType)
        Me.Controls.Add(Me.shpHardwareFail)
        Me.Controls.Add(Me.shpAlignCancel)
        Me.Controls.Add(Me.lblBarType)
        Me.Controls.Add(Me._tbPushPin_Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(265, 408)
        Me.Name = "frmOperator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Operator Menu"
        Me.sbOperator.ResumeLayout(false)
        Me.sbOperator.PerformLayout
        Me.TabMoreFeatures.ResumeLayout(false)
        Me.tabProduction.ResumeLayout(false)
        Me.tbMapStatus.ResumeLayout(false)
        Me.tabMap.ResumeLayout(false)
        Me.tabStatus.ResumeLayout(false)
        Me.tabSort.ResumeLayout(false)
        Me.tabSort.PerformLayout
        Me.fmeSortFile.ResumeLayout(false)
        Me.fmeSortFile.PerformLayout
        Me.fmeSource.ResumeLayout(false)
        Me.fmeSource.PerformLayout
        Me.fmeDest.ResumeLayout(false)
        Me.fmeDest.PerformLayout
        Me.tabEngineer.ResumeLayout(false)
        Me.tabEngineer.PerformLayout
        Me.tabService.ResumeLayout(false)
        Me.tabService.PerformLayout
        Me.fmeProbeAlign.ResumeLayout(false)
        Me.fmeProbeAlign.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents tabProduction As System.Windows.Forms.TabPage
    Friend WithEvents tabSort As System.Windows.Forms.TabPage
    Friend WithEvents tabEngineer As System.Windows.Forms.TabPage
    Friend WithEvents tabService As System.Windows.Forms.TabPage
    Friend WithEvents NID As System.Windows.Forms.NotifyIcon
    Friend WithEvents tbMapStatus As System.Windows.Forms.TabControl
    Friend WithEvents tabStatus As System.Windows.Forms.TabPage
    Friend WithEvents tabMap As System.Windows.Forms.TabPage
#End Region 
End Class
