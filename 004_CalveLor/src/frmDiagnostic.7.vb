' Runs loopback checks on the USB digital I/O device and drives single bits of its chips from a
' checkbox grid. Each walking test writes a 16-bit pattern to register 0, reads register 1, logs
' the sent and returned values to a list box and counts mismatches without stopping, so all
' sixteen patterns run whenever the device exists. Grid edits are committed as soon as a cell
' turns dirty, so the value-changed handler fires on each click and writes that bit to the chip
' picked in cmbChipAddr. The rest declares enums, delegate signatures and small form handlers.
Imports System.Math
Partial Friend Class frmDiagnostic
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Measurer whose Initialize does nothing and whose Measure returns an empty string, so a
    ''' caller gets no reading from it.
    ''' </summary>
    Public Class dummyMeasure
        Sub Initialize()
        End Sub
        Function Measure() As String
            Measure = ""
        End Function
    End Class

    ''' <summary>
    ''' Its values line up with the cmbChipAddr indexes tested in grdUSBIO_CellValueChanged: 0 to 5
    ''' are written as registers, 6 to 10 are ignored there, and 11 goes to IntrConnect.SetSwitches.
    ''' </summary>
    Private Enum CAEnum As Short
        caWR0 = 0
        caWR1 = 1
        caWR2 = 2
        caWR3 = 3
        caWR4 = 4
        caWR5 = 5
        caRd0 = 6
        caRD1 = 7
        caRD2 = 8
        caRD3 = 9
        caRD4 = 10
        caSWITCHMUX = 11
    End Enum
    ''' <summary>
    ''' Numbers ten motion tests from 0 to 9 as 16-bit Short values.
    ''' </summary>
    Private Enum MotionTests As Short
        Positioning = 0
        FinePositioning = 1
        SampleEncoder = 2
        OneRev = 3
        Interferom = 4
        eFindHome = 5
        eFindIndex = 6
        FindIndexOffs = 7
        FindSoftLim = 8
        TestPosExtEnc = 9
    End Enum
    Public Delegate Sub EEPROMUpdatedEventHandler()
    ''' <summary>
    ''' Signature for handing a key code and a shift flag to an accelerator handler.
    ''' </summary>
    Public Delegate Sub ProcessAcceleratorEventHandler(ByVal keyCode As Integer, ByVal shift As Boolean)
    ''' <summary>
    ''' Both arguments are ByRef, so a handler can write back whether hardware is present and why,
    ''' and the code raising the event sees those values after the call.
    ''' </summary>
    Public Delegate Sub HardwarePresentLogEventHandler(ByRef data As Boolean, ByRef Reason As String)
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Scans the radio buttons in index order and returns the index of the first checked one, so if
    ''' several are checked the lowest index wins. It returns -1 when none is checked, and for an
    ''' empty array UBound is -1, so the loop body never runs.
    ''' </summary>
    Private Function SelectedOptionIdx(ByVal optPos() As System.Windows.Forms.RadioButton) As Integer
        Dim I As Integer
        For I = 0 To UBound(optPos)
            If optPos(I).Checked = True Then
                SelectedOptionIdx = I
                Exit Function
            End If
        Next I
        SelectedOptionIdx = -1

    End Function
#End Region
#Region "Loopback & Walking ones/zeros tests"
    ''' <summary>
    ''' Moves a single 1 bit through all 16 positions, from 1 up to 32768 (hex 0001 to 8000),
    ''' writing each pattern to register 0 and reading register 1. A step passes only when the
    ''' readback is the bitwise complement of what was sent. Not flips all 16 bits of the UShort,
    ''' and the result is compared with OutData16 as an Integer.
    ''' </summary>
    Public Sub cmdWalkingOnesTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWalkingOnesTest.Click
        Dim OutData16 As Integer
        Dim InData16 As UShort
        ' Full 16-bit mask: SetRegBits receives every bit of the pattern, and the same mask trims
        ' the readback to 0..FFFF so it fits the UShort InData16.
        Dim RWMask As Integer = &HFFFF
        ' Running total printed in each failure line; it only grows, so the last failure line
        ' holds the count for the whole run.
        Dim NumFailures As Integer = 0
        txtBoxConfigureLoopTest.Visible = False
        picTestMotionDistPCBA.Items.Clear()
        picTestMotionDistPCBA.Items.Add("Walking bit test.")
        ' The list is cleared and titled before this check, so with no device the user still sees
        ' the heading but no results.
        If Motion.DigIO.UsbIO Is Nothing Then Exit Sub
        OutData16 = 1
        ' Step one, pattern 0001; each of the following fifteen blocks repeats these lines with
        ' the bit shifted one place left.
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        ' The readback comes from register 1, not from register 0 that was just written, so the
        ' check covers the path between the two rather than an echo of register 0.
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        ' Example: if register 1 returns FFFE, Not gives 0001, which equals OutData16, so no
        ' failure is logged; a readback of 0001 gives FFFE after Not and counts as a failure.
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 2
        ' Pattern 0002; this step passes only on a readback of FFFD.
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 4
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 8
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 16
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 32
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 64
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 128
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 256
        ' 256 is hex 0100, the lowest bit of the upper byte; the expected readback is FEFF.
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 512
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 1024
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 2048
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 4096
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 8192
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 16384
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        '
        OutData16 = 32768
        ' Last pattern, 8000, expecting 7FFF; the routine then ends without a summary line, so a
        ' clean run shows only Sent/Returned pairs.
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the walking-ones test: each pattern has every bit set except one, starting at FFFE
    ''' (65534) and ending at 7FFF (32767). The same complement check applies, so a sent FFFE passes
    ''' only on a returned 0001.
    ''' </summary>
    Public Sub cmdWalkingZerosTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWalkingZerosTest.Click
        Dim OutData16 As Integer
        Dim InData16 As UShort
        Dim RWMask As Integer = &HFFFF
        Dim NumFailures As Integer = 0
        txtBoxConfigureLoopTest.Visible = False
        picTestMotionDistPCBA.Items.Clear()
        picTestMotionDistPCBA.Items.Add("Walking zeros test.")
        If Motion.DigIO.UsbIO Is Nothing Then Exit Sub
        ' Each pattern is 65535 minus a power of two; this one is 65535 - 1, hex FFFE.
        OutData16 = 65534
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        ' 65535 - 2, hex FFFD; the zero moves one place left in each following block.
        OutData16 = 65533
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 65531
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 65527
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 65519
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 65503
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 65471
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 65407
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 65279
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 65023
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 64511
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 63487
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 61439
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 57343
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        OutData16 = 49151
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If
        ' 65535 - 32768, hex 7FFF, with the zero in the top bit; as in the ones test, no summary
        ' follows.
        OutData16 = 32767
        Motion.DigIO.UsbIO.SetRegBits(0, RWMask, OutData16)
        InData16 = (Motion.DigIO.UsbIO.GetRegister(1) And RWMask)
        picTestMotionDistPCBA.Items.Add("Sent = " & OutData16.ToString("X4") & ", " & "Returned = " & InData16.ToString("X4"))
        If OutData16 <> Not InData16 Then
            NumFailures = NumFailures + 1
            picTestMotionDistPCBA.Items.Add("Failed: Number of Failures = " & NumFailures)
        End If

    End Sub
    ''' <summary>
    ''' Returns the panel to its start state: it hides the result list, the loopback buttons and the
    ''' configuration text box, and shows the start button again.
    ''' </summary>
    Private Sub cmdCloseLoopbackTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseLoopbackTest.Click
        picTestMotionDistPCBA.Visible = False
        cmdStartMotionDistTestPCBA.Visible = True
        cmdWalkingZerosTest.Visible = False
        cmdWalkingOnesTest.Visible = False
        cmdCloseLoopbackTest.Visible = False
        cmdAltOnesZerosTest.Visible = False
        cmdConfigureLoopTest.Visible = False
        txtBoxConfigureLoopTest.Visible = False
    End Sub
    ''' <summary>
    ''' Shows a fixed configuration summary: the iteration count 700, halt-on-error No and
    ''' show-errors Yes are hard-coded here and are not read from anywhere.
    ''' </summary>
    Private Sub cmdConfigureLoopTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigureLoopTest.Click
        Dim AlternateTestIterationsStr As String
        Dim AlternateTestHaltOnErrorStr As String
        Dim AlternateTestDisplayerrorsStr As String
        AlternateTestIterationsStr = "700"
        AlternateTestHaltOnErrorStr = "No"
        AlternateTestDisplayerrorsStr = "Yes"
        ' Made visible before its text is set; both walking tests hide it again when they start.
        txtBoxConfigureLoopTest.Visible = True
        Dim str As String
        str = "Motion Distribution Board P/N: 102030, Test Configuration Script" & vbCrLf & vbLf & "Alternate Ones/Zeros Test Iterations = " & AlternateTestIterationsStr & vbCrLf & vbLf & "Alternate Ones/Zeros Test halt on errors = " & AlternateTestHaltOnErrorStr & vbCrLf & vbLf & "Alternate Ones/Zeros Test show errors = " & AlternateTestDisplayerrorsStr & vbCrLf & vbLf
        txtBoxConfigureLoopTest.Text = str
    End Sub
