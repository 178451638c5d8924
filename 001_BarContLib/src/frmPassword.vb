Option Explicit On
''' <summary>
''' Asks for a password; the caption is the prompt. OK leaves the entry in PasswordEntered, Cancel
''' leaves it empty, and either sets fPasswordDone.
''' </summary>
Friend Class frmPassword
	Inherits System.Windows.Forms.Form

	Private Sub frmPassword_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		fPasswordDone = False
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		PasswordEntered = txtPassword.Text
		fPasswordDone = True
		Me.Close()
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		PasswordEntered = ""
		fPasswordDone = True
		Me.Close()
	End Sub
End Class
