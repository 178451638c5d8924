' Partial form class holding the constructor, the disposal logic and the control fields of a
' Windows Forms dialog. The constructor calls InitializeComponent to create and wire the buttons,
' text boxes, option buttons, combo boxes, check boxes, menu, status strip and timer declared
' here. Dispose releases the components container before passing control to the base form's
' Dispose. Each instance also creates two private objects of its own, a data table and a stopwatch
' object.
Partial Friend Class frmDiagnostic
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' Base Form construction must come first, and in Visual Basic the field initializers for
        ' MuxList and GTimer run right after this call, so both objects exist before
        ' InitializeComponent builds the controls.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True when called through Dispose and False when called from the finalizer,
        ' and only in the first case may other managed objects such as the components container
        ' still be touched.
        If Disposing Then
            ' The container can be Nothing, so this check keeps Dispose from raising a
            ' NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs for both values of Disposing, so the base form always gets to free its window
        ' handle and child controls.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    ''' <summary>
    ''' These fields are WithEvents, so assigning a new control to one detaches the Handles methods
    ''' from the old control and attaches them to the new one. Until InitializeComponent runs, every
    ''' field is Nothing.
    ''' </summary>
    Public WithEvents PrintPreview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents PrintEE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFeatures As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents cmdEEPROMRestore As System.Windows.Forms.Button
    Public WithEvents cmdBackUP As System.Windows.Forms.Button
    Public WithEvents btnEERead As System.Windows.Forms.Button
    Public WithEvents sBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _sBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sBar_PanelProgress As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sBar As System.Windows.Forms.StatusStrip
    Public WithEvents chkBigEEPROM As System.Windows.Forms.CheckBox
    Public WithEvents cmdGetFit As System.Windows.Forms.Button
    Public WithEvents txtTestDuration As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler may update these controls
    ''' directly, and it raises nothing while Enabled is False.
    ''' </summary>
    Public WithEvents tmrLogTemperature As System.Windows.Forms.Timer
    Public WithEvents cmbGNDSplitTest As System.Windows.Forms.ComboBox
    Public WithEvents cmdTestGNDSplitter As System.Windows.Forms.Button
    Public WithEvents cmdRereadEncCal As System.Windows.Forms.Button
    Public WithEvents cmbCorrectionType As System.Windows.Forms.ComboBox
    Public WithEvents txtRepeats As System.Windows.Forms.TextBox
    Public WithEvents _optTestposExtEnc As System.Windows.Forms.RadioButton
    Public WithEvents cmdInterferometerCal As System.Windows.Forms.Button
    Public WithEvents _optFindSoftLim As System.Windows.Forms.RadioButton
    Public WithEvents _optFindIndexOffs As System.Windows.Forms.RadioButton
    Public WithEvents _optFindIndex As System.Windows.Forms.RadioButton
    Public WithEvents _optFindHome As System.Windows.Forms.RadioButton
    Public WithEvents _optInterfCal As System.Windows.Forms.RadioButton
    Public WithEvents _optOneRevTest As System.Windows.Forms.RadioButton
    Public WithEvents _optSampleEnc As System.Windows.Forms.RadioButton
    Public WithEvents _optTestFinePos As System.Windows.Forms.RadioButton
    Public WithEvents _optTestPos As System.Windows.Forms.RadioButton
    Public WithEvents cmdTimerONOFF As System.Windows.Forms.CheckBox
    Public WithEvents chkIgnoreHDWNotPresent As System.Windows.Forms.CheckBox
    Public WithEvents cmdCancelAbort As System.Windows.Forms.Button
    Public WithEvents txtSCurve As System.Windows.Forms.TextBox
    Public WithEvents txtAccel As System.Windows.Forms.TextBox
    Public WithEvents txtVel As System.Windows.Forms.TextBox
    Public WithEvents cmdSetVC As System.Windows.Forms.Button
    Public WithEvents cmbSetVC As System.Windows.Forms.ComboBox
    Public WithEvents cmdFindIndex As System.Windows.Forms.Button
    Public WithEvents FindSoftLimit As System.Windows.Forms.Button
    Public WithEvents txtIndexOffset As System.Windows.Forms.TextBox
    Public WithEvents cmdFindIndexOffset As System.Windows.Forms.Button
    Public WithEvents txtRange2 As System.Windows.Forms.TextBox
    Public WithEvents txtRange1 As System.Windows.Forms.TextBox
    Public WithEvents txtPositionTestDelayMS As System.Windows.Forms.TextBox
    Public WithEvents chkVerifyRun As System.Windows.Forms.CheckBox
    Public WithEvents cmdAbort As System.Windows.Forms.Button
    Public WithEvents txtMoveSettleDelay As System.Windows.Forms.TextBox
    Public WithEvents cmdEraseEE As System.Windows.Forms.Button
#End Region

    ''' <summary>
    ''' Class-level Dim is Private, and each form instance gets its own table, which starts with no
    ''' columns or rows.
    ''' </summary>
    Dim MuxList As New System.Data.DataTable


    ''' <summary>
    ''' Created once per form instance, before the constructor body runs.
    ''' </summary>
    Private GTimer As New Quasi97.CStopWatchMM

End Class
