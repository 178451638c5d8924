' Shows GenericUserInfoMessage, or a default prompt when it is empty, and closes on the first key
' released. That key is stored in LastKeyPressed unless it is Escape.
Option Explicit On
Friend Class DlgPressKey
	
	Private Sub DlgPressKey_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		Dim KeyCode As Keys = eventArgs.KeyCode
		
		Select Case KeyCode
			
			Case System.Windows.Forms.Keys.Escape
				
				Me.Close()
				
			Case Else
				LastKeyPressed = eventArgs.KeyCode
				Me.Close()
		End Select
	End Sub
	
	Private Sub DlgPressKey_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		If GenericUserInfoMessage = "" Then
			Me.Label1.Text = "Press any key to continue."
		Else
			Me.Label1.Text = GenericUserInfoMessage
		End If
	End Sub
	
End Class
