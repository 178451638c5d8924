''' <summary>
''' Holds a status message and progress value, and routes events raised by the driver to forms and
''' shared state. DoEvent acts only when the source object is the driver handle. It then branches on
''' the event name and reads its Boolean from p(0). The branches update alignment controls or reset
''' axis speeds, set or clear GSuspendAll and abort the production test, set indicators on both
''' forms, or reread the setup file.
''' </summary>
Public Class clsStatus

    Private _Message As String
    Private _Progress As Single

    Public Property Message() As String
        Get
            Return _Message
        End Get
        Set(ByVal Value As String)
            _Message = Value
        End Set
    End Property
    Public Property Progress() As Single
        Get
            Return _Progress
        End Get
        Set(ByVal Value As Single)
            _Progress = Value
        End Set
    End Property

    Public Sub DoEvent(ByRef srcobj As Object, ByRef eventtype As String, ByVal ParamArray p() As String)
        ' Is compares references, so events from any other source object do nothing.
        If CObj(srcobj) Is llDriver.GetHandle() Then
            Dim supressFlag As Boolean
            Select Case eventtype
                Case "AlignModeAction"
                    If objMotion IsNot Nothing Then
                        ' CBool throws on text it cannot convert, and an empty p() throws an index
                        ' error.
                        supressFlag = CBool(p(0))
                        If Not (gfMain.IsDisposed) Then
                            gfMain.AlignModeControls(supressFlag)
                        Else
                            ' With the main form gone, axis speeds are reset instead of updating
                            ' controls.
                            ResetAxesSpeeds()
                        End If
                    End If
                Case "SuspendFlag"
                    If CBool(p(0)) Then
                        If ((objCont IsNot Nothing)) Then
                            If objCont.Present Then
                                ' Suspend is set only when the controller reports present, but it
                                ' is cleared without that check.
                                GSuspendAll = True
                            End If
                        End If
                        If (QST IsNot Nothing) AndAlso (objMotion IsNot Nothing) Then
                            objMotion.AbortProductionTest()
                        End If
                    Else
                        GSuspendAll = False
                    End If
                Case "HardwarePresent"
                    If (Not (gfMain.IsDisposed)) Then
                        ' The indicator is inverted: a False flag checks it, unlike
                        ' AlignModeCancel below.
                        gfMain.shpHardwarePresent.Checked = Not CBool(p(0))
                    End If
                    If (Not (gFROperator.IsDisposed)) Then
                        gFROperator.shpHardwarePresent.Checked = Not CBool(p(0))
                    End If
                Case "AlignModeCancel"
                    If (Not (gfMain.IsDisposed)) Then
                        gfMain.shpAlignModeCancel.Checked = CBool(p(0))
                    End If
                    If (Not (gFROperator.IsDisposed)) Then
                        gFROperator.shpAlignModeCancel.Checked = CBool(p(0))
                    End If

                Case "EEPROMUpdated"
                    ' Only when bit value 8 is set in Features is the setup file reread.
                    If (objCont.Features And 8) <> 0 Then
                        objTester.ReadFromSetupFile(True)
                    End If

            End Select
        End If
    End Sub

End Class
