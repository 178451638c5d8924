' Holds the main form's control fields and a few form-level state fields, along with the form's
' construction and disposal. The constructor builds the controls through InitializeComponent, and
' Dispose releases the components container before handing off to the base form. Option Strict Off
' lets this class use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuNewBar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpenBarFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuBarSave_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuBarSave_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents _imgSlot_12 As System.Windows.Forms.PictureBox
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_11 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_10 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_9 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_8 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_7 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_6 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_5 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_4 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_3 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_0 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_2 As System.Windows.Forms.PictureBox
    Public WithEvents _imgSlot_1 As System.Windows.Forms.PictureBox
    Public WithEvents ImageLst1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' These control arrays are declared without bounds, so each one stays Nothing until an array
    ''' is assigned to it.
    ''' </summary>
    Public lblMoveStart() As System.Windows.Forms.Label
    Public lblPos() As System.Windows.Forms.Label
    Public chkStatus() As System.Windows.Forms.CheckBox
    Public imgSlot() As System.Windows.Forms.PictureBox
    Public mnuBarSave() As System.Windows.Forms.ToolStripMenuItem
    Public mnuTraySave() As System.Windows.Forms.ToolStripMenuItem
    Public txtStep() As System.Windows.Forms.TextBox

    Dim TimerUpdateIsOn As Boolean

    Dim StartPOS As Single
    Private Const ErrModID As String = "frmMain: "

    ''' <summary>
    ''' Because it has no initializer, this starts as MouseButtons.None, the enum's zero value.
    ''' </summary>
    Private VelocityMoveRunning As MouseButtons

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' The components container is released only when Disposing is True. When Disposing is
		' False, nothing in components is touched.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form is disposed on both paths, after components, so its own cleanup always
		' runs.
		MyBase.Dispose(Disposing)
	End Sub

End Class
