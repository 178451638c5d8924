<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmOperator
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents btnVideo As System.Windows.Forms.CheckBox
	Friend WithEvents TabMoreFeatures As System.Windows.Forms.TabControl
	Friend WithEvents tbPNLSpecial As System.Windows.Forms.TabPage
	Friend WithEvents tbPNLoperator As System.Windows.Forms.TabPage
	Friend WithEvents tbPNLEng As System.Windows.Forms.TabPage
	Friend WithEvents tbPNLService As System.Windows.Forms.TabPage
    Friend WithEvents NID As System.Windows.Forms.NotifyIcon
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public cmbBarNum() As System.Windows.Forms.ComboBox
    Public cmbTrayNum() As System.Windows.Forms.ComboBox
    Public cmdProbeMoveIn() As System.Windows.Forms.Button
    Public cmdProbeMoveOut() As System.Windows.Forms.Button
    Public imgSlot() As System.Windows.Forms.PictureBox
    Public lblCHRes() As System.Windows.Forms.Label
    Public lblCHSlider() As System.Windows.Forms.Label
    Public lblMoveStart() As System.Windows.Forms.Label
    Public lblYStepSize() As System.Windows.Forms.Label
    Public sdrYStep() As System.Windows.Forms.TrackBar

    'frmOperator.frm
    '   This form provides a GUI for the operator panel.
#End Region
    Private Const ErrModID As String = "frmOperator: "
    Public FormHidden As Boolean
    Public AllowClose As Boolean
    Public StartConfirm As Boolean
    Public KeepVisible As Boolean
    Public frOpTestStartInProgress As Boolean
    Private StatusCol As New List(Of String)
    Private LocalUpdate As Boolean
    Private AbortReplaceAllBars As Boolean
    Private SavedIOTraySelection As Short
    Private CMBBarTypeUpdate As Boolean
    Private ProbeAlignStepSize(1) As Single
    Private OldProbeAlignValue As Short
    Private CH0TouchDown As Single
    Private CH1TouchDown As Single
    Private VelocityMoveRunning As Short
    Private StartYPosition As Single
    Private StartY As Single
    Private timerupdateinprogress As Boolean = False
End Class
