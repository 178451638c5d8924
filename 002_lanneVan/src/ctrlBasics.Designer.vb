<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlBasics
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            Terminate()
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents shpStatus As LEDIndicator
    Friend WithEvents lblCapSensPos As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdGetPos = New System.Windows.Forms.Button
        Me.txtCurPos = New System.Windows.Forms.TextBox
        Me.txtSensorPos = New System.Windows.Forms.TextBox
        Me.cmdMoveToPos = New System.Windows.Forms.Button
        Me.txtMoveToPos = New System.Windows.Forms.TextBox
        Me.txtStep = New System.Windows.Forms.TextBox
        Me.cmdStepMore = New System.Windows.Forms.Button
        Me.cmdStepLess = New System.Windows.Forms.Button
        Me.shpStatus = New lanneVan.LEDIndicator
        Me.lblCapSensPos = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cmdGetPos)
        Me.Frame1.Controls.Add(Me.txtCurPos)
        Me.Frame1.Controls.Add(Me.txtSensorPos)
        Me.Frame1.Controls.Add(Me.cmdMoveToPos)
        Me.Frame1.Controls.Add(Me.txtMoveToPos)
        Me.Frame1.Controls.Add(Me.txtStep)
        Me.Frame1.Controls.Add(Me.cmdStepMore)
        Me.Frame1.Controls.Add(Me.cmdStepLess)
        Me.Frame1.Controls.Add(Me.shpStatus)
        Me.Frame1.Controls.Add(Me.lblCapSensPos)
        Me.Frame1.Location = New System.Drawing.Point(0, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Size = New System.Drawing.Size(187, 103)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "bellaRen PZT Stage"
        '
        'cmdGetPos
        '
        Me.cmdGetPos.Location = New System.Drawing.Point(2, 70)
        Me.cmdGetPos.Name = "cmdGetPos"
        Me.cmdGetPos.Size = New System.Drawing.Size(92, 27)
        Me.cmdGetPos.TabIndex = 8
        Me.cmdGetPos.Text = "Current Position"
        Me.cmdGetPos.UseVisualStyleBackColor = True
        '
        'txtCurPos
        '
        Me.txtCurPos.AcceptsReturn = True
        Me.txtCurPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurPos.Location = New System.Drawing.Point(97, 75)
        Me.txtCurPos.MaxLength = 0
        Me.txtCurPos.Name = "txtCurPos"
        Me.txtCurPos.Size = New System.Drawing.Size(42, 21)
        Me.txtCurPos.TabIndex = 7
        Me.txtCurPos.Text = "0"
        '
        'txtSensorPos
        '
        Me.txtSensorPos.AcceptsReturn = True
        Me.txtSensorPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSensorPos.Location = New System.Drawing.Point(142, 75)
        Me.txtSensorPos.MaxLength = 0
        Me.txtSensorPos.Name = "txtSensorPos"
        Me.txtSensorPos.Size = New System.Drawing.Size(42, 21)
        Me.txtSensorPos.TabIndex = 6
        Me.txtSensorPos.Text = "0"
        '
        'cmdMoveToPos
        '
        Me.cmdMoveToPos.Location = New System.Drawing.Point(2, 16)
        Me.cmdMoveToPos.Name = "cmdMoveToPos"
        Me.cmdMoveToPos.Size = New System.Drawing.Size(92, 25)
        Me.cmdMoveToPos.TabIndex = 5
        Me.cmdMoveToPos.Text = "Move To"
        Me.cmdMoveToPos.UseVisualStyleBackColor = True
        '
        'txtMoveToPos
        '
        Me.txtMoveToPos.AcceptsReturn = True
        Me.txtMoveToPos.Location = New System.Drawing.Point(97, 19)
        Me.txtMoveToPos.MaxLength = 0
        Me.txtMoveToPos.Name = "txtMoveToPos"
        Me.txtMoveToPos.Size = New System.Drawing.Size(42, 21)
        Me.txtMoveToPos.TabIndex = 4
        Me.txtMoveToPos.Text = "0"
        '
        'txtStep
        '
        Me.txtStep.AcceptsReturn = True
        Me.txtStep.Location = New System.Drawing.Point(97, 46)
        Me.txtStep.MaxLength = 0
        Me.txtStep.Name = "txtStep"
        Me.txtStep.Size = New System.Drawing.Size(42, 19)
        Me.txtStep.TabIndex = 3
        Me.txtStep.Text = "1"
        '
        'cmdStepMore
        '
        Me.cmdStepMore.Location = New System.Drawing.Point(53, 42)
        Me.cmdStepMore.Name = "cmdStepMore"
        Me.cmdStepMore.Size = New System.Drawing.Size(41, 27)
        Me.cmdStepMore.TabIndex = 2
        Me.cmdStepMore.Text = ">"
        Me.cmdStepMore.UseVisualStyleBackColor = True
        '
        'cmdStepLess
        '
        Me.cmdStepLess.Location = New System.Drawing.Point(2, 42)
        Me.cmdStepLess.Name = "cmdStepLess"
        Me.cmdStepLess.Size = New System.Drawing.Size(41, 27)
        Me.cmdStepLess.TabIndex = 1
        Me.cmdStepLess.Text = "<"
        Me.cmdStepLess.UseVisualStyleBackColor = True
        '
        'shpStatus
        '
        Me.shpStatus.Checked = True
        Me.shpStatus.ForeColor = System.Drawing.Color.Red
        Me.shpStatus.Location = New System.Drawing.Point(151, 20)
        Me.shpStatus.Name = "shpStatus"
        Me.shpStatus.Size = New System.Drawing.Size(21, 21)
        Me.shpStatus.TabIndex = 9
        '
        'lblCapSensPos
        '
        Me.lblCapSensPos.AutoSize = True
        Me.lblCapSensPos.BackColor = System.Drawing.SystemColors.Control
        Me.lblCapSensPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCapSensPos.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCapSensPos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapSensPos.Location = New System.Drawing.Point(142, 60)
        Me.lblCapSensPos.Name = "lblCapSensPos"
        Me.lblCapSensPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCapSensPos.Size = New System.Drawing.Size(42, 14)
        Me.lblCapSensPos.TabIndex = 9
        Me.lblCapSensPos.Text = "Sensor"
        '
        'ctrlBasics
        '
        Me.Controls.Add(Me.Frame1)
        Me.Name = "ctrlBasics"
        Me.Size = New System.Drawing.Size(191, 106)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents cmdGetPos As System.Windows.Forms.Button
    Private WithEvents cmdMoveToPos As System.Windows.Forms.Button
    Private WithEvents cmdStepMore As System.Windows.Forms.Button
    Private WithEvents cmdStepLess As System.Windows.Forms.Button
    Private WithEvents Frame1 As System.Windows.Forms.GroupBox
    Private WithEvents txtCurPos As System.Windows.Forms.TextBox
    Private WithEvents txtSensorPos As System.Windows.Forms.TextBox
    Private WithEvents txtMoveToPos As System.Windows.Forms.TextBox
    Private WithEvents txtStep As System.Windows.Forms.TextBox
End Class
