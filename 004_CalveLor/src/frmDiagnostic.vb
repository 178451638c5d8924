' Partial declaration of a Windows Forms form that holds only state. It declares designer-created
' controls as WithEvents so that handlers elsewhere in the class can bind with Handles. Public
' arrays group repeated labels, buttons, radio buttons and LEDIndicator controls for access by
' index. Private flags and three public events complete it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDiagnostic
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents vaTabPro1 As System.Windows.Forms.TabControl
    Friend WithEvents tbMotiontests As System.Windows.Forms.TabPage
    Friend WithEvents tbGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tbDigitalIO As System.Windows.Forms.TabPage
    Friend WithEvents tbBlazerControls As System.Windows.Forms.TabPage
    Friend WithEvents tbDigitalIOTests As System.Windows.Forms.TabPage
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBlazerVer As System.Windows.Forms.Label

    Private enhGrid As Quasi97.clsGridCopyPaste

    Public Axis2() As System.Windows.Forms.Label '1 Based - an array of step motor directions: FWD and REV. 1-X, 2-Y, 3-Z, 4-W.
    Public Label1() As System.Windows.Forms.Label
    Public Label23() As System.Windows.Forms.Label
    ''' <summary>
    ''' Arrays cannot be declared WithEvents, so events of these array elements must be wired with
    ''' AddHandler rather than Handles clauses.
    ''' </summary>
    Public cmdStopAnyMotion() As System.Windows.Forms.Button
    Public optPos() As System.Windows.Forms.RadioButton
    Public optTestSelect() As System.Windows.Forms.RadioButton
    Public Shape1() As LEDIndicator
    Public Shape16() As LEDIndicator
    Public shpSoftLim() As LEDIndicator

    ''' <summary>
    ''' Declared As Object, so any member access on it is late-bound and checked only at run time.
    ''' </summary>
    Dim ExtEncPtr As Object
    Dim LogFineYPositions, CorrectYPosition As Boolean

    Private Const ErrModID As String = "frmDiagnostics: "

    ''' <summary>
    ''' Dim at class level makes these flags Private, and each starts as False until set.
    ''' </summary>
    Dim TestInProgress, AbortTest, InternalSetting As Boolean

    'Implements a shortcut for this form.
    Public Event ProcessAccelerator As ProcessAcceleratorEventHandler
    Public Event HardwarePresentLog As HardwarePresentLogEventHandler

    Public Event EEPROMUpdated As EEPROMUpdatedEventHandler

    ''' <summary>
    ''' Declared without WithEvents, so events raised by this clsController cannot be handled
    ''' through Handles clauses, and any code can replace the reference.
    ''' </summary>
    Public Motion As clsController

End Class
