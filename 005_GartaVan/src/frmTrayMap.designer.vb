<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrayMap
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
	Public WithEvents cmbShow As System.Windows.Forms.ComboBox
	Public WithEvents txtStartCol As System.Windows.Forms.TextBox
	Public WithEvents txtEndCol As System.Windows.Forms.TextBox
	Public WithEvents txtEndRow As System.Windows.Forms.TextBox
	Public WithEvents txtStartRow As System.Windows.Forms.TextBox
	Public WithEvents cmdSelectExclusive As System.Windows.Forms.Button
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents fmeSelect As System.Windows.Forms.GroupBox
	Public WithEvents cmbTestOutcome As System.Windows.Forms.ComboBox
	Public WithEvents _sbTotalSliders_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbTotalSliders_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbTotalSliders_Panel3 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbTotalSliders_Panel4 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbTotalSliders_Panel5 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbTotalSliders_Panel6 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents sbTotalSliders As System.Windows.Forms.StatusStrip
	Public WithEvents cmdSkip As System.Windows.Forms.Button
	Public WithEvents cmdSliderPresent As System.Windows.Forms.Button
	Public WithEvents cmdNoSlider As System.Windows.Forms.Button
	Public WithEvents cmdSelectAll As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmbPurpose As System.Windows.Forms.ComboBox
	Public WithEvents cmbTrayNum As System.Windows.Forms.ComboBox
	Public WithEvents cmdEnableForTest As System.Windows.Forms.Button
	Public WithEvents cmdReread As System.Windows.Forms.Button
	Public WithEvents cmdExportExcel As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents shpColorTray As GartaVan.SquareIndicator
    Public WithEvents lv As System.Windows.Forms.DataGridView
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrayMap))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdReread = New System.Windows.Forms.Button()
        Me.cmdExportExcel = New System.Windows.Forms.Button()
        Me.cmbShow = New System.Windows.Forms.ComboBox()
        Me.fmeSelect = New System.Windows.Forms.GroupBox()
        Me.txtStartCol = New System.Windows.Forms.TextBox()
        Me.txtEndCol = New System.Windows.Forms.TextBox()
        Me.txtEndRow = New System.Windows.Forms.TextBox()
        Me.txtStartRow = New System.Windows.Forms.TextBox()
        Me.cmdSelectExclusive = New System.Windows.Forms.Button()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.cmbTestOutcome = New System.Windows.Forms.ComboBox()
        Me.sbTotalSliders = New System.Windows.Forms.StatusStrip()
        Me._sbTotalSliders_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbTotalSliders_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbTotalSliders_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbTotalSliders_Panel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbTotalSliders_Panel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbTotalSliders_Panel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdSkip = New System.Windows.Forms.Button()
        Me.cmdSliderPresent = New System.Windows.Forms.Button()
        Me.cmdNoSlider = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmbPurpose = New System.Windows.Forms.ComboBox()
        Me.cmbTrayNum = New System.Windows.Forms.ComboBox()
        Me.cmdEnableForTest = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.shpColorTray = New GartaVan.SquareIndicator()
        Me.lv = New System.Windows.Forms.DataGridView()
        Me.fmeSelect.SuspendLayout()
        Me.sbTotalSliders.SuspendLayout()
        CType(Me.lv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdReread
        '
        Me.cmdReread.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReread.Image = CType(resources.GetObject("cmdReread.Image"), System.Drawing.Image)
        Me.cmdReread.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdReread.Location = New System.Drawing.Point(470, 194)
        Me.cmdReread.Name = "cmdReread"
        Me.cmdReread.Size = New System.Drawing.Size(75, 45)
        Me.cmdReread.TabIndex = 25
        Me.cmdReread.Text = "  Reread"
        Me.cmdReread.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdReread, "Pick Up Slider")
        '
        'cmdExportExcel
        '
        Me.cmdExportExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExportExcel.Image = CType(resources.GetObject("cmdExportExcel.Image"), System.Drawing.Image)
        Me.cmdExportExcel.Location = New System.Drawing.Point(549, 194)
        Me.cmdExportExcel.Name = "cmdExportExcel"
        Me.cmdExportExcel.Size = New System.Drawing.Size(41, 45)
        Me.cmdExportExcel.TabIndex = 24
        Me.cmdExportExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdExportExcel, "Export to CSV")
        '
        'cmbShow
        '
        Me.cmbShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbShow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShow.Items.AddRange(New Object() {"Row & Col", "Part ID", "Test Outcome"})
        Me.cmbShow.Location = New System.Drawing.Point(478, 70)
        Me.cmbShow.Name = "cmbShow"
        Me.cmbShow.Size = New System.Drawing.Size(107, 21)
        Me.cmbShow.TabIndex = 21
        '
        'fmeSelect
        '
        Me.fmeSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fmeSelect.Controls.Add(Me.txtStartCol)
        Me.fmeSelect.Controls.Add(Me.txtEndCol)
        Me.fmeSelect.Controls.Add(Me.txtEndRow)
        Me.fmeSelect.Controls.Add(Me.txtStartRow)
        Me.fmeSelect.Controls.Add(Me.cmdSelectExclusive)
        Me.fmeSelect.Controls.Add(Me._Label1_3)
        Me.fmeSelect.Controls.Add(Me._Label1_2)
        Me.fmeSelect.Controls.Add(Me._Label1_1)
        Me.fmeSelect.Controls.Add(Me._Label1_0)
        Me.fmeSelect.Location = New System.Drawing.Point(464, 92)
        Me.fmeSelect.Name = "fmeSelect"
        Me.fmeSelect.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeSelect.Size = New System.Drawing.Size(129, 97)
        Me.fmeSelect.TabIndex = 10
        Me.fmeSelect.TabStop = False
        Me.fmeSelect.Text = "Quick Select"
        '
        'txtStartCol
        '
        Me.txtStartCol.AcceptsReturn = True
        Me.txtStartCol.Location = New System.Drawing.Point(80, 26)
        Me.txtStartCol.MaxLength = 0
        Me.txtStartCol.Name = "txtStartCol"
        Me.txtStartCol.Size = New System.Drawing.Size(43, 20)
        Me.txtStartCol.TabIndex = 15
        Me.txtStartCol.Text = "1"
        Me.txtStartCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEndCol
        '
        Me.txtEndCol.AcceptsReturn = True
        Me.txtEndCol.Location = New System.Drawing.Point(80, 46)
        Me.txtEndCol.MaxLength = 0
        Me.txtEndCol.Name = "txtEndCol"
        Me.txtEndCol.Size = New System.Drawing.Size(43, 20)
        Me.txtEndCol.TabIndex = 14
        Me.txtEndCol.Text = "1"
        Me.txtEndCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEndRow
        '
        Me.txtEndRow.AcceptsReturn = True
        Me.txtEndRow.Location = New System.Drawing.Point(30, 46)
        Me.txtEndRow.MaxLength = 0
        Me.txtEndRow.Name = "txtEndRow"
        Me.txtEndRow.Size = New System.Drawing.Size(43, 20)
        Me.txtEndRow.TabIndex = 13
        Me.txtEndRow.Text = "1"
        Me.txtEndRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStartRow
        '
        Me.txtStartRow.AcceptsReturn = True
        Me.txtStartRow.Location = New System.Drawing.Point(30, 26)
        Me.txtStartRow.MaxLength = 0
        Me.txtStartRow.Name = "txtStartRow"
        Me.txtStartRow.Size = New System.Drawing.Size(43, 20)
        Me.txtStartRow.TabIndex = 12
        Me.txtStartRow.Text = "1"
        Me.txtStartRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdSelectExclusive
        '
        Me.cmdSelectExclusive.Location = New System.Drawing.Point(6, 66)
        Me.cmdSelectExclusive.Name = "cmdSelectExclusive"
        Me.cmdSelectExclusive.Size = New System.Drawing.Size(117, 25)
        Me.cmdSelectExclusive.TabIndex = 11
        Me.cmdSelectExclusive.Text = "Select"
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.Location = New System.Drawing.Point(42, 12)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.Size = New System.Drawing.Size(29, 13)
        Me._Label1_3.TabIndex = 19
        Me._Label1_3.Text = "Row"
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.Location = New System.Drawing.Point(92, 12)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.Size = New System.Drawing.Size(22, 13)
        Me._Label1_2.TabIndex = 18
        Me._Label1_2.Text = "Col"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.Location = New System.Drawing.Point(6, 50)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.Size = New System.Drawing.Size(26, 13)
        Me._Label1_1.TabIndex = 17
        Me._Label1_1.Text = "End"
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.Location = New System.Drawing.Point(4, 30)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.Size = New System.Drawing.Size(29, 13)
        Me._Label1_0.TabIndex = 16
        Me._Label1_0.Text = "Start"
        '
        'cmbTestOutcome
        '
        Me.cmbTestOutcome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTestOutcome.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTestOutcome.Items.AddRange(New Object() {"Tested"})
        Me.cmbTestOutcome.Location = New System.Drawing.Point(478, 32)
        Me.cmbTestOutcome.Name = "cmbTestOutcome"
        Me.cmbTestOutcome.Size = New System.Drawing.Size(107, 21)
        Me.cmbTestOutcome.TabIndex = 9
        '
        'sbTotalSliders
        '
        Me.sbTotalSliders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbTotalSliders_Panel1, Me._sbTotalSliders_Panel2, Me._sbTotalSliders_Panel3, Me._sbTotalSliders_Panel4, Me._sbTotalSliders_Panel5, Me._sbTotalSliders_Panel6})
        Me.sbTotalSliders.Location = New System.Drawing.Point(0, 318)
        Me.sbTotalSliders.Name = "sbTotalSliders"
        Me.sbTotalSliders.Size = New System.Drawing.Size(595, 22)
        Me.sbTotalSliders.TabIndex = 8
        '
        '_sbTotalSliders_Panel1
        '
        Me._sbTotalSliders_Panel1.AutoSize = False
        Me._sbTotalSliders_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbTotalSliders_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me._sbTotalSliders_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._sbTotalSliders_Panel1.Name = "_sbTotalSliders_Panel1"
        Me._sbTotalSliders_Panel1.Size = New System.Drawing.Size(96, 22)
        Me._sbTotalSliders_Panel1.Text = "Total Sliders"
        Me._sbTotalSliders_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbTotalSliders_Panel2
        '
        Me._sbTotalSliders_Panel2.AutoSize = False
        Me._sbTotalSliders_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbTotalSliders_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbTotalSliders_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._sbTotalSliders_Panel2.Name = "_sbTotalSliders_Panel2"
        Me._sbTotalSliders_Panel2.Size = New System.Drawing.Size(96, 22)
        Me._sbTotalSliders_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbTotalSliders_Panel3
        '
        Me._sbTotalSliders_Panel3.AutoSize = False
        Me._sbTotalSliders_Panel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbTotalSliders_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me._sbTotalSliders_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._sbTotalSliders_Panel3.Name = "_sbTotalSliders_Panel3"
        Me._sbTotalSliders_Panel3.Size = New System.Drawing.Size(96, 22)
        Me._sbTotalSliders_Panel3.Text = "Untested"
        Me._sbTotalSliders_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbTotalSliders_Panel4
        '
        Me._sbTotalSliders_Panel4.AutoSize = False
        Me._sbTotalSliders_Panel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbTotalSliders_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbTotalSliders_Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me._sbTotalSliders_Panel4.Name = "_sbTotalSliders_Panel4"
        Me._sbTotalSliders_Panel4.Size = New System.Drawing.Size(96, 22)
        Me._sbTotalSliders_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbTotalSliders_Panel5
        '
        Me._sbTotalSliders_Panel5.AutoSize = False
        Me._sbTotalSliders_Panel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbTotalSliders_Panel5.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me._sbTotalSliders_Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me._sbTotalSliders_Panel5.Name = "_sbTotalSliders_Panel5"
        Me._sbTotalSliders_Panel5.Size = New System.Drawing.Size(96, 22)
        Me._sbTotalSliders_Panel5.Text = "% Full"
        Me._sbTotalSliders_Panel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbTotalSliders_Panel6
        '
        Me._sbTotalSliders_Panel6.AutoSize = False
        Me._sbTotalSliders_Panel6.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbTotalSliders_Panel6.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbTotalSliders_Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me._sbTotalSliders_Panel6.Name = "_sbTotalSliders_Panel6"
        Me._sbTotalSliders_Panel6.Size = New System.Drawing.Size(96, 22)
        Me._sbTotalSliders_Panel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSkip
        '
        Me.cmdSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSkip.Location = New System.Drawing.Point(534, 4)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.Size = New System.Drawing.Size(53, 25)
        Me.cmdSkip.TabIndex = 7
        Me.cmdSkip.Text = "CLEAR"
        '
        'cmdSliderPresent
        '
        Me.cmdSliderPresent.Location = New System.Drawing.Point(400, 4)
        Me.cmdSliderPresent.Name = "cmdSliderPresent"
        Me.cmdSliderPresent.Size = New System.Drawing.Size(53, 25)
        Me.cmdSliderPresent.TabIndex = 1
        Me.cmdSliderPresent.Text = "Full"
        '
        'cmdNoSlider
        '
        Me.cmdNoSlider.Location = New System.Drawing.Point(348, 4)
        Me.cmdNoSlider.Name = "cmdNoSlider"
        Me.cmdNoSlider.Size = New System.Drawing.Size(53, 25)
        Me.cmdNoSlider.TabIndex = 0
        Me.cmdNoSlider.Text = "Empty"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(296, 4)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(53, 25)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "All"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(470, 245)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(117, 26)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        '
        'cmbPurpose
        '
        Me.cmbPurpose.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPurpose.Location = New System.Drawing.Point(132, 6)
        Me.cmbPurpose.Name = "cmbPurpose"
        Me.cmbPurpose.Size = New System.Drawing.Size(107, 21)
        Me.cmbPurpose.TabIndex = 3
        '
        'cmbTrayNum
        '
        Me.cmbTrayNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrayNum.Location = New System.Drawing.Point(6, 6)
        Me.cmbTrayNum.Name = "cmbTrayNum"
        Me.cmbTrayNum.Size = New System.Drawing.Size(121, 21)
        Me.cmbTrayNum.TabIndex = 2
        '
        'cmdEnableForTest
        '
        Me.cmdEnableForTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEnableForTest.Location = New System.Drawing.Point(478, 4)
        Me.cmdEnableForTest.Name = "cmdEnableForTest"
        Me.cmdEnableForTest.Size = New System.Drawing.Size(53, 25)
        Me.cmdEnableForTest.TabIndex = 6
        Me.cmdEnableForTest.Text = "SET"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(464, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Show"
        '
        'shpColorTray
        '
        Me.shpColorTray.BorderSize = 1
        Me.shpColorTray.Checked = True
        Me.shpColorTray.FillColor = System.Drawing.Color.Lime
        Me.shpColorTray.ForeColor = System.Drawing.SystemColors.Menu
        Me.shpColorTray.Location = New System.Drawing.Point(245, 7)
        Me.shpColorTray.Name = "shpColorTray"
        Me.shpColorTray.Size = New System.Drawing.Size(20, 20)
        Me.shpColorTray.TabIndex = 26
        Me.shpColorTray.TextBackColor = System.Drawing.Color.Black
        '
        'lv
        '
        Me.lv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv.Location = New System.Drawing.Point(6, 30)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(447, 285)
        Me.lv.TabIndex = 23
        '
        'frmTrayMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(595, 340)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.cmbShow)
        Me.Controls.Add(Me.fmeSelect)
        Me.Controls.Add(Me.cmbTestOutcome)
        Me.Controls.Add(Me.sbTotalSliders)
        Me.Controls.Add(Me.cmdSkip)
        Me.Controls.Add(Me.cmdSliderPresent)
        Me.Controls.Add(Me.cmdNoSlider)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmbPurpose)
        Me.Controls.Add(Me.cmbTrayNum)
        Me.Controls.Add(Me.cmdEnableForTest)
        Me.Controls.Add(Me.cmdReread)
        Me.Controls.Add(Me.cmdExportExcel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.shpColorTray)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 93)
        Me.Name = "frmTrayMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Define Slider Map"
        Me.fmeSelect.ResumeLayout(False)
        Me.fmeSelect.PerformLayout()
        Me.sbTotalSliders.ResumeLayout(False)
        Me.sbTotalSliders.PerformLayout()
        CType(Me.lv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
