Option Explicit On
''' <summary>
''' On load, shows the application's title and description, and the file version as
''' major.minor.build from RunningVersion.
''' </summary>
Friend Class frmAbout
	Inherits System.Windows.Forms.Form

	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		lblTitle.Text = My.Application.Info.Title & " - " & My.Application.Info.Description
		lblVersion.Text = "Version " & RunningVersion()
	End Sub
End Class
