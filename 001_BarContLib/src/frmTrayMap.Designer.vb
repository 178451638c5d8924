<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrayMap
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cmbBarNum As System.Windows.Forms.ComboBox
    Public WithEvents cmbTestOutcome As System.Windows.Forms.ComboBox
    Public WithEvents sbPNLTOLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sbPNLTOCount As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sbPNLTotalLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sbPNLTotalCount As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sbPNLPercLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sbPNLPercQuant As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sbTotalSliders As System.Windows.Forms.StatusStrip
    Public WithEvents cmdSkip As System.Windows.Forms.Button
    Public WithEvents cmdReread As System.Windows.Forms.Button
    Public WithEvents cmdSliderPresent As System.Windows.Forms.Button
    Public WithEvents cmdNoSlider As System.Windows.Forms.Button
    Public WithEvents cmdSelectAll As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmbTrayNum As System.Windows.Forms.ComboBox
    Public WithEvents cmdSetTOut As System.Windows.Forms.Button
    Public WithEvents lblSlider As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrayMap))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbBarNum = New System.Windows.Forms.ComboBox()
        Me.cmbTestOutcome = New System.Windows.Forms.ComboBox()
        Me.sbTotalSliders = New System.Windows.Forms.StatusStrip()
        Me.sbPNLTOLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbPNLTOCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbPNLTotalLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbPNLTotalCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbPNLPercLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbPNLPercQuant = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdSkip = New System.Windows.Forms.Button()
        Me.cmdReread = New System.Windows.Forms.Button()
        Me.cmdSliderPresent = New System.Windows.Forms.Button()
        Me.cmdNoSlider = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmbTrayNum = New System.Windows.Forms.ComboBox()
        Me.cmdSetTOut = New System.Windows.Forms.Button()
        Me.lblSlider = New System.Windows.Forms.Label()
        Me.tv = New System.Windows.Forms.DataGridView()
        Me.TabCtrl = New System.Windows.Forms.TabControl()
        Me.tbTrayView = New System.Windows.Forms.TabPage()
        Me.tbBarView = New System.Windows.Forms.TabPage()
        Me.bv = New System.Windows.Forms.DataGridView()
        Me.LabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EnableDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SNDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TOutDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SliderViewItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbShow = New System.Windows.Forms.ComboBox()
        Me.sbTotalSliders.SuspendLayout()
        CType(Me.tv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCtrl.SuspendLayout()
        Me.tbTrayView.SuspendLayout()
        Me.tbBarView.SuspendLayout()
        CType(Me.bv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SliderViewItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbBarNum
        '
        Me.cmbBarNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarNum.Location = New System.Drawing.Point(58, 3)
        Me.cmbBarNum.Name = "cmbBarNum"
        Me.cmbBarNum.Size = New System.Drawing.Size(79, 21)
        Me.cmbBarNum.TabIndex = 1
        '
        'cmbTestOutcome
        '
        Me.cmbTestOutcome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTestOutcome.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTestOutcome.Items.AddRange(New Object() {"Tested"})
        Me.cmbTestOutcome.Location = New System.Drawing.Point(478, 152)
        Me.cmbTestOutcome.Name = "cmbTestOutcome"
        Me.cmbTestOutcome.Size = New System.Drawing.Size(105, 21)
        Me.cmbTestOutcome.TabIndex = 7
        '
        'sbTotalSliders
        '
        Me.sbTotalSliders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbPNLTOLabel, Me.sbPNLTOCount, Me.sbPNLTotalLabel, Me.sbPNLTotalCount, Me.sbPNLPercLabel, Me.sbPNLPercQuant})
        Me.sbTotalSliders.Location = New System.Drawing.Point(0, 244)
        Me.sbTotalSliders.Name = "sbTotalSliders"
        Me.sbTotalSliders.Size = New System.Drawing.Size(588, 22)
        Me.sbTotalSliders.TabIndex = 10
        '
        'sbPNLTOLabel
        '
        Me.sbPNLTOLabel.AutoSize = False
        Me.sbPNLTOLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbPNLTOLabel.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.sbPNLTOLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.sbPNLTOLabel.Name = "sbPNLTOLabel"
        Me.sbPNLTOLabel.Size = New System.Drawing.Size(101, 22)
        Me.sbPNLTOLabel.Text = "UNTESTED"
        Me.sbPNLTOLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sbPNLTOCount
        '
        Me.sbPNLTOCount.AutoSize = False
        Me.sbPNLTOCount.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbPNLTOCount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sbPNLTOCount.Margin = New System.Windows.Forms.Padding(0)
        Me.sbPNLTOCount.Name = "sbPNLTOCount"
        Me.sbPNLTOCount.Size = New System.Drawing.Size(51, 22)
        Me.sbPNLTOCount.Text = "888.888"
        Me.sbPNLTOCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sbPNLTotalLabel
        '
        Me.sbPNLTotalLabel.AutoSize = False
        Me.sbPNLTotalLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbPNLTotalLabel.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.sbPNLTotalLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.sbPNLTotalLabel.Name = "sbPNLTotalLabel"
        Me.sbPNLTotalLabel.Size = New System.Drawing.Size(67, 22)
        Me.sbPNLTotalLabel.Text = "TOTAL"
        Me.sbPNLTotalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sbPNLTotalCount
        '
        Me.sbPNLTotalCount.AutoSize = False
        Me.sbPNLTotalCount.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbPNLTotalCount.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sbPNLTotalCount.Margin = New System.Windows.Forms.Padding(0)
        Me.sbPNLTotalCount.Name = "sbPNLTotalCount"
        Me.sbPNLTotalCount.Size = New System.Drawing.Size(51, 22)
        Me.sbPNLTotalCount.Text = "888.888"
        Me.sbPNLTotalCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sbPNLPercLabel
        '
        Me.sbPNLPercLabel.AutoSize = False
        Me.sbPNLPercLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbPNLPercLabel.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.sbPNLPercLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.sbPNLPercLabel.Name = "sbPNLPercLabel"
        Me.sbPNLPercLabel.Size = New System.Drawing.Size(101, 22)
        Me.sbPNLPercLabel.Text = "UNTESTED %"
        Me.sbPNLPercLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sbPNLPercQuant
        '
        Me.sbPNLPercQuant.AutoSize = False
        Me.sbPNLPercQuant.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbPNLPercQuant.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.sbPNLPercQuant.Margin = New System.Windows.Forms.Padding(0)
        Me.sbPNLPercQuant.Name = "sbPNLPercQuant"
        Me.sbPNLPercQuant.Size = New System.Drawing.Size(202, 22)
        Me.sbPNLPercQuant.Spring = True
        Me.sbPNLPercQuant.Text = "888.888"
        Me.sbPNLPercQuant.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSkip
        '
        Me.cmdSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSkip.Location = New System.Drawing.Point(530, 99)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.Size = New System.Drawing.Size(53, 25)
        Me.cmdSkip.TabIndex = 6
        Me.cmdSkip.Text = "CLEAR"
        Me.cmdSkip.UseVisualStyleBackColor = True
        '
        'cmdReread
        '
        Me.cmdReread.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReread.Location = New System.Drawing.Point(477, 4)
        Me.cmdReread.Name = "cmdReread"
        Me.cmdReread.Size = New System.Drawing.Size(105, 27)
        Me.cmdReread.TabIndex = 1
        Me.cmdReread.Text = "Reread Slider Map"
        Me.cmdReread.UseVisualStyleBackColor = True
        '
        'cmdSliderPresent
        '
        Me.cmdSliderPresent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSliderPresent.Location = New System.Drawing.Point(530, 74)
        Me.cmdSliderPresent.Name = "cmdSliderPresent"
        Me.cmdSliderPresent.Size = New System.Drawing.Size(53, 25)
        Me.cmdSliderPresent.TabIndex = 4
        Me.cmdSliderPresent.Text = "Full"
        Me.cmdSliderPresent.UseVisualStyleBackColor = True
        '
        'cmdNoSlider
        '
        Me.cmdNoSlider.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNoSlider.Location = New System.Drawing.Point(478, 74)
        Me.cmdNoSlider.Name = "cmdNoSlider"
        Me.cmdNoSlider.Size = New System.Drawing.Size(53, 25)
        Me.cmdNoSlider.TabIndex = 3
        Me.cmdNoSlider.Text = "Empty"
        Me.cmdNoSlider.UseVisualStyleBackColor = True
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.Location = New System.Drawing.Point(478, 49)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(105, 25)
        Me.cmdSelectAll.TabIndex = 2
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(478, 217)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 24)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmbTrayNum
        '
        Me.cmbTrayNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrayNum.Location = New System.Drawing.Point(3, 3)
        Me.cmbTrayNum.Name = "cmbTrayNum"
        Me.cmbTrayNum.Size = New System.Drawing.Size(49, 21)
        Me.cmbTrayNum.TabIndex = 2
        '
        'cmdSetTOut
        '
        Me.cmdSetTOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetTOut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetTOut.Location = New System.Drawing.Point(478, 99)
        Me.cmdSetTOut.Name = "cmdSetTOut"
        Me.cmdSetTOut.Size = New System.Drawing.Size(53, 25)
        Me.cmdSetTOut.TabIndex = 5
        Me.cmdSetTOut.Text = "SET"
        Me.cmdSetTOut.UseVisualStyleBackColor = True
        '
        'lblSlider
        '
        Me.lblSlider.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSlider.Location = New System.Drawing.Point(147, 5)
        Me.lblSlider.Name = "lblSlider"
        Me.lblSlider.Size = New System.Drawing.Size(49, 17)
        Me.lblSlider.TabIndex = 3
        '
        'tv
        '
        Me.tv.AllowUserToAddRows = False
        Me.tv.AllowUserToDeleteRows = False
        Me.tv.AllowUserToResizeRows = False
        Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv.Location = New System.Drawing.Point(3, 3)
        Me.tv.Name = "tv"
        Me.tv.RowHeadersWidth = 75
        Me.tv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.tv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.tv.Size = New System.Drawing.Size(462, 209)
        Me.tv.TabIndex = 0
        '
        'TabCtrl
        '
        Me.TabCtrl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabCtrl.Controls.Add(Me.tbTrayView)
        Me.TabCtrl.Controls.Add(Me.tbBarView)
        Me.TabCtrl.Location = New System.Drawing.Point(0, 0)
        Me.TabCtrl.Name = "TabCtrl"
        Me.TabCtrl.SelectedIndex = 0
        Me.TabCtrl.Size = New System.Drawing.Size(476, 241)
        Me.TabCtrl.TabIndex = 0
        '
        'tbTrayView
        '
        Me.tbTrayView.Controls.Add(Me.tv)
        Me.tbTrayView.Location = New System.Drawing.Point(4, 22)
        Me.tbTrayView.Name = "tbTrayView"
        Me.tbTrayView.Padding = New System.Windows.Forms.Padding(3)
        Me.tbTrayView.Size = New System.Drawing.Size(468, 215)
        Me.tbTrayView.TabIndex = 0
        Me.tbTrayView.Text = "Tray View"
        Me.tbTrayView.UseVisualStyleBackColor = True
        '
        'tbBarView
        '
        Me.tbBarView.Controls.Add(Me.bv)
        Me.tbBarView.Controls.Add(Me.cmbBarNum)
        Me.tbBarView.Controls.Add(Me.cmbTrayNum)
        Me.tbBarView.Controls.Add(Me.lblSlider)
        Me.tbBarView.Location = New System.Drawing.Point(4, 22)
        Me.tbBarView.Name = "tbBarView"
        Me.tbBarView.Padding = New System.Windows.Forms.Padding(3)
        Me.tbBarView.Size = New System.Drawing.Size(468, 215)
        Me.tbBarView.TabIndex = 1
        Me.tbBarView.Text = "Bar View"
        Me.tbBarView.UseVisualStyleBackColor = True
        '
        'bv
        '
        Me.bv.AllowUserToAddRows = False
        Me.bv.AllowUserToDeleteRows = False
        Me.bv.AllowUserToResizeRows = False
        Me.bv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bv.AutoGenerateColumns = False
        Me.bv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LabelDataGridViewTextBoxColumn, Me.EnableDataGridViewCheckBoxColumn, Me.SNDataGridViewTextBoxColumn, Me.TOutDataGridViewTextBoxColumn})
        Me.bv.DataSource = Me.SliderViewItemBindingSource
        Me.bv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.bv.Location = New System.Drawing.Point(3, 27)
        Me.bv.Name = "bv"
        Me.bv.RowHeadersVisible = False
        Me.bv.Size = New System.Drawing.Size(465, 188)
        Me.bv.TabIndex = 0
        '
        'LabelDataGridViewTextBoxColumn
        '
        Me.LabelDataGridViewTextBoxColumn.DataPropertyName = "Label"
        Me.LabelDataGridViewTextBoxColumn.HeaderText = "HD"
        Me.LabelDataGridViewTextBoxColumn.Name = "LabelDataGridViewTextBoxColumn"
        Me.LabelDataGridViewTextBoxColumn.ReadOnly = True
        Me.LabelDataGridViewTextBoxColumn.Width = 50
        '
        'EnableDataGridViewCheckBoxColumn
        '
        Me.EnableDataGridViewCheckBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.EnableDataGridViewCheckBoxColumn.DataPropertyName = "Enable"
        Me.EnableDataGridViewCheckBoxColumn.HeaderText = "Enable"
        Me.EnableDataGridViewCheckBoxColumn.Name = "EnableDataGridViewCheckBoxColumn"
        Me.EnableDataGridViewCheckBoxColumn.Width = 46
        '
        'SNDataGridViewTextBoxColumn
        '
        Me.SNDataGridViewTextBoxColumn.DataPropertyName = "SN"
        Me.SNDataGridViewTextBoxColumn.HeaderText = "SN"
        Me.SNDataGridViewTextBoxColumn.Name = "SNDataGridViewTextBoxColumn"
        Me.SNDataGridViewTextBoxColumn.Width = 150
        '
        'TOutDataGridViewTextBoxColumn
        '
        Me.TOutDataGridViewTextBoxColumn.DataPropertyName = "TOut"
        Me.TOutDataGridViewTextBoxColumn.HeaderText = "Test Outcome"
        Me.TOutDataGridViewTextBoxColumn.Name = "TOutDataGridViewTextBoxColumn"
        Me.TOutDataGridViewTextBoxColumn.ReadOnly = True
        Me.TOutDataGridViewTextBoxColumn.Width = 150
        '
        'SliderViewItemBindingSource
        '
        Me.SliderViewItemBindingSource.AllowNew = False
        Me.SliderViewItemBindingSource.DataSource = GetType(frmTrayMap.SliderViewItem)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(478, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Test Outcome"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(478, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Show"
        '
        'cmbShow
        '
        Me.cmbShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbShow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShow.Items.AddRange(New Object() {"Row & Col", "Serial Number", "Test Outcome"})
        Me.cmbShow.Location = New System.Drawing.Point(478, 192)
        Me.cmbShow.Name = "cmbShow"
        Me.cmbShow.Size = New System.Drawing.Size(105, 21)
        Me.cmbShow.TabIndex = 8
        '
        'frmTrayMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(520, 200)
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(588, 266)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbShow)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabCtrl)
        Me.Controls.Add(Me.cmbTestOutcome)
        Me.Controls.Add(Me.sbTotalSliders)
        Me.Controls.Add(Me.cmdSkip)
        Me.Controls.Add(Me.cmdReread)
        Me.Controls.Add(Me.cmdSliderPresent)
        Me.Controls.Add(Me.cmdNoSlider)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSetTOut)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 93)
        Me.Name = "frmTrayMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Define Slider Map"
        Me.sbTotalSliders.ResumeLayout(False)
        Me.sbTotalSliders.PerformLayout()
        CType(Me.tv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCtrl.ResumeLayout(False)
        Me.tbTrayView.ResumeLayout(False)
        Me.tbBarView.ResumeLayout(False)
        CType(Me.bv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SliderViewItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents tv As System.Windows.Forms.DataGridView
    Friend WithEvents TabCtrl As System.Windows.Forms.TabControl
    Friend WithEvents tbTrayView As System.Windows.Forms.TabPage
    Friend WithEvents tbBarView As System.Windows.Forms.TabPage
    Public WithEvents bv As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents cmbShow As System.Windows.Forms.ComboBox
    Friend WithEvents SliderViewItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LabelDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnableDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SNDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TOutDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
