Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

	Public WithEvents cmdNextSlider As System.Windows.Forms.Button
	Public WithEvents cmdMoveToSlider As System.Windows.Forms.Button
	Public WithEvents cmdPrevBar As System.Windows.Forms.Button
	Public WithEvents cmdNextBar As System.Windows.Forms.Button
	Public WithEvents cmdMoveToBAr As System.Windows.Forms.Button
	Public WithEvents cmdAbort As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents frmNavigation As System.Windows.Forms.GroupBox
	Public WithEvents _sbStatusBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
#End Region
End Class
