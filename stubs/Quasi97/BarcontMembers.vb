' Stand-in for the Quasi97 host program's members that only the bar handler (001_BarContLib) calls: the host's
' production-complete notice, adaptive normalization, the consecutive-failure counts and the restart
' of a production test, the part ID, the log file dialog, the static tests' removal, the 2-point result a handler adds,
' the head selection as a table, the front-end board's aux bias, multiplexer, ELG pins and contact check, the
' linear least-squares fit, and a setting read straight from a settings file.
Partial Public Class Application
    Public ReadOnly Normalization As New clsNormalization()
End Class

Public Class clsNormalization
    ''' <summary>The adaptive normalization parameters; Nothing while none are set up.</summary>
    Public AdaptiveParams As Object
End Class

Partial Public Class clsMainMod
    ''' <summary>The last notice of a finished production run and its colour (RGB).</summary>
    Public ProductionNotice As String = ""
    Public ProductionNoticeColor As Integer

    ''' <summary>Tells the operator that the production run ended ("COMPLETE", "ABORTED") in the given colour.</summary>
    Public Sub NotifyProductionComplete(ByVal text As String, ByVal rgbColor As Integer)
        ProductionNotice = text
        ProductionNoticeColor = rgbColor
        If RootForm IsNot Nothing Then RootForm.Text = "Quasi97 - " & text
    End Sub
End Class

Partial Public Class clsOptionsParameters
    ''' <summary>
    ''' With EnabConsecutiveFailure, ConsecutiveFailureLimit failed heads in a row on one channel raise the failure
    ''' state flag of that channel; FailureCount counts them per channel (0 to 3).
    ''' </summary>
    Public EnabConsecutiveFailure As Boolean
    Public ConsecutiveFailureLimit As Short = 3
    Public ReadOnly FailureCount(3) As Short
End Class

Partial Public Class clsTestSeqNET
    ''' <summary>Set by an option to test the device's heads again from the first one.</summary>
    Public StartOverProductionTest As Boolean
End Class

Partial Public Class clsSystemParameters
    ''' <summary>The part ID the operator gave the device.</summary>
    Public PartID As String = ""
End Class

Partial Public Class clsQuasiParameters
    ''' <summary>
    ''' Counts a failed head on its channel (a passed head clears the count). At the limit the options are told
    ''' through FailureThresholdFlag(channel + 1); a flag still raised afterwards stops the run.
    ''' </summary>
    Friend Sub CountConsecutiveFailures(ByVal opts As List(Of Object), ByVal ch As Short, ByVal failed As Boolean)
        With Host.OptionsParameters
            If failed Then .FailureCount(ch) += CShort(1) Else .FailureCount(ch) = 0
            If Not .EnabConsecutiveFailure OrElse .FailureCount(ch) < .ConsecutiveFailureLimit Then Return
            Dim flag As Short = CShort(ch + 1)
            For Each o As Object In opts
                o.FailureThresholdFlag(flag)
            Next
            If flag > 0 Then AbortTest = True
        End With
    End Sub

    ''' <summary>Starts a new production log file in the documents folder and tells the options its name.</summary>
    Public Sub CreateLogFile()
        Dim dir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Quasi97 Logs")
        IO.Directory.CreateDirectory(dir)
        Host.OptionsParameters.LogFileName = IO.Path.Combine(dir, "Log" & Now.ToString("yyyyMMdd_HHmmss") & ".txt")
        IO.File.WriteAllText(Host.OptionsParameters.LogFileName, "")
        For Each o As Object In Host.HOptionManager.Handlers()
            o.OpenLogFileTerminate(Host.OptionsParameters.LogFileName)
        Next
    End Sub
End Class

Partial Public Class clsKeyedTests
    ''' <summary>The test at a 1-based position, in the order the tests were added.</summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Return Items.Values.ElementAt(index - 1)
        End Get
    End Property

    ''' <summary>Removes the test with that key, or the one at that 1-based position when the key is a number.</summary>
    Public Sub Remove(ByVal key As String)
        If Items.ContainsKey(key) Then
            Items.Remove(key)
        ElseIf IsNumeric(key) Then
            Items.Remove(Items.Keys.ElementAt(CInt(key) - 1))
        End If
    End Sub
End Class

