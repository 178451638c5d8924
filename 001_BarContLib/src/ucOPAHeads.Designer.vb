<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ucOPAHeads
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdUpdateOPADist = New System.Windows.Forms.Button()
        Me.lstOPAOffsets = New System.Windows.Forms.ListBox()
        Me.btnAddOffset = New System.Windows.Forms.Button()
        Me.cmdDelPos = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdUpdateOPADist)
        Me.GroupBox3.Controls.Add(Me.lstOPAOffsets)
        Me.GroupBox3.Controls.Add(Me.btnAddOffset)
        Me.GroupBox3.Controls.Add(Me.cmdDelPos)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(174, 100)
        Me.GroupBox3.TabIndex = 43
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "OPA on Heads"
        '
        'cmdUpdateOPADist
        '
        Me.cmdUpdateOPADist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUpdateOPADist.Location = New System.Drawing.Point(130, 42)
        Me.cmdUpdateOPADist.Name = "cmdUpdateOPADist"
        Me.cmdUpdateOPADist.Size = New System.Drawing.Size(38, 23)
        Me.cmdUpdateOPADist.TabIndex = 42
        Me.cmdUpdateOPADist.Text = "SET"
        Me.cmdUpdateOPADist.UseVisualStyleBackColor = True
        '
        'lstOPAOffsets
        '
        Me.lstOPAOffsets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOPAOffsets.FormattingEnabled = True
        Me.lstOPAOffsets.Location = New System.Drawing.Point(3, 19)
        Me.lstOPAOffsets.Name = "lstOPAOffsets"
        Me.lstOPAOffsets.Size = New System.Drawing.Size(121, 69)
        Me.lstOPAOffsets.TabIndex = 43
        '
        'btnAddOffset
        '
        Me.btnAddOffset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddOffset.Location = New System.Drawing.Point(130, 19)
        Me.btnAddOffset.Name = "btnAddOffset"
        Me.btnAddOffset.Size = New System.Drawing.Size(38, 23)
        Me.btnAddOffset.TabIndex = 42
        Me.btnAddOffset.Text = "ADD"
        Me.btnAddOffset.UseVisualStyleBackColor = True
        '
        'cmdDelPos
        '
        Me.cmdDelPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelPos.Location = New System.Drawing.Point(130, 65)
        Me.cmdDelPos.Name = "cmdDelPos"
        Me.cmdDelPos.Size = New System.Drawing.Size(38, 23)
        Me.cmdDelPos.TabIndex = 42
        Me.cmdDelPos.Text = "DEL"
        Me.cmdDelPos.UseVisualStyleBackColor = True
        '
        'ucOPAHeads
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "ucOPAHeads"
        Me.Size = New System.Drawing.Size(174, 100)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdUpdateOPADist As System.Windows.Forms.Button
    Friend WithEvents lstOPAOffsets As System.Windows.Forms.ListBox
    Friend WithEvents btnAddOffset As System.Windows.Forms.Button
    Friend WithEvents cmdDelPos As System.Windows.Forms.Button

End Class
