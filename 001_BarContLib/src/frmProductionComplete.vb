Option Explicit On
''' <summary>
''' Tells the operator that the production run has ended or what to do first (Label1).
''' </summary>
Friend Class frmProductionComplete
	Inherits System.Windows.Forms.Form

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
End Class
