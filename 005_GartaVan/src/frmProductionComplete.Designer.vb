<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmProductionComplete
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents MainMessage As System.Windows.Forms.Label
    Public WithEvents lblOCRRejectTray As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMessage = New System.Windows.Forms.Label()
        Me.lblOCRRejectTray = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MainMessage
        '
        Me.MainMessage.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.MainMessage.Location = New System.Drawing.Point(12, 12)
        Me.MainMessage.Name = "MainMessage"
        Me.MainMessage.Size = New System.Drawing.Size(356, 60)
        Me.MainMessage.TabIndex = 0
        Me.MainMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCRRejectTray
        '
        Me.lblOCRRejectTray.Location = New System.Drawing.Point(12, 76)
        Me.lblOCRRejectTray.Name = "lblOCRRejectTray"
        Me.lblOCRRejectTray.Size = New System.Drawing.Size(356, 32)
        Me.lblOCRRejectTray.TabIndex = 1
        Me.lblOCRRejectTray.Text = "Sliders whose serial number could not be read are in the OCR reject tray."
        Me.lblOCRRejectTray.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(152, 116)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'frmProductionComplete
        '
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(380, 152)
        Me.Controls.Add(Me.MainMessage)
        Me.Controls.Add(Me.lblOCRRejectTray)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProductionComplete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AlveTec"
        Me.ResumeLayout(False)
    End Sub
End Class
