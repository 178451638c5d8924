<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim DesignerSettings3 As FastReport.Design.DesignerSettings = New FastReport.Design.DesignerSettings()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintPreview))
        Dim DesignerRestrictions3 As FastReport.Design.DesignerRestrictions = New FastReport.Design.DesignerRestrictions()
        Dim EmailSettings3 As FastReport.Export.Email.EmailSettings = New FastReport.Export.Email.EmailSettings()
        Dim PreviewSettings3 As FastReport.PreviewSettings = New FastReport.PreviewSettings()
        Dim ReportSettings3 As FastReport.ReportSettings = New FastReport.ReportSettings()
        Me.RepPreview = New FastReport.Preview.PreviewControl()
        Me.EnvironmentSettings1 = New FastReport.EnvironmentSettings()
        Me.SuspendLayout()
        '
        'RepPreview
        '
        Me.RepPreview.BackColor = System.Drawing.SystemColors.Window
        Me.RepPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RepPreview.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.RepPreview.Location = New System.Drawing.Point(0, 0)
        Me.RepPreview.Name = "RepPreview"
        Me.RepPreview.PageOffset = New System.Drawing.Point(10, 10)
        Me.RepPreview.Size = New System.Drawing.Size(532, 462)
        Me.RepPreview.TabIndex = 0
        Me.RepPreview.UIStyle = FastReport.Utils.UIStyle.Office2007Silver
        '
        'DesignerSettings3
        '
        DesignerSettings3.ApplicationConnection = Nothing
        DesignerSettings3.DefaultFont = New System.Drawing.Font("Arial", 10.0!)
        DesignerSettings3.Icon = CType(resources.GetObject("DesignerSettings3.Icon"), System.Drawing.Icon)
        DesignerSettings3.Restrictions = DesignerRestrictions3
        DesignerSettings3.Text = ""
        Me.EnvironmentSettings1.DesignerSettings = DesignerSettings3
        EmailSettings3.Address = ""
        EmailSettings3.Host = ""
        EmailSettings3.MessageTemplate = ""
        EmailSettings3.Name = ""
        EmailSettings3.Password = ""
        EmailSettings3.UserName = ""
        Me.EnvironmentSettings1.EmailSettings = EmailSettings3
        PreviewSettings3.Icon = CType(resources.GetObject("PreviewSettings3.Icon"), System.Drawing.Icon)
        PreviewSettings3.Text = ""
        Me.EnvironmentSettings1.PreviewSettings = PreviewSettings3
        Me.EnvironmentSettings1.ReportSettings = ReportSettings3
        Me.EnvironmentSettings1.UIStyle = FastReport.Utils.UIStyle.Office2007Black
        '
        'frmPrintPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 462)
        Me.Controls.Add(Me.RepPreview)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrintPreview"
        Me.Text = "Quasi97 Print Preview"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RepPreview As FastReport.Preview.PreviewControl
    Friend WithEvents EnvironmentSettings1 As FastReport.EnvironmentSettings
End Class
