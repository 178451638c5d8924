''' <summary>
''' Asks for a password; the caption is the prompt. Showing it clears gfPasswordDone; OK (or Enter) puts the entry
''' in PasswordEntered and sets gfPasswordDone, closing (or Escape) sets it with an empty entry. The form only hides,
''' so a caption set before the next GShowForm stays.
''' </summary>
Friend Class frmPassword

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmPassword_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            txtPassword.Text = ""
            gfPasswordDone = False
            txtPassword.Select()
        End If
    End Sub

    Private Sub Done(ByVal entry As String)
        PasswordEntered = entry
        gfPasswordDone = True
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Done(txtPassword.Text)
    End Sub

    Private Sub frmPassword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Done("")
    End Sub

    Private Sub frmPassword_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing And Me.Visible Then
            e.Cancel = True
            Done("")
        End If
    End Sub
End Class
