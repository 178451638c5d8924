''' <summary>
''' The handler's name, version and machine.
''' </summary>
Friend Class frmAbout

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the label with two lines: "Version " and RunningVersion()'s text, then, after a
        ' line break, Manufacturer followed by " BlazerX5".
        lblVersion.Text = "Version " & RunningVersion() & vbCrLf & Manufacturer & " BlazerX5"
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
