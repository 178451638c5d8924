Partial Class frmDiagnostic
    Inherits System.Windows.Forms.Form
    Public WithEvents _Axis2_1 As System.Windows.Forms.Label
    Public WithEvents Axis1 As System.Windows.Forms.Label
    Public WithEvents lblReadSliderCLADC As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents _shpSoftLim_0 As CalveLor.LEDIndicator
    Public WithEvents _shpSoftLim_1 As CalveLor.LEDIndicator
    Public WithEvents _shpSoftLim_3 As CalveLor.LEDIndicator
    Public WithEvents _shpSoftLim_4 As CalveLor.LEDIndicator
    Public WithEvents _shpSoftLim_6 As CalveLor.LEDIndicator
    Public WithEvents _shpSoftLim_7 As CalveLor.LEDIndicator
    Public WithEvents _shpSoftLim_10 As CalveLor.LEDIndicator
    Public WithEvents _shpSoftLim_9 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_9 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_10 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_11 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_8 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_7 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_6 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_5 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_4 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_3 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_2 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_1 As CalveLor.LEDIndicator
    Public WithEvents _Shape1_0 As CalveLor.LEDIndicator
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents lblCycles As System.Windows.Forms.Label
    Public WithEvents btnEEWrite As System.Windows.Forms.Button
    Public WithEvents btnCopy As System.Windows.Forms.Button
    Public WithEvents grdEEProm As System.Windows.Forms.DataGridView
    Public WithEvents cmbEEPROM As System.Windows.Forms.ComboBox
    Public WithEvents ShapeContainer1 As System.Windows.Forms.Panel
End Class
