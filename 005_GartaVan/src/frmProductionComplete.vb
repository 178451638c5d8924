''' <summary>
''' Shows how a production run or a sort ended (MainMessage) and whether the OCR reject tray holds sliders.
''' </summary>
Friend Class frmProductionComplete

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
