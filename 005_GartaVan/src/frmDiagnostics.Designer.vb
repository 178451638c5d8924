Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiagnostics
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
    Public WithEvents tmrProductionRun As System.Windows.Forms.Timer
    Public WithEvents cmdFactoryReset As System.Windows.Forms.Button
    Public WithEvents cmdTestVacuumSense As System.Windows.Forms.Button
    Public WithEvents cmdFindHomes As System.Windows.Forms.Button
    Public WithEvents cmdConverttopositioner As System.Windows.Forms.Button
    Public WithEvents cmbPositioner As System.Windows.Forms.ComboBox
    Public WithEvents _optTest_4 As System.Windows.Forms.RadioButton
    Public WithEvents chkIgnoreQSTEvents As System.Windows.Forms.CheckBox
    Public WithEvents txtSliderTray As System.Windows.Forms.TextBox
    Public WithEvents txtAltSliderX As System.Windows.Forms.TextBox
    Public WithEvents _optTest_3 As System.Windows.Forms.RadioButton
    Public WithEvents chkDumpScreenshots As System.Windows.Forms.CheckBox
    Public WithEvents cmdAbortTest As System.Windows.Forms.Button
    Public WithEvents cmdClearList As System.Windows.Forms.Button
    Public WithEvents lstOCRResults As System.Windows.Forms.ListBox
    Public WithEvents _optTest_2 As System.Windows.Forms.RadioButton
    Public WithEvents txtCycles As System.Windows.Forms.TextBox
    Public WithEvents _optTest_0 As System.Windows.Forms.RadioButton
    Public WithEvents cmdRunTest As System.Windows.Forms.Button
    Public WithEvents chkMain As System.Windows.Forms.CheckBox
    Public WithEvents txtAltSliderY As System.Windows.Forms.TextBox
    Public WithEvents cmbPadBack As System.Windows.Forms.ComboBox
    Public WithEvents cmdMirrorAction As System.Windows.Forms.Button
    Public WithEvents chkVC As System.Windows.Forms.CheckBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public optTest() As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiagnostics))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtAltSliderX = New System.Windows.Forms.TextBox()
        Me._optTest_3 = New System.Windows.Forms.RadioButton()
        Me.tmrProductionRun = New System.Windows.Forms.Timer(Me.components)
        Me.cmdFactoryReset = New System.Windows.Forms.Button()
        Me.cmdTestVacuumSense = New System.Windows.Forms.Button()
        Me.cmdFindHomes = New System.Windows.Forms.Button()
        Me.cmdConverttopositioner = New System.Windows.Forms.Button()
        Me.cmbPositioner = New System.Windows.Forms.ComboBox()
        Me._optTest_4 = New System.Windows.Forms.RadioButton()
        Me.chkIgnoreQSTEvents = New System.Windows.Forms.CheckBox()
        Me.txtSliderTray = New System.Windows.Forms.TextBox()
        Me.chkDumpScreenshots = New System.Windows.Forms.CheckBox()
        Me.cmdAbortTest = New System.Windows.Forms.Button()
        Me.cmdClearList = New System.Windows.Forms.Button()
        Me.lstOCRResults = New System.Windows.Forms.ListBox()
        Me._optTest_2 = New System.Windows.Forms.RadioButton()
        Me.txtCycles = New System.Windows.Forms.TextBox()
        Me._optTest_0 = New System.Windows.Forms.RadioButton()
        Me.cmdRunTest = New System.Windows.Forms.Button()
        Me.chkMain = New System.Windows.Forms.CheckBox()
        Me.txtAltSliderY = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmbPadBack = New System.Windows.Forms.ComboBox()
        Me.cmdMirrorAction = New System.Windows.Forms.Button()
        Me.chkVC = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAltSliderX
        '
        Me.txtAltSliderX.AcceptsReturn = True
        Me.txtAltSliderX.Location = New System.Drawing.Point(200, 200)
        Me.txtAltSliderX.MaxLength = 0
        Me.txtAltSliderX.Name = "txtAltSliderX"
        Me.txtAltSliderX.Size = New System.Drawing.Size(39, 20)
        Me.txtAltSliderX.TabIndex = 11
        Me.txtAltSliderX.Text = "1"
        Me.ToolTip1.SetToolTip(Me.txtAltSliderX, "for Pneumatics Test")
        '
        '_optTest_3
        '
        Me._optTest_3.AutoSize = True
        Me._optTest_3.Location = New System.Drawing.Point(14, 184)
        Me._optTest_3.Name = "_optTest_3"
        Me._optTest_3.Size = New System.Drawing.Size(104, 17)
        Me._optTest_3.TabIndex = 9
        Me._optTest_3.TabStop = True
        Me._optTest_3.Text = "Pneumatics Test"
        Me.ToolTip1.SetToolTip(Me._optTest_3, "Picks Up current slider and puts it down to Alternaitve Slot. Repeats for N cycle" & _
        "s.")
        '
        'tmrProductionRun
        '
        Me.tmrProductionRun.Interval = 1000
        '
        'cmdFactoryReset
        '
        Me.cmdFactoryReset.Location = New System.Drawing.Point(124, 74)
        Me.cmdFactoryReset.Name = "cmdFactoryReset"
        Me.cmdFactoryReset.Size = New System.Drawing.Size(123, 39)
        Me.cmdFactoryReset.TabIndex = 24
        Me.cmdFactoryReset.Text = "Tester Alignment Master Reset"
        '
        'cmdTestVacuumSense
        '
        Me.cmdTestVacuumSense.Location = New System.Drawing.Point(151, 2)
        Me.cmdTestVacuumSense.Name = "cmdTestVacuumSense"
        Me.cmdTestVacuumSense.Size = New System.Drawing.Size(139, 31)
        Me.cmdTestVacuumSense.TabIndex = 16
        Me.cmdTestVacuumSense.Text = "Test Pneumatics"
        '
        'cmdFindHomes
        '
        Me.cmdFindHomes.Location = New System.Drawing.Point(2, 2)
        Me.cmdFindHomes.Name = "cmdFindHomes"
        Me.cmdFindHomes.Size = New System.Drawing.Size(143, 31)
        Me.cmdFindHomes.TabIndex = 22
        Me.cmdFindHomes.Text = "Find Homes"
        '
        'cmdConverttopositioner
        '
        Me.cmdConverttopositioner.Location = New System.Drawing.Point(2, 119)
        Me.cmdConverttopositioner.Name = "cmdConverttopositioner"
        Me.cmdConverttopositioner.Size = New System.Drawing.Size(139, 37)
        Me.cmdConverttopositioner.TabIndex = 21
        Me.cmdConverttopositioner.Text = "Convert Settings to USE"
        '
        'cmbPositioner
        '
        Me.cmbPositioner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPositioner.Items.AddRange(New Object() {"Positioner EEPROM", "Hard Drive"})
        Me.cmbPositioner.Location = New System.Drawing.Point(170, 119)
        Me.cmbPositioner.Name = "cmbPositioner"
        Me.cmbPositioner.Size = New System.Drawing.Size(120, 21)
        Me.cmbPositioner.TabIndex = 20
        '
        '_optTest_4
        '
        Me._optTest_4.AutoSize = True
        Me._optTest_4.Location = New System.Drawing.Point(14, 280)
        Me._optTest_4.Name = "_optTest_4"
        Me._optTest_4.Size = New System.Drawing.Size(125, 17)
        Me._optTest_4.TabIndex = 15
        Me._optTest_4.TabStop = True
        Me._optTest_4.Text = "QST Production Test"
        '
        'chkIgnoreQSTEvents
        '
        Me.chkIgnoreQSTEvents.AutoSize = True
        Me.chkIgnoreQSTEvents.Location = New System.Drawing.Point(6, 92)
        Me.chkIgnoreQSTEvents.Name = "chkIgnoreQSTEvents"
        Me.chkIgnoreQSTEvents.Size = New System.Drawing.Size(117, 17)
        Me.chkIgnoreQSTEvents.TabIndex = 14
        Me.chkIgnoreQSTEvents.Text = "Ignore QST Events"
        '
        'txtSliderTray
        '
        Me.txtSliderTray.AcceptsReturn = True
        Me.txtSliderTray.Location = New System.Drawing.Point(158, 200)
        Me.txtSliderTray.MaxLength = 0
        Me.txtSliderTray.Name = "txtSliderTray"
        Me.txtSliderTray.Size = New System.Drawing.Size(39, 20)
        Me.txtSliderTray.TabIndex = 13
        Me.txtSliderTray.Text = "1"
        '
        'chkDumpScreenshots
        '
        Me.chkDumpScreenshots.AutoSize = True
        Me.chkDumpScreenshots.Location = New System.Drawing.Point(104, 242)
        Me.chkDumpScreenshots.Name = "chkDumpScreenshots"
        Me.chkDumpScreenshots.Size = New System.Drawing.Size(187, 17)
        Me.chkDumpScreenshots.TabIndex = 8
        Me.chkDumpScreenshots.Text = "Dump ScreenShots of Failed OCR"
        '
        'cmdAbortTest
        '
        Me.cmdAbortTest.Location = New System.Drawing.Point(126, 324)
        Me.cmdAbortTest.Name = "cmdAbortTest"
        Me.cmdAbortTest.Size = New System.Drawing.Size(111, 31)
        Me.cmdAbortTest.TabIndex = 7
        Me.cmdAbortTest.Text = "Abort Test"
        '
        'cmdClearList
        '
        Me.cmdClearList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClearList.Location = New System.Drawing.Point(407, 322)
        Me.cmdClearList.Name = "cmdClearList"
        Me.cmdClearList.Size = New System.Drawing.Size(187, 31)
        Me.cmdClearList.TabIndex = 6
        Me.cmdClearList.Text = "Clear List"
        '
        'lstOCRResults
        '
        Me.lstOCRResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOCRResults.Location = New System.Drawing.Point(304, 2)
        Me.lstOCRResults.Name = "lstOCRResults"
        Me.lstOCRResults.Size = New System.Drawing.Size(290, 316)
        Me.lstOCRResults.TabIndex = 5
        '
        '_optTest_2
        '
        Me._optTest_2.AutoSize = True
        Me._optTest_2.Location = New System.Drawing.Point(14, 262)
        Me._optTest_2.Name = "_optTest_2"
        Me._optTest_2.Size = New System.Drawing.Size(72, 17)
        Me._optTest_2.TabIndex = 4
        Me._optTest_2.TabStop = True
        Me._optTest_2.Text = "OCR Test"
        '
        'txtCycles
        '
        Me.txtCycles.AcceptsReturn = True
        Me.txtCycles.Location = New System.Drawing.Point(16, 302)
        Me.txtCycles.MaxLength = 0
        Me.txtCycles.Name = "txtCycles"
        Me.txtCycles.Size = New System.Drawing.Size(59, 20)
        Me.txtCycles.TabIndex = 3
        Me.txtCycles.Text = "1"
        Me.txtCycles.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_optTest_0
        '
        Me._optTest_0.AutoSize = True
        Me._optTest_0.Location = New System.Drawing.Point(14, 222)
        Me._optTest_0.Name = "_optTest_0"
        Me._optTest_0.Size = New System.Drawing.Size(127, 17)
        Me._optTest_0.TabIndex = 2
        Me._optTest_0.TabStop = True
        Me._optTest_0.Text = "Production Simulation"
        '
        'cmdRunTest
        '
        Me.cmdRunTest.Location = New System.Drawing.Point(16, 324)
        Me.cmdRunTest.Name = "cmdRunTest"
        Me.cmdRunTest.Size = New System.Drawing.Size(111, 31)
        Me.cmdRunTest.TabIndex = 1
        Me.cmdRunTest.Text = "Run Test"
        '
        'chkMain
        '
        Me.chkMain.AutoSize = True
        Me.chkMain.Location = New System.Drawing.Point(6, 74)
        Me.chkMain.Name = "chkMain"
        Me.chkMain.Size = New System.Drawing.Size(93, 17)
        Me.chkMain.TabIndex = 0
        Me.chkMain.Text = "Main Pressure"
        '
        'txtAltSliderY
        '
        Me.txtAltSliderY.AcceptsReturn = True
        Me.txtAltSliderY.Location = New System.Drawing.Point(240, 200)
        Me.txtAltSliderY.MaxLength = 0
        Me.txtAltSliderY.Name = "txtAltSliderY"
        Me.txtAltSliderY.Size = New System.Drawing.Size(39, 20)
        Me.txtAltSliderY.TabIndex = 12
        Me.txtAltSliderY.Text = "1"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cmbPadBack)
        Me.Frame1.Controls.Add(Me.cmdMirrorAction)
        Me.Frame1.Controls.Add(Me.chkVC)
        Me.Frame1.Location = New System.Drawing.Point(4, 34)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Size = New System.Drawing.Size(289, 39)
        Me.Frame1.TabIndex = 17
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "W OCR Mirror"
        '
        'cmbPadBack
        '
        Me.cmbPadBack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPadBack.Items.AddRange(New Object() {"PAD-SIDE", "BACK-SIDE"})
        Me.cmbPadBack.Location = New System.Drawing.Point(171, 12)
        Me.cmbPadBack.Name = "cmbPadBack"
        Me.cmbPadBack.Size = New System.Drawing.Size(115, 21)
        Me.cmbPadBack.TabIndex = 23
        '
        'cmdMirrorAction
        '
        Me.cmdMirrorAction.Location = New System.Drawing.Point(110, 11)
        Me.cmdMirrorAction.Name = "cmdMirrorAction"
        Me.cmdMirrorAction.Size = New System.Drawing.Size(55, 21)
        Me.cmdMirrorAction.TabIndex = 19
        Me.cmdMirrorAction.Text = "MAKE"
        '
        'chkVC
        '
        Me.chkVC.AutoSize = True
        Me.chkVC.Location = New System.Drawing.Point(8, 14)
        Me.chkVC.Name = "chkVC"
        Me.chkVC.Size = New System.Drawing.Size(93, 17)
        Me.chkVC.TabIndex = 18
        Me.chkVC.Text = "OCR Solenoid"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(156, 186)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Alternative (Tray, Row, Col)"
        '
        'frmDiagnostics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 366)
        Me.Controls.Add(Me.cmdFactoryReset)
        Me.Controls.Add(Me.cmdTestVacuumSense)
        Me.Controls.Add(Me.cmdFindHomes)
        Me.Controls.Add(Me.cmdConverttopositioner)
        Me.Controls.Add(Me.cmbPositioner)
        Me.Controls.Add(Me._optTest_4)
        Me.Controls.Add(Me.chkIgnoreQSTEvents)
        Me.Controls.Add(Me.txtSliderTray)
        Me.Controls.Add(Me.txtAltSliderX)
        Me.Controls.Add(Me._optTest_3)
        Me.Controls.Add(Me.chkDumpScreenshots)
        Me.Controls.Add(Me.cmdAbortTest)
        Me.Controls.Add(Me.cmdClearList)
        Me.Controls.Add(Me.lstOCRResults)
        Me.Controls.Add(Me._optTest_2)
        Me.Controls.Add(Me.txtCycles)
        Me.Controls.Add(Me._optTest_0)
        Me.Controls.Add(Me.cmdRunTest)
        Me.Controls.Add(Me.chkMain)
        Me.Controls.Add(Me.txtAltSliderY)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(183, 146)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDiagnostics"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AlveTec Diagnostics"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
