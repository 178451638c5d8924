<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTray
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
	Public WithEvents txtCoverDetectOffset As System.Windows.Forms.TextBox
	Public WithEvents txtEvenSliderYOffset As System.Windows.Forms.TextBox
	Public WithEvents txtEvenSliderXOffset As System.Windows.Forms.TextBox
	Public WithEvents chkLocateX As System.Windows.Forms.CheckBox
	Public WithEvents cmbPickupSeq As System.Windows.Forms.ComboBox
	Public WithEvents cmbTrayType As System.Windows.Forms.ComboBox
	Public WithEvents cmdSaveCorners As System.Windows.Forms.Button
	Public WithEvents txtOperatorDescription As System.Windows.Forms.TextBox
	Public WithEvents TxtScratchOffSliderX As System.Windows.Forms.TextBox
	Public WithEvents TxtScratchOffSlider As System.Windows.Forms.TextBox
	Public WithEvents chkScratchOfftheSlider As System.Windows.Forms.CheckBox
	Public WithEvents txtTrayOverdrive As System.Windows.Forms.TextBox
	Public WithEvents cmdCalcSliderYPitch As System.Windows.Forms.Button
	Public WithEvents cmdCalcSliderPitchX As System.Windows.Forms.Button
	Public WithEvents cmdCalcZBlowOff As System.Windows.Forms.Button
	Public WithEvents cmdCalcTrayHeight As System.Windows.Forms.Button
	Public WithEvents txtTrayPocketSizeX As System.Windows.Forms.TextBox
	Public WithEvents txtTrayPocketSizeY As System.Windows.Forms.TextBox
	Public WithEvents txtBlowOffOffset As System.Windows.Forms.TextBox
	Public WithEvents txtZTrayHeight As System.Windows.Forms.TextBox
	Public WithEvents chkBumpForOppositeCH1st As System.Windows.Forms.CheckBox
	Public WithEvents chkInTrayAdjustment As System.Windows.Forms.CheckBox
	Public WithEvents txtRows As System.Windows.Forms.TextBox
	Public WithEvents txtColumns As System.Windows.Forms.TextBox
	Public WithEvents txtYSliderPitch As System.Windows.Forms.TextBox
	Public WithEvents txtXSliderPitch As System.Windows.Forms.TextBox
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdCloseForm As System.Windows.Forms.Button
    Public WithEvents grdTrays As System.Windows.Forms.DataGridView
	Public WithEvents grdPurpose As System.Windows.Forms.DataGridView
	Public WithEvents TabMoreFeatures As System.Windows.Forms.TabControl
	Public WithEvents chkLocateY As System.Windows.Forms.CheckBox
	Public WithEvents txtNTrays As System.Windows.Forms.TextBox
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblTraySetup As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents _Label4_1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lblSlidersPerXRow As System.Windows.Forms.Label
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTray))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtBlowOffOffset = New System.Windows.Forms.TextBox
		Me.txtZTrayHeight = New System.Windows.Forms.TextBox
		Me.txtNTrays = New System.Windows.Forms.TextBox
		Me.txtCoverDetectOffset = New System.Windows.Forms.TextBox
		Me.txtEvenSliderYOffset = New System.Windows.Forms.TextBox
		Me.txtEvenSliderXOffset = New System.Windows.Forms.TextBox
		Me.chkLocateX = New System.Windows.Forms.CheckBox
		Me.cmbPickupSeq = New System.Windows.Forms.ComboBox
		Me.cmbTrayType = New System.Windows.Forms.ComboBox
		Me.cmdSaveCorners = New System.Windows.Forms.Button
		Me.txtOperatorDescription = New System.Windows.Forms.TextBox
		Me.TxtScratchOffSliderX = New System.Windows.Forms.TextBox
		Me.TxtScratchOffSlider = New System.Windows.Forms.TextBox
		Me.chkScratchOfftheSlider = New System.Windows.Forms.CheckBox
		Me.txtTrayOverdrive = New System.Windows.Forms.TextBox
		Me.cmdCalcSliderYPitch = New System.Windows.Forms.Button
		Me.cmdCalcSliderPitchX = New System.Windows.Forms.Button
		Me.cmdCalcZBlowOff = New System.Windows.Forms.Button
		Me.cmdCalcTrayHeight = New System.Windows.Forms.Button
		Me.txtTrayPocketSizeX = New System.Windows.Forms.TextBox
		Me.txtTrayPocketSizeY = New System.Windows.Forms.TextBox
		Me.chkBumpForOppositeCH1st = New System.Windows.Forms.CheckBox
		Me.chkInTrayAdjustment = New System.Windows.Forms.CheckBox
		Me.txtRows = New System.Windows.Forms.TextBox
		Me.txtColumns = New System.Windows.Forms.TextBox
		Me.txtYSliderPitch = New System.Windows.Forms.TextBox
		Me.txtXSliderPitch = New System.Windows.Forms.TextBox
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdCloseForm = New System.Windows.Forms.Button
		Me.TabMoreFeatures = New System.Windows.Forms.TabControl
		Me.tbTrayList = New System.Windows.Forms.TabPage
		Me.grdTrays = New System.Windows.Forms.DataGridView
		Me.NameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.XPositionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.YPositionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colTrColor = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colTrPurpose = New System.Windows.Forms.DataGridViewComboBoxColumn
		Me.TrayListEBindingSource = New System.Windows.Forms.BindingSource(Me.components)
		Me.tbPurpose = New System.Windows.Forms.TabPage
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
		Me.grdPurpose = New System.Windows.Forms.DataGridView
		Me.LabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colPurpColor = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.colChangeColor = New System.Windows.Forms.DataGridViewButtonColumn
		Me.SetStringDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.PurposeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
		Me.lbPurpose = New System.Windows.Forms.ListView
		Me.chkLocateY = New System.Windows.Forms.CheckBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblTraySetup = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me._Label4_1 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lblSlidersPerXRow = New System.Windows.Forms.Label
		Me._Label2_1 = New System.Windows.Forms.Label
		Me.cmbAlignment = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmdTrayTypePlus = New System.Windows.Forms.Button
		Me.cmdTrayTypeMinus = New System.Windows.Forms.Button
		Me.ChkBxSaveResultsOfTrayAllign = New System.Windows.Forms.CheckBox
		Me.TabMoreFeatures.SuspendLayout()
		Me.tbTrayList.SuspendLayout()
		CType(Me.grdTrays, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TrayListEBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tbPurpose.SuspendLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		CType(Me.grdPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PurposeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtBlowOffOffset
		'
		Me.txtBlowOffOffset.AcceptsReturn = True
		Me.txtBlowOffOffset.Location = New System.Drawing.Point(234, 168)
		Me.txtBlowOffOffset.MaxLength = 0
		Me.txtBlowOffOffset.Name = "txtBlowOffOffset"
		Me.txtBlowOffOffset.Size = New System.Drawing.Size(57, 20)
		Me.txtBlowOffOffset.TabIndex = 4
		Me.txtBlowOffOffset.Text = "50"
		Me.txtBlowOffOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtBlowOffOffset, "Distance From the Tray Pocket to Slider when it is blown off.")
		'
		'txtZTrayHeight
		'
		Me.txtZTrayHeight.AcceptsReturn = True
		Me.txtZTrayHeight.Location = New System.Drawing.Point(234, 82)
		Me.txtZTrayHeight.MaxLength = 0
		Me.txtZTrayHeight.Name = "txtZTrayHeight"
		Me.txtZTrayHeight.Size = New System.Drawing.Size(57, 20)
		Me.txtZTrayHeight.TabIndex = 0
		Me.txtZTrayHeight.Text = "5000"
		Me.txtZTrayHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtZTrayHeight, "Distance from tray bottom to slider bottom")
		'
		'txtNTrays
		'
		Me.txtNTrays.AcceptsReturn = True
		Me.txtNTrays.Location = New System.Drawing.Point(234, 194)
		Me.txtNTrays.MaxLength = 0
		Me.txtNTrays.Name = "txtNTrays"
		Me.txtNTrays.Size = New System.Drawing.Size(57, 20)
		Me.txtNTrays.TabIndex = 5
		Me.txtNTrays.Text = "2"
		Me.txtNTrays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtNTrays, "Number of Trays on the Bar Tester")
		'
		'txtCoverDetectOffset
		'
		Me.txtCoverDetectOffset.AcceptsReturn = True
		Me.txtCoverDetectOffset.Location = New System.Drawing.Point(410, 12)
		Me.txtCoverDetectOffset.MaxLength = 0
		Me.txtCoverDetectOffset.Name = "txtCoverDetectOffset"
		Me.txtCoverDetectOffset.Size = New System.Drawing.Size(57, 20)
		Me.txtCoverDetectOffset.TabIndex = 65
		Me.txtCoverDetectOffset.Text = "3000"
		Me.txtCoverDetectOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtEvenSliderYOffset
		'
		Me.txtEvenSliderYOffset.AcceptsReturn = True
		Me.txtEvenSliderYOffset.Location = New System.Drawing.Point(234, 322)
		Me.txtEvenSliderYOffset.MaxLength = 0
		Me.txtEvenSliderYOffset.Name = "txtEvenSliderYOffset"
		Me.txtEvenSliderYOffset.Size = New System.Drawing.Size(57, 20)
		Me.txtEvenSliderYOffset.TabIndex = 61
		Me.txtEvenSliderYOffset.Text = "0"
		Me.txtEvenSliderYOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtEvenSliderXOffset
		'
		Me.txtEvenSliderXOffset.AcceptsReturn = True
		Me.txtEvenSliderXOffset.Location = New System.Drawing.Point(234, 300)
		Me.txtEvenSliderXOffset.MaxLength = 0
		Me.txtEvenSliderXOffset.Name = "txtEvenSliderXOffset"
		Me.txtEvenSliderXOffset.Size = New System.Drawing.Size(57, 20)
		Me.txtEvenSliderXOffset.TabIndex = 60
		Me.txtEvenSliderXOffset.Text = "0"
		Me.txtEvenSliderXOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkLocateX
		'
		Me.chkLocateX.AutoSize = True
		Me.chkLocateX.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkLocateX.Location = New System.Drawing.Point(37, 104)
		Me.chkLocateX.Name = "chkLocateX"
		Me.chkLocateX.Size = New System.Drawing.Size(69, 17)
		Me.chkLocateX.TabIndex = 55
		Me.chkLocateX.Text = "Locate X"
		'
		'cmbPickupSeq
		'
		Me.cmbPickupSeq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPickupSeq.Items.AddRange(New Object() {"Col->Row", "Row->Col"})
		Me.cmbPickupSeq.Location = New System.Drawing.Point(184, 58)
		Me.cmbPickupSeq.Name = "cmbPickupSeq"
		Me.cmbPickupSeq.Size = New System.Drawing.Size(105, 21)
		Me.cmbPickupSeq.TabIndex = 53
		'
		'cmbTrayType
		'
		Me.cmbTrayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTrayType.Location = New System.Drawing.Point(184, 34)
		Me.cmbTrayType.Name = "cmbTrayType"
		Me.cmbTrayType.Size = New System.Drawing.Size(105, 21)
		Me.cmbTrayType.TabIndex = 50
		'
		'cmdSaveCorners
		'
		Me.cmdSaveCorners.Location = New System.Drawing.Point(308, 433)
		Me.cmdSaveCorners.Name = "cmdSaveCorners"
		Me.cmdSaveCorners.Size = New System.Drawing.Size(199, 37)
		Me.cmdSaveCorners.TabIndex = 48
		Me.cmdSaveCorners.Text = "Export Positions From Tray Alignment"
		'
		'txtOperatorDescription
		'
		Me.txtOperatorDescription.AcceptsReturn = True
		Me.txtOperatorDescription.Location = New System.Drawing.Point(132, 10)
		Me.txtOperatorDescription.MaxLength = 0
		Me.txtOperatorDescription.Name = "txtOperatorDescription"
		Me.txtOperatorDescription.Size = New System.Drawing.Size(157, 20)
		Me.txtOperatorDescription.TabIndex = 45
		Me.txtOperatorDescription.Text = "FEMTO TRAY"
		'
		'TxtScratchOffSliderX
		'
		Me.TxtScratchOffSliderX.AcceptsReturn = True
		Me.TxtScratchOffSliderX.Location = New System.Drawing.Point(234, 416)
		Me.TxtScratchOffSliderX.MaxLength = 0
		Me.TxtScratchOffSliderX.Name = "TxtScratchOffSliderX"
		Me.TxtScratchOffSliderX.Size = New System.Drawing.Size(57, 20)
		Me.TxtScratchOffSliderX.TabIndex = 14
		Me.TxtScratchOffSliderX.Text = "1025"
		'
		'TxtScratchOffSlider
		'
		Me.TxtScratchOffSlider.AcceptsReturn = True
		Me.TxtScratchOffSlider.Location = New System.Drawing.Point(234, 394)
		Me.TxtScratchOffSlider.MaxLength = 0
		Me.TxtScratchOffSlider.Name = "TxtScratchOffSlider"
		Me.TxtScratchOffSlider.Size = New System.Drawing.Size(57, 20)
		Me.TxtScratchOffSlider.TabIndex = 13
		Me.TxtScratchOffSlider.Text = "1025"
		'
		'chkScratchOfftheSlider
		'
		Me.chkScratchOfftheSlider.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkScratchOfftheSlider.Location = New System.Drawing.Point(20, 378)
		Me.chkScratchOfftheSlider.Name = "chkScratchOfftheSlider"
		Me.chkScratchOfftheSlider.Size = New System.Drawing.Size(227, 17)
		Me.chkScratchOfftheSlider.TabIndex = 12
		Me.chkScratchOfftheSlider.Text = "Align Sliders In Tray"
		'
		'txtTrayOverdrive
		'
		Me.txtTrayOverdrive.AcceptsReturn = True
		Me.txtTrayOverdrive.Location = New System.Drawing.Point(234, 142)
		Me.txtTrayOverdrive.MaxLength = 0
		Me.txtTrayOverdrive.Name = "txtTrayOverdrive"
		Me.txtTrayOverdrive.Size = New System.Drawing.Size(57, 20)
		Me.txtTrayOverdrive.TabIndex = 3
		Me.txtTrayOverdrive.Text = "1000"
		Me.txtTrayOverdrive.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdCalcSliderYPitch
		'
		Me.cmdCalcSliderYPitch.Location = New System.Drawing.Point(37, 274)
		Me.cmdCalcSliderYPitch.Name = "cmdCalcSliderYPitch"
		Me.cmdCalcSliderYPitch.Size = New System.Drawing.Size(191, 21)
		Me.cmdCalcSliderYPitch.TabIndex = 26
		Me.cmdCalcSliderYPitch.Text = "Calculate Slider Y Pitch"
		'
		'cmdCalcSliderPitchX
		'
		Me.cmdCalcSliderPitchX.Location = New System.Drawing.Point(37, 254)
		Me.cmdCalcSliderPitchX.Name = "cmdCalcSliderPitchX"
		Me.cmdCalcSliderPitchX.Size = New System.Drawing.Size(191, 21)
		Me.cmdCalcSliderPitchX.TabIndex = 25
		Me.cmdCalcSliderPitchX.Text = "Calculate Slider X Pitch"
		'
		'cmdCalcZBlowOff
		'
		Me.cmdCalcZBlowOff.Location = New System.Drawing.Point(37, 166)
		Me.cmdCalcZBlowOff.Name = "cmdCalcZBlowOff"
		Me.cmdCalcZBlowOff.Size = New System.Drawing.Size(191, 23)
		Me.cmdCalcZBlowOff.TabIndex = 24
		Me.cmdCalcZBlowOff.Text = "Calculate Z Stop Blow Off Offset"
		'
		'cmdCalcTrayHeight
		'
		Me.cmdCalcTrayHeight.Location = New System.Drawing.Point(37, 81)
		Me.cmdCalcTrayHeight.Name = "cmdCalcTrayHeight"
		Me.cmdCalcTrayHeight.Size = New System.Drawing.Size(191, 21)
		Me.cmdCalcTrayHeight.TabIndex = 23
		Me.cmdCalcTrayHeight.Text = "Calculate Z Tray Height"
		'
		'txtTrayPocketSizeX
		'
		Me.txtTrayPocketSizeX.AcceptsReturn = True
		Me.txtTrayPocketSizeX.Location = New System.Drawing.Point(234, 102)
		Me.txtTrayPocketSizeX.MaxLength = 0
		Me.txtTrayPocketSizeX.Name = "txtTrayPocketSizeX"
		Me.txtTrayPocketSizeX.Size = New System.Drawing.Size(57, 20)
		Me.txtTrayPocketSizeX.TabIndex = 1
		Me.txtTrayPocketSizeX.Text = "1000"
		Me.txtTrayPocketSizeX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTrayPocketSizeY
		'
		Me.txtTrayPocketSizeY.AcceptsReturn = True
		Me.txtTrayPocketSizeY.Location = New System.Drawing.Point(234, 122)
		Me.txtTrayPocketSizeY.MaxLength = 0
		Me.txtTrayPocketSizeY.Name = "txtTrayPocketSizeY"
		Me.txtTrayPocketSizeY.Size = New System.Drawing.Size(57, 20)
		Me.txtTrayPocketSizeY.TabIndex = 2
		Me.txtTrayPocketSizeY.Text = "1000"
		Me.txtTrayPocketSizeY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkBumpForOppositeCH1st
		'
		Me.chkBumpForOppositeCH1st.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkBumpForOppositeCH1st.Location = New System.Drawing.Point(20, 360)
		Me.chkBumpForOppositeCH1st.Name = "chkBumpForOppositeCH1st"
		Me.chkBumpForOppositeCH1st.Size = New System.Drawing.Size(227, 17)
		Me.chkBumpForOppositeCH1st.TabIndex = 11
		Me.chkBumpForOppositeCH1st.Text = "Bump For Opposite CH First"
		Me.chkBumpForOppositeCH1st.Visible = False
		'
		'chkInTrayAdjustment
		'
		Me.chkInTrayAdjustment.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkInTrayAdjustment.Location = New System.Drawing.Point(20, 344)
		Me.chkInTrayAdjustment.Name = "chkInTrayAdjustment"
		Me.chkInTrayAdjustment.Size = New System.Drawing.Size(227, 17)
		Me.chkInTrayAdjustment.TabIndex = 10
		Me.chkInTrayAdjustment.Text = "Bump Slider In Tray"
		'
		'txtRows
		'
		Me.txtRows.AcceptsReturn = True
		Me.txtRows.Location = New System.Drawing.Point(234, 214)
		Me.txtRows.MaxLength = 0
		Me.txtRows.Name = "txtRows"
		Me.txtRows.Size = New System.Drawing.Size(57, 20)
		Me.txtRows.TabIndex = 7
		Me.txtRows.Text = "10"
		Me.txtRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtColumns
		'
		Me.txtColumns.AcceptsReturn = True
		Me.txtColumns.Location = New System.Drawing.Point(234, 234)
		Me.txtColumns.MaxLength = 0
		Me.txtColumns.Name = "txtColumns"
		Me.txtColumns.Size = New System.Drawing.Size(57, 20)
		Me.txtColumns.TabIndex = 6
		Me.txtColumns.Text = "10"
		Me.txtColumns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtYSliderPitch
		'
		Me.txtYSliderPitch.AcceptsReturn = True
		Me.txtYSliderPitch.Location = New System.Drawing.Point(234, 274)
		Me.txtYSliderPitch.MaxLength = 0
		Me.txtYSliderPitch.Name = "txtYSliderPitch"
		Me.txtYSliderPitch.Size = New System.Drawing.Size(57, 20)
		Me.txtYSliderPitch.TabIndex = 9
		Me.txtYSliderPitch.Text = "1000"
		Me.txtYSliderPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtXSliderPitch
		'
		Me.txtXSliderPitch.AcceptsReturn = True
		Me.txtXSliderPitch.Location = New System.Drawing.Point(234, 254)
		Me.txtXSliderPitch.MaxLength = 0
		Me.txtXSliderPitch.Name = "txtXSliderPitch"
		Me.txtXSliderPitch.Size = New System.Drawing.Size(57, 20)
		Me.txtXSliderPitch.TabIndex = 8
		Me.txtXSliderPitch.Text = "1000"
		Me.txtXSliderPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdSave
		'
		Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
		Me.cmdSave.Location = New System.Drawing.Point(591, 433)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(37, 37)
		Me.cmdSave.TabIndex = 18
		Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'cmdCloseForm
		'
		Me.cmdCloseForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCloseForm.Location = New System.Drawing.Point(634, 433)
		Me.cmdCloseForm.Name = "cmdCloseForm"
		Me.cmdCloseForm.Size = New System.Drawing.Size(65, 37)
		Me.cmdCloseForm.TabIndex = 17
		Me.cmdCloseForm.Text = "Close"
		'
		'TabMoreFeatures
		'
		Me.TabMoreFeatures.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TabMoreFeatures.Controls.Add(Me.tbTrayList)
		Me.TabMoreFeatures.Controls.Add(Me.tbPurpose)
		Me.TabMoreFeatures.Location = New System.Drawing.Point(304, 38)
		Me.TabMoreFeatures.Name = "TabMoreFeatures"
		Me.TabMoreFeatures.SelectedIndex = 0
		Me.TabMoreFeatures.Size = New System.Drawing.Size(399, 392)
		Me.TabMoreFeatures.TabIndex = 15
		'
		'tbTrayList
		'
		Me.tbTrayList.Controls.Add(Me.grdTrays)
		Me.tbTrayList.Location = New System.Drawing.Point(4, 22)
		Me.tbTrayList.Name = "tbTrayList"
		Me.tbTrayList.Padding = New System.Windows.Forms.Padding(3)
		Me.tbTrayList.Size = New System.Drawing.Size(391, 366)
		Me.tbTrayList.TabIndex = 0
		Me.tbTrayList.Text = "Tray List"
		Me.tbTrayList.UseVisualStyleBackColor = True
		'
		'grdTrays
		'
		Me.grdTrays.AllowUserToAddRows = False
		Me.grdTrays.AllowUserToDeleteRows = False
		Me.grdTrays.AllowUserToResizeRows = False
		Me.grdTrays.AutoGenerateColumns = False
		Me.grdTrays.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameDataGridViewTextBoxColumn, Me.XPositionDataGridViewTextBoxColumn, Me.YPositionDataGridViewTextBoxColumn, Me.colTrColor, Me.colTrPurpose})
		Me.grdTrays.DataSource = Me.TrayListEBindingSource
		Me.grdTrays.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdTrays.Location = New System.Drawing.Point(3, 3)
		Me.grdTrays.Name = "grdTrays"
		Me.grdTrays.RowHeadersWidth = 25
		Me.grdTrays.Size = New System.Drawing.Size(385, 360)
		Me.grdTrays.TabIndex = 42
		'
		'NameDataGridViewTextBoxColumn
		'
		Me.NameDataGridViewTextBoxColumn.DataPropertyName = "name"
		Me.NameDataGridViewTextBoxColumn.HeaderText = "Label"
		Me.NameDataGridViewTextBoxColumn.Name = "NameDataGridViewTextBoxColumn"
		Me.NameDataGridViewTextBoxColumn.Width = 75
		'
		'XPositionDataGridViewTextBoxColumn
		'
		Me.XPositionDataGridViewTextBoxColumn.DataPropertyName = "XPosition"
		Me.XPositionDataGridViewTextBoxColumn.HeaderText = "X Position"
		Me.XPositionDataGridViewTextBoxColumn.Name = "XPositionDataGridViewTextBoxColumn"
		Me.XPositionDataGridViewTextBoxColumn.Width = 50
		'
		'YPositionDataGridViewTextBoxColumn
		'
		Me.YPositionDataGridViewTextBoxColumn.DataPropertyName = "yPosition"
		Me.YPositionDataGridViewTextBoxColumn.HeaderText = "Y Position"
		Me.YPositionDataGridViewTextBoxColumn.Name = "YPositionDataGridViewTextBoxColumn"
		Me.YPositionDataGridViewTextBoxColumn.Width = 50
		'
		'colTrColor
		'
		Me.colTrColor.HeaderText = ""
		Me.colTrColor.Name = "colTrColor"
		Me.colTrColor.ReadOnly = True
		Me.colTrColor.Width = 25
		'
		'colTrPurpose
		'
		Me.colTrPurpose.DataPropertyName = "UserPurposeIDX"
		Me.colTrPurpose.HeaderText = "TrayPurpose"
		Me.colTrPurpose.Name = "colTrPurpose"
		Me.colTrPurpose.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.colTrPurpose.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
		'
		'TrayListEBindingSource
		'
		Me.TrayListEBindingSource.DataSource = GetType(GartaVan.clsTray.oneTray)
		'
		'tbPurpose
		'
		Me.tbPurpose.Controls.Add(Me.SplitContainer1)
		Me.tbPurpose.Location = New System.Drawing.Point(4, 22)
		Me.tbPurpose.Name = "tbPurpose"
		Me.tbPurpose.Padding = New System.Windows.Forms.Padding(3)
		Me.tbPurpose.Size = New System.Drawing.Size(391, 366)
		Me.tbPurpose.TabIndex = 1
		Me.tbPurpose.Text = "Tray Purpose"
		Me.tbPurpose.UseVisualStyleBackColor = True
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.grdPurpose)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.lbPurpose)
		Me.SplitContainer1.Size = New System.Drawing.Size(385, 360)
		Me.SplitContainer1.SplitterDistance = 269
		Me.SplitContainer1.TabIndex = 42
		'
		'grdPurpose
		'
		Me.grdPurpose.AllowUserToAddRows = False
		Me.grdPurpose.AllowUserToDeleteRows = False
		Me.grdPurpose.AllowUserToResizeRows = False
		Me.grdPurpose.AutoGenerateColumns = False
		Me.grdPurpose.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LabelDataGridViewTextBoxColumn, Me.colPurpColor, Me.colChangeColor, Me.SetStringDataGridViewTextBoxColumn})
		Me.grdPurpose.DataSource = Me.PurposeBindingSource
		Me.grdPurpose.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdPurpose.Location = New System.Drawing.Point(0, 0)
		Me.grdPurpose.Name = "grdPurpose"
		Me.grdPurpose.RowHeadersWidth = 25
		Me.grdPurpose.Size = New System.Drawing.Size(385, 269)
		Me.grdPurpose.TabIndex = 41
		'
		'LabelDataGridViewTextBoxColumn
		'
		Me.LabelDataGridViewTextBoxColumn.DataPropertyName = "Label"
		Me.LabelDataGridViewTextBoxColumn.HeaderText = "Label"
		Me.LabelDataGridViewTextBoxColumn.Name = "LabelDataGridViewTextBoxColumn"
		'
		'colPurpColor
		'
		Me.colPurpColor.HeaderText = ""
		Me.colPurpColor.Name = "colPurpColor"
		Me.colPurpColor.Width = 25
		'
		'colChangeColor
		'
		Me.colChangeColor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
		Me.colChangeColor.DataPropertyName = "Col"
		Me.colChangeColor.HeaderText = "Color"
		Me.colChangeColor.Name = "colChangeColor"
		Me.colChangeColor.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.colChangeColor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
		Me.colChangeColor.Text = "Change"
		Me.colChangeColor.UseColumnTextForButtonValue = True
		Me.colChangeColor.Width = 56
		'
		'SetStringDataGridViewTextBoxColumn
		'
		Me.SetStringDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		Me.SetStringDataGridViewTextBoxColumn.DataPropertyName = "SetString"
		Me.SetStringDataGridViewTextBoxColumn.HeaderText = "SetString"
		Me.SetStringDataGridViewTextBoxColumn.Name = "SetStringDataGridViewTextBoxColumn"
		Me.SetStringDataGridViewTextBoxColumn.ReadOnly = True
		'
		'PurposeBindingSource
		'
		Me.PurposeBindingSource.DataSource = GetType(GartaVan.clsTray.UserTrayPurpose)
		'
		'lbPurpose
		'
		Me.lbPurpose.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbPurpose.Location = New System.Drawing.Point(0, 0)
		Me.lbPurpose.Name = "lbPurpose"
		Me.lbPurpose.Size = New System.Drawing.Size(385, 87)
		Me.lbPurpose.TabIndex = 0
		Me.lbPurpose.UseCompatibleStateImageBehavior = False
		'
		'chkLocateY
		'
		Me.chkLocateY.AutoSize = True
		Me.chkLocateY.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkLocateY.Location = New System.Drawing.Point(37, 124)
		Me.chkLocateY.Name = "chkLocateY"
		Me.chkLocateY.Size = New System.Drawing.Size(69, 17)
		Me.chkLocateY.TabIndex = 56
		Me.chkLocateY.Text = "Locate Y"
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.Location = New System.Drawing.Point(303, 15)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(101, 13)
		Me.Label14.TabIndex = 64
		Me.Label14.Text = "Cover Detect Offset"
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.Location = New System.Drawing.Point(126, 323)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(102, 13)
		Me.Label13.TabIndex = 59
		Me.Label13.Text = "Even Slider Y Offset"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(126, 303)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(102, 13)
		Me.Label10.TabIndex = 58
		Me.Label10.Text = "Even Slider X Offset"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(98, 61)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(80, 13)
		Me.Label7.TabIndex = 54
		Me.Label7.Text = "Test Sequence"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(52, 37)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(55, 13)
		Me.Label6.TabIndex = 49
		Me.Label6.Text = "Tray Type"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(22, 13)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(104, 13)
		Me.Label1.TabIndex = 44
		Me.Label1.Text = "Operator Description"
		'
		'lblTraySetup
		'
		Me.lblTraySetup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblTraySetup.Location = New System.Drawing.Point(12, 478)
		Me.lblTraySetup.Name = "lblTraySetup"
		Me.lblTraySetup.Size = New System.Drawing.Size(285, 39)
		Me.lblTraySetup.TabIndex = 43
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.Location = New System.Drawing.Point(83, 419)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(147, 13)
		Me.Label11.TabIndex = 29
		Me.Label11.Text = "Distance to move the Slider X"
		'
		'_Label4_1
		'
		Me._Label4_1.AutoSize = True
		Me._Label4_1.Location = New System.Drawing.Point(83, 397)
		Me._Label4_1.Name = "_Label4_1"
		Me._Label4_1.Size = New System.Drawing.Size(147, 13)
		Me._Label4_1.TabIndex = 28
		Me._Label4_1.Text = "Distance to move the Slider Y"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(148, 145)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(80, 13)
		Me.Label3.TabIndex = 27
		Me.Label3.Text = "Tray Overdrive "
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(132, 127)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(98, 13)
		Me.Label9.TabIndex = 22
		Me.Label9.Text = "Tray Pocket Y Size"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(132, 105)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(98, 13)
		Me.Label8.TabIndex = 21
		Me.Label8.Text = "Tray Pocket X Size"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(194, 214)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(34, 13)
		Me.Label5.TabIndex = 20
		Me.Label5.Text = "Rows"
		'
		'lblSlidersPerXRow
		'
		Me.lblSlidersPerXRow.AutoSize = True
		Me.lblSlidersPerXRow.Location = New System.Drawing.Point(181, 231)
		Me.lblSlidersPerXRow.Name = "lblSlidersPerXRow"
		Me.lblSlidersPerXRow.Size = New System.Drawing.Size(47, 13)
		Me.lblSlidersPerXRow.TabIndex = 19
		Me.lblSlidersPerXRow.Text = "Columns"
		'
		'_Label2_1
		'
		Me._Label2_1.AutoSize = True
		Me._Label2_1.Location = New System.Drawing.Point(143, 197)
		Me._Label2_1.Name = "_Label2_1"
		Me._Label2_1.Size = New System.Drawing.Size(85, 13)
		Me._Label2_1.TabIndex = 16
		Me._Label2_1.Text = "Number of Trays"
		'
		'cmbAlignment
		'
		Me.cmbAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbAlignment.Items.AddRange(New Object() {"4-pt", "9-pt"})
		Me.cmbAlignment.Location = New System.Drawing.Point(184, 442)
		Me.cmbAlignment.Name = "cmbAlignment"
		Me.cmbAlignment.Size = New System.Drawing.Size(105, 21)
		Me.cmbAlignment.TabIndex = 66
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(125, 445)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(53, 13)
		Me.Label2.TabIndex = 67
		Me.Label2.Text = "Alignment"
		'
		'cmdTrayTypePlus
		'
		Me.cmdTrayTypePlus.Location = New System.Drawing.Point(113, 33)
		Me.cmdTrayTypePlus.Name = "cmdTrayTypePlus"
		Me.cmdTrayTypePlus.Size = New System.Drawing.Size(35, 21)
		Me.cmdTrayTypePlus.TabIndex = 68
		Me.cmdTrayTypePlus.Text = "+"
		'
		'cmdTrayTypeMinus
		'
		Me.cmdTrayTypeMinus.Location = New System.Drawing.Point(146, 33)
		Me.cmdTrayTypeMinus.Name = "cmdTrayTypeMinus"
		Me.cmdTrayTypeMinus.Size = New System.Drawing.Size(35, 21)
		Me.cmdTrayTypeMinus.TabIndex = 68
		Me.cmdTrayTypeMinus.Text = "-"
		'
		'ChkBxSaveResultsOfTrayAllign
		'
		Me.ChkBxSaveResultsOfTrayAllign.AutoSize = True
		Me.ChkBxSaveResultsOfTrayAllign.Location = New System.Drawing.Point(308, 478)
		Me.ChkBxSaveResultsOfTrayAllign.Name = "ChkBxSaveResultsOfTrayAllign"
		Me.ChkBxSaveResultsOfTrayAllign.Size = New System.Drawing.Size(211, 17)
		Me.ChkBxSaveResultsOfTrayAllign.TabIndex = 69
		Me.ChkBxSaveResultsOfTrayAllign.Text = "Save Results of Tray Allignment To File"
		'
		'frmTray
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(715, 520)
		Me.Controls.Add(Me.ChkBxSaveResultsOfTrayAllign)
		Me.Controls.Add(Me.cmdTrayTypeMinus)
		Me.Controls.Add(Me.cmdTrayTypePlus)
		Me.Controls.Add(Me.cmbAlignment)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txtCoverDetectOffset)
		Me.Controls.Add(Me.txtEvenSliderYOffset)
		Me.Controls.Add(Me.txtEvenSliderXOffset)
		Me.Controls.Add(Me.chkLocateX)
		Me.Controls.Add(Me.cmbPickupSeq)
		Me.Controls.Add(Me.cmbTrayType)
		Me.Controls.Add(Me.cmdSaveCorners)
		Me.Controls.Add(Me.txtOperatorDescription)
		Me.Controls.Add(Me.TxtScratchOffSliderX)
		Me.Controls.Add(Me.TxtScratchOffSlider)
		Me.Controls.Add(Me.chkScratchOfftheSlider)
		Me.Controls.Add(Me.txtTrayOverdrive)
		Me.Controls.Add(Me.cmdCalcSliderYPitch)
		Me.Controls.Add(Me.cmdCalcSliderPitchX)
		Me.Controls.Add(Me.cmdCalcZBlowOff)
		Me.Controls.Add(Me.cmdCalcTrayHeight)
		Me.Controls.Add(Me.txtTrayPocketSizeX)
		Me.Controls.Add(Me.txtTrayPocketSizeY)
		Me.Controls.Add(Me.txtBlowOffOffset)
		Me.Controls.Add(Me.txtZTrayHeight)
		Me.Controls.Add(Me.chkBumpForOppositeCH1st)
		Me.Controls.Add(Me.chkInTrayAdjustment)
		Me.Controls.Add(Me.txtRows)
		Me.Controls.Add(Me.txtColumns)
		Me.Controls.Add(Me.txtYSliderPitch)
		Me.Controls.Add(Me.txtXSliderPitch)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdCloseForm)
		Me.Controls.Add(Me.TabMoreFeatures)
		Me.Controls.Add(Me.chkLocateY)
		Me.Controls.Add(Me.txtNTrays)
		Me.Controls.Add(Me.Label14)
		Me.Controls.Add(Me.Label13)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblTraySetup)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me._Label4_1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label9)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.lblSlidersPerXRow)
		Me.Controls.Add(Me._Label2_1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(75, 133)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTray"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Tray Setup"
		Me.TabMoreFeatures.ResumeLayout(False)
		Me.tbTrayList.ResumeLayout(False)
		CType(Me.grdTrays, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TrayListEBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tbPurpose.ResumeLayout(False)
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer1.ResumeLayout(False)
		CType(Me.grdPurpose, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PurposeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
	Friend WithEvents tbTrayList As System.Windows.Forms.TabPage
	Friend WithEvents tbPurpose As System.Windows.Forms.TabPage
	Friend WithEvents TrayListEBindingSource As System.Windows.Forms.BindingSource
    Private WithEvents cmbAlignment As System.Windows.Forms.ComboBox
    Private WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PurposeBindingSource As System.Windows.Forms.BindingSource
    Public WithEvents cmdTrayTypePlus As System.Windows.Forms.Button
    Public WithEvents cmdTrayTypeMinus As System.Windows.Forms.Button
	Friend WithEvents LabelDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colPurpColor As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colChangeColor As System.Windows.Forms.DataGridViewButtonColumn
	Friend WithEvents SetStringDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents XPositionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents YPositionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colTrColor As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colTrPurpose As System.Windows.Forms.DataGridViewComboBoxColumn
	Friend WithEvents lbPurpose As System.Windows.Forms.ListView
    Public WithEvents ChkBxSaveResultsOfTrayAllign As System.Windows.Forms.CheckBox
End Class
