' Stand-in for the Quasi97 host program's own windows and messages: version, message box, main window
' (GetMainModNew.RootForm) and its special forms.
Partial Public Class Application
    Public ReadOnly AppVersion As String = "7.20.0"
    Public ReadOnly GetMainModNew As New clsMainMod()
    Private ReadOnly SpecialForms As New Dictionary(Of String, System.Windows.Forms.Form)

    ''' <summary>The host shows the message and waits for the answer.</summary>
    Public Function UserMsgBox(ByVal prompt As String, ByVal style As MsgBoxStyle, ByVal title As String, ByVal helpID As Integer) As MsgBoxResult
        Return MsgBox(prompt, style, title)
    End Function

    ''' <summary>Shows or hides one of the host's special windows by name ("Technician", "Calibration").</summary>
    Public Sub ShowSpecialForm(ByVal name As String, ByVal show As Boolean)
        If Not SpecialForms.ContainsKey(name) OrElse SpecialForms(name).IsDisposed Then
            SpecialForms(name) = New System.Windows.Forms.Form With {.Text = "Quasi97 " & name, .Width = 300, .Height = 120}
        End If
        SpecialForms(name).Visible = show
    End Sub
End Class

Public Class clsMainMod
    ''' <summary>The host's main window, owner of the options' dialogs (none until the host sets it).</summary>
    Public RootForm As System.Windows.Forms.Form
End Class
