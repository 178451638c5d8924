Option Strict On
Imports System.Drawing

Public Class clsSliderDescription

    Public RC As Drawing.Point = New Point(0, 0)
    Public Tray As Short '1 or 2
    Public DestRC As Point = New Point(0, 0)
    Public DestTray As Short
    ''' <summary>
    ''' -1 marks that no source has been recorded.
    ''' </summary>
    Public SourceTray As Short = -1
    Public SourceRC As Point = New Point(-1, -1)
    Public Shared FormatVar As String = "D2"
    Public SliderSerialNumber As String = "UNKNOWN"
    Public TestOutCome As String = "UNTESTED"
    Public OCRMisread As Boolean = False

    Public OffsetForCH As Short = -1
    Public TestOutComeNumeric As Short = 0
    Public Marked As Boolean = False
    'These are offsets used by Teaching module, depending on the preturn index state.
    Public XYOffset As PointF 'Offset from Pocket to Parked position
    Public ReadOnly Property RowColLabel() As String
        Get
            Return GenerateRowColLabel(RC)
        End Get
    End Property

    Public Shared Function GenerateRowColLabel(ByVal RC As Drawing.Point) As String
        ' RC is zero-based but the label is one-based, and the shared "D2" format pads each part
        ' to two digits, so RC (0,4) gives "01-05".
        Return CStr(CInt(RC.X + 1).ToString(FormatVar)) & "-" & CStr(CInt(RC.Y + 1).ToString(FormatVar))
    End Function
End Class
Public Class clsStatus
    'Needed a status class to hold the status and the message about the status.
    'Would have liked a delegate but they don't show up in the library?

    Public Property Message As String
    Public Property Progress As Single

    Public Sub DoEvent(ByRef srcobj As Object, ByRef eventtype As String, ByVal ParamArray p() As Object)

        ' Events are matched by reference to the driver handle, so events from any other source
        ' are ignored.
        If srcobj Is llDriver.GetHandle() Then
            Dim param2 As Boolean
            Select Case eventtype
                Case "AlignModeAction"
                    ' With no motion object, the flag and align controls stay unchanged.
                    If objMotion IsNot Nothing Then
                        param2 = CBool(p(0))
                        GSuspendAll = param2

                        gfMain.AlignModeControls(param2)
                    End If
                Case "EEPROMUpdated"    'loading eeprom is completed for all ll conts and ll testers
                    If objCont IsNot Nothing Then
                        ' Setup is reread only when the controller reports the EEPROM version 5
                        ' feature bit.
                        If (objCont.Features And clsCont.ContFeatureDef.EEPROMver5) <> 0 Then
                            objTester.ReadFromSetupFile()
                        End If
                    End If
                Case "SuspendFlag"
                    ' True stops arm vacuum and closes both pocket valves; false only clears the
                    ' flag and restarts nothing.
                    If CBool(p(0)) Then
                        GSuspendAll = True
                        If objMotion IsNot Nothing Then
                            With objMotion
                                .set_ArmVacuum(False, clsMotion.ArmVacuumEnum.stopblow)
                                .set_Valve(clsMotion.USBValveDef.Pocket0, 0)
                                .set_Valve(clsMotion.USBValveDef.Pocket1, 0)
                                .CurrentState = clsMotion.MotionstateDef.IdleDef
                            End With
                        End If
                        If QST IsNot Nothing Then
                            objMotion.AbortProductionTest()
                        End If
                    Else
                        GSuspendAll = False
                    End If
                Case "HardwarePresent"
                    ' p(0) true means hardware is present, so the fail indicator is cleared.
                    gfMain.shpHardwareFail.Checked = Not CBool(p(0))
                    gfOperator.shpHardwareFail.Checked = Not CBool(p(0))

                Case "AlignModeCancel"
                    gfMain.shpAlignCancel.Checked = CBool(p(0))
                    gfOperator.shpAlignCancel.Checked = CBool(p(0))
            End Select
        End If

    End Sub

End Class