#End Region 'Loopback & Walking ones/zeros tests
    ''' <summary>
    ''' Writes one grid checkbox to the hardware. Only edits in column 1 act, the row number picks
    ''' the bit, and the chip selector picks the target.
    ''' </summary>
    Private Sub grdUSBIO_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdUSBIO.CellValueChanged
        If Not grdUSBIO.CurrentCell Is Nothing Then
            Try
                If grdUSBIO.CurrentCell.ColumnIndex = 1 Then
                    ' Row n maps to bit n: row 0 gives mask 1 and row 3 gives mask 8.
                    Dim Mask As Integer = 1 << grdUSBIO.CurrentCell.RowIndex
                    Dim Value As Integer
                    Value = 0
                    ' Value is either the mask or 0, so only that one bit is touched. For example,
                    ' checking row 3 sends mask 8 with value 8, and clearing it sends mask 8 with
                    ' value 0.
                    If CBool(grdUSBIO.CurrentCell.Value) Then Value = Mask
                    ' Indexes 0 to 5 match caWR0..caWR5 and are passed straight through as the
                    ' register number. Indexes 6 to 10, the caRd/caRD values, fall through both
                    ' branches and write nothing.
                    If cmbChipAddr.SelectedIndex <= 5 Then
                        Motion.DigIO.UsbIO.SetRegBits(CShort(cmbChipAddr.SelectedIndex), Mask, Value)
                    ElseIf cmbChipAddr.SelectedIndex = 11 Then
                        ' Index 11 matches caSWITCHMUX. A checked row passes the bit as the first
                        ' SetSwitches argument and a cleared row passes it as the second, with 0
                        ' in the other position.
                        If Value <> 0 Then
                            Motion.IntrConnect.SetSwitches(Mask, 0)
                        Else
                            Motion.IntrConnect.SetSwitches(0, Mask)
                        End If
                        ' Re-reads after a switch change so the grid shows the state the hardware
                        ' reports; register writes for indexes 0 to 5 are not re-read here.
                        cmdReRead_Click(cmdReRead, New System.EventArgs())
                    End If
                End If
            Catch ex As Exception
                ' A failure in a device call or in the CBool conversion goes to ExceptionHandler
                ' with this module's ErrModID instead of escaping the grid event.
                ExceptionHandler("grdUSBIO", ex, ErrModID)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' A checkbox cell otherwise stays in edit mode, and CellValueChanged does not fire until focus
    ''' leaves it. Committing on the dirty notice makes each click reach the hardware at once.
    ''' </summary>
    Private Sub grdUSBIO_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUSBIO.CurrentCellDirtyStateChanged
        If Me.grdUSBIO.IsCurrentCellDirty Then
            Me.grdUSBIO.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    Private Sub grdUSBIO_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdUSBIO.CellContentClick

    End Sub

    ''' <summary>
    ''' Opens a Windows Explorer window on DocPath, which is passed as explorer.exe's command-line
    ''' argument.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Process.Start("explorer.exe", DocPath)
    End Sub
    Private Sub tbGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGeneral.Click

    End Sub
    Private Sub grdEEProm_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdEEProm.CellContentClick

    End Sub
End Class
