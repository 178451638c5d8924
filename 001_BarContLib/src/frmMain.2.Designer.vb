Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    Public WithEvents shpBarOnHolder As BarContLib.LEDIndicator
    Public WithEvents lblHDWNOTPRESENT As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _txtStep_4 As System.Windows.Forms.TextBox
    Public WithEvents btnLenseDown As System.Windows.Forms.Button
    Public WithEvents btnLenseUp As System.Windows.Forms.Button
    Public WithEvents cmbPosition As System.Windows.Forms.ComboBox
    Public WithEvents btnMoveUp As System.Windows.Forms.Button
    Public WithEvents btnMoveDown As System.Windows.Forms.Button
    Public WithEvents btnMoveIn As System.Windows.Forms.Button
    Public WithEvents btnMoveOut As System.Windows.Forms.Button
    Public WithEvents btnMoveRight As System.Windows.Forms.Button
    Public WithEvents btnMoveLeft As System.Windows.Forms.Button
    Public WithEvents _txtStep_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtStep_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtStep_1 As System.Windows.Forms.TextBox
    Public WithEvents sldY As System.Windows.Forms.TrackBar
    Public WithEvents txtEncoderDelay As System.Windows.Forms.TextBox
    Public WithEvents cmdPos As System.Windows.Forms.Button
    Public WithEvents _lblPos_4 As System.Windows.Forms.Label
    Public WithEvents _lblMoveStart_4 As System.Windows.Forms.Label
    Public WithEvents _lblMoveStart_3 As System.Windows.Forms.Label
    Public WithEvents _lblMoveStart_2 As System.Windows.Forms.Label
    Public WithEvents _lblMoveStart_1 As System.Windows.Forms.Label
    Public WithEvents _lblPos_3 As System.Windows.Forms.Label
    Public WithEvents _lblPos_2 As System.Windows.Forms.Label
    Public WithEvents _lblPos_1 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents tmrFlash As System.Windows.Forms.Timer
    Public WithEvents cmdCloseForm As System.Windows.Forms.Button
    Public WithEvents chkBumpDuringPickup As System.Windows.Forms.CheckBox
    Public WithEvents cmbTestStress As System.Windows.Forms.ComboBox
    Public WithEvents cmdUnprobeAlign As System.Windows.Forms.Button
    Public WithEvents cmdUnprobe As System.Windows.Forms.Button
    Public WithEvents cmdHoldingHeight As System.Windows.Forms.Button
    Public WithEvents cmdProbe As System.Windows.Forms.Button
    Public WithEvents cmbSliderSelect As System.Windows.Forms.ComboBox
    Public WithEvents cmbTrayNum As System.Windows.Forms.ComboBox
    Public WithEvents cmbBarNum As System.Windows.Forms.ComboBox
    Public WithEvents cmdPrevSlider As System.Windows.Forms.Button
End Class
