<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmProbeProfiler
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'frmProbeProfiler
		'
		Me.ClientSize = New System.Drawing.Size(384, 161)
		Me.Name = "frmProbeProfiler"
		Me.Text = "Probe Profiler"
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