Partial Public Class InfoCols
    ''' <summary>A result an option computes for the head (kind and the option flag as the host keeps them).</summary>
    Public Sub AddResult2(ByVal name As String, ByVal value As String, ByVal kind As Short, ByVal byOption As Boolean)
        AddResult(name, value, kind)
    End Sub
End Class

Partial Public Class clsXarrayShell
    ''' <summary>The values as a table: one row per row, columns named by their index.</summary>
    Public ReadOnly Property Table As DataTable
        Get
            Dim t As New DataTable
            For c As Integer = 0 To Data.GetUpperBound(1)
                t.Columns.Add(c.ToString(), GetType(Object))
            Next
            For r As Integer = 0 To Data.GetUpperBound(0)
                Dim row As DataRow = t.Rows.Add()
                For c As Integer = 0 To Data.GetUpperBound(1)
                    If Data(r, c) IsNot Nothing Then row(c) = Data(r, c)
                Next
            Next
            Return t
        End Get
    End Property
End Class

Partial Public Class cls2xBarG3
    ''' <summary>The board's aux bias DAC channels.</summary>
    Public Enum eDACCHAN As Short
        chin_0 = 0
        chin_1 = 1
        chin_2 = 2
        chin_3 = 3
    End Enum
    Public Enum EAuxMode As Short
        EAuxMode_Voltage = 0
        EAuxMode_Current = 1
    End Enum
    ''' <summary>Which pin pair of an ELG (electrical lapping guide) the aux channel drives.</summary>
    Public Enum eELGPins As Short
        A = 0
        B = 1
    End Enum

    Private ReadOnly lAuxBiasMode(3) As EAuxMode
    Private ReadOnly lAuxBiasOnInReadMode(3) As Boolean
    Private ReadOnly lELGPins(3) As eELGPins
    ''' <summary>The multiplexer address of the measurement path.</summary>
    Public MuxAddr As Short

    ''' <summary>A bias current (mA) as the board's aux bias and the host's SetBias take it (mA).</summary>
    Public Shared Function devA(ByVal mA As Double) As Single
        Return CSng(mA)
    End Function

    Public Property AuxBiasMode(ByVal idx As Integer) As EAuxMode
        Get
            Return lAuxBiasMode(idx)
        End Get
        Set(ByVal value As EAuxMode)
            lAuxBiasMode(idx) = value
        End Set
    End Property

    Public Property AuxBiasOnInReadMode(ByVal idx As Integer) As Boolean
        Get
            Return lAuxBiasOnInReadMode(idx)
        End Get
        Set(ByVal value As Boolean)
            lAuxBiasOnInReadMode(idx) = value
        End Set
    End Property

    Public Property ELGPins(ByVal idx As Integer) As eELGPins
        Get
            Return lELGPins(idx)
        End Get
        Set(ByVal value As eELGPins)
            lELGPins(idx) = value
        End Set
    End Property

    ''' <summary>The contact resistance (ohm) of the probes on each channel: open (1E6) on a channel that is off.</summary>
    Public Sub CheckContact(ByRef ch0 As Single, ByRef ch1 As Single)
        ch0 = CSng(If(lChannelEnabled(0), ContactResistance, 1000000.0))
        ch1 = CSng(If(lChannelEnabled(1), ContactResistance, 1000000.0))
    End Sub
End Class

Partial Public Class regress
    ''' <summary>
    ''' Straight line y = a*x + b through the points x(0..nLast), y(0..nLast) by least squares. A single point, or
    ''' points with one x, give slope 0 through their mean.
    ''' </summary>
    Public Shared Sub RegressionLin2(ByVal x() As Double, ByVal y() As Double, ByVal nLast As Integer, ByRef b As Double, ByRef a As Double, ByVal opt As Short)
        Dim n As Integer = nLast + 1
        Dim sx, sy, sxx, sxy As Double
        For i As Integer = 0 To nLast
            sx += x(i) : sy += y(i) : sxx += x(i) * x(i) : sxy += x(i) * y(i)
        Next
        Dim d As Double = n * sxx - sx * sx
        If n < 2 OrElse d = 0 Then
            a = 0
        Else
            a = (n * sxy - sx * sy) / d
        End If
        b = (sy - a * sx) / n
    End Sub
End Class

Partial Public Module ADOUtils
    ''' <summary>
    ''' The value of Section/Name in the settings file FileName (a file that does not exist reads as empty), or Def
    ''' when it is missing; with AddIfMissing a missing setting is written to the file with the value Def.
    ''' </summary>
    Public Function GetXMLItem(Of T)(FileName As String, Section As String, Name As String, Def As T, Optional AddIfMissing As Boolean = False) As T
        Dim ds As DataSet = initXMLDataSet()
        If IO.File.Exists(FileName) Then ds.ReadXml(FileName)
        Dim had As Boolean = FindSetting(ds, Section, Name, False) IsNot Nothing
        GetXMLItem = GetXMLItem(ds, Section, Name, Def, AddIfMissing)
        If AddIfMissing And Not had Then ds.WriteXml(FileName)
    End Function
End Module
