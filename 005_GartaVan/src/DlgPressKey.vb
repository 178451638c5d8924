' Shows a prompt and closes on the first key release. Every key except Escape is recorded in the
' shared LastKeyPressed. Escape closes without changing it, so the earlier value remains.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic


Friend Class DlgPressKey
    Inherits System.Windows.Forms.Form

    Private Sub DlgPressKey_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
        Select Case KeyCode
            Case Windows.Forms.Keys.Escape
                'escape key
                Me.Close()
            Case Else
                LastKeyPressed = KeyCode
                Me.Close()
        End Select
    End Sub

    Private Sub DlgPressKey_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' An empty GenericUserInfoMessage falls back to the default prompt text.
        If (GenericUserInfoMessage = "") Then
            Label1.Text = "Press any key to continue."
        Else
            Label1.Text = GenericUserInfoMessage
        End If
    End Sub
End Class
