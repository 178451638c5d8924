Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuSep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuBarSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSN As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBarType As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrayNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrayOpen1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuTraySave_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuTraySave_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTraySetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Tray As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTester As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTesterAlignment As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPadSeek As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPxAlign As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProbeCard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProbeMaintenance As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuStressProbe As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProbeProfiler As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProbeCardGroup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Tester As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBarContDiag As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMtnCtrlDiag As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Diagnostics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents btnVideo As System.Windows.Forms.CheckBox
    Public WithEvents tmrRefreshForm As System.Windows.Forms.Timer
    Public WithEvents cmdOPA As System.Windows.Forms.Button
    Public WithEvents cmdBump2ndEdge As System.Windows.Forms.Button
    Public WithEvents cmdBump1stEdge As System.Windows.Forms.Button
    Public WithEvents cmdOCR As System.Windows.Forms.Button
    Public WithEvents lblSliderPitchEff As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents lblZOCROffset As System.Windows.Forms.Label
    Public WithEvents lblCurOffset As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents lblLastEdge As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents fmeEdge As System.Windows.Forms.GroupBox
    Public WithEvents chkVacuum As System.Windows.Forms.CheckBox
    Public WithEvents chkAlignMode As System.Windows.Forms.CheckBox
    Public WithEvents _chkStatus_4 As System.Windows.Forms.CheckBox
    Public WithEvents _chkStatus_2 As System.Windows.Forms.CheckBox
    Public WithEvents _chkStatus_1 As System.Windows.Forms.CheckBox
    Public WithEvents _chkStatus_8 As System.Windows.Forms.CheckBox
    Public WithEvents shpAlignModeCancel As LEDIndicator
    Public WithEvents shpHardwarePresent As LEDIndicator

End Class
