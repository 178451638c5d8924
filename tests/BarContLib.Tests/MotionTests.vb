''' <summary>BC3 beside the run: a bar loaded by hand, retested and moved between the test and stress probes.</summary>
Public Class MotionTests
    ''' <summary>
    ''' The driver is started only if none runs, so state such as the slider map carries over
    ''' between tests.
    ''' </summary>
    Public Sub New()
        DriverHost.Start()
    End Sub

    ''' <summary>The Y where slider n of the loaded bar sits under the test probes or (stress) the stress probe.</summary>
    Private Shared Function SliderY(ByVal n As Short, ByVal stress As Boolean) As Single
        Dim edge As Single = objMotion.CurrentEDOffset - objBar.HeadOffset(objMotion.BarType, objMotion.BarLength)
        ' The test probes start from YTestPositionOffset with the test-card offset (True), and the
        ' stress probe from StressProbeYPos with the one-contact offset (False). With a pitch of
        ' 1000 and four heads per card position, slider 3 adds 0 under the test probes and -3000
        ' under the stress probe.
        Return If(stress, objTester.StressProbeYPos, objMotion.YTestPositionOffset) + edge + OffsetDueToNthSlider(n, Not stress)
    End Function

    <Fact>
    Public Sub LoadedBar_RetestsAndMovesBetweenTestAndStressProbes()
        Dim d As Driver = DriverHost.Drv
        objMotion.UpdateSliderMap(True, True)
        ' Marked present for the stress moves below, and cleared again in Finally.
        objTester.StressProbeCardPresent = True
        objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(0, 1)
        Try
            Assert.True(objMotion.LoadBar())
            objMotion.CurrentSlider = objMotion.GetCurRowSlider(3)
            objMotion.MoveToSlider()
            objMotion.Probe()
            ' The states asserted here are 7 when probed under the test probes, 15 under the
            ' stress probe and 0 once unloaded.
            Assert.Equal(7S, objMotion.CurrentState)
            ' The axis-2 position must match the computed Y to 0 decimal places.
            Assert.Equal(SliderY(3, False), objCont.CurrentPos(2), 0)
            d.LoadOnStress()
            Assert.Equal(15S, objMotion.CurrentState)
            Assert.Equal(SliderY(3, True), objCont.CurrentPos(2), 0)
            d.LoadOnTest()
            Assert.Equal(7S, objMotion.CurrentState)
            Assert.Equal(SliderY(3, False), objCont.CurrentPos(2), 0)
            ' A retest leaves the slider probed on the test probes and the device connected.
            d.RetestSlider()
            Assert.Equal(7S, objMotion.CurrentState)
            Assert.True(DriverHost.Q.QuasiParameters.DeviceConnected)
        Finally
            objTester.StressProbeCardPresent = False
            objMotion.UnProbe()
            objMotion.UnloadBar()
        End Try
        Assert.Equal(0S, objMotion.CurrentState)
        ' Messages is not cleared in this test, so the check also covers boxes from earlier tests
        ' on the shared answerer.
        Assert.DoesNotContain(DriverHost.Dialogs.Messages, Function(m) m.StartsWith("["))
    End Sub

    ''' <summary>The operator's press-a-key prompt, answered once it shows the miscontact.</summary>
    Private Shared Function PressKey(ByVal f As Form) As Boolean
        ' Other forms get False and stay unhandled, so the answerer offers them to its other
        ' handlers again on later ticks.
        If Not (TypeOf f Is DlgPressKey AndAlso CType(f, DlgPressKey).Label1.Text.StartsWith("System detected miscontact")) Then Return False
        f.Close()
        Return True
    End Function

    <Fact>
    Public Sub FailedProbeCardMaintenance_WarnsAndPromptsTheOperator()
        Dim board As Quasi97.cls2xBarG3 = DriverHost.Q.Barx2G3Parameters
        objMotion.UpdateSliderMap(True, True)
        objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(0, 1)
        ' Added for this test only and removed in Finally; Remove finds it because delegates to
        ' the same shared method compare equal.
        DriverHost.Dialogs.FormHandlers.Add(AddressOf PressKey)
        DriverHost.Dialogs.Messages.Clear()
        Try
            Assert.True(objMotion.LoadBar())
            objMotion.CurrentSlider = objMotion.GetCurRowSlider(0)
            objMotion.MoveToSlider()
            objMotion.Probe()
            ' Every slider keeps a contact resistance above ContactResMax.
            board.ContactResistance = 50
            objTester.EnableProbeCardMaintenance = True
            ' PressKey closes the miscontact prompt if it shows, ending its modal loop, and the
            ' answerer records the warning box.
            objMotion.MaintainProbeCard()
            Assert.True(objTester.EnableProbeCardMaintenance)
        Finally
            board.ContactResistance = 2.5
            objTester.EnableProbeCardMaintenance = False
            DriverHost.Dialogs.FormHandlers.Remove(AddressOf PressKey)
            objMotion.UnProbe()
            objMotion.UnloadBar()
        End Try
        ' Checked after Finally, so messages shown while lifting the probe and unloading count
        ' too.
        Assert.Contains(objTester.WarningMessage, DriverHost.Dialogs.Messages)
        Assert.DoesNotContain(DriverHost.Dialogs.Messages, Function(m) m.StartsWith("["))
    End Sub

    ''' <summary>The lights raised for an OCR read or a pad alignment go back on the LED that was raised, and the
    ''' power LEDs come back even when no OCR LED is set.</summary>
    <Fact>
    Public Sub OCRAndOPALights_RestoreTheRaisedLEDAndThePowerLEDs()
        ' DACImgVolt is read once by reflection; LED 2 is checked at volts(1) and LED 3 at
        ' volts(2), one below the LED number.
        Dim volts() As Single = CType(GetType(CalveLor.clsInterconnect).GetField("DACImgVolt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(objCont.IntrConnect), Single())
        ' Power LED currents, LED numbers and intensities are saved so Finally can put them back.
        Dim power() As Short = {objTester.PowerLEDsCurrent(0), objTester.PowerLEDsCurrent(1)}
        Dim leds() As Short = {objTester.OCRLED, objTester.OPALED}
        Dim intensity() As Single = {objTester.OCRLedIntensity, objTester.OPALEDIntensity}
        Dim v() As Double = Nothing
        Try
            objTester.OCRLED = 2 : objTester.OCRLedIntensity = 50
            objTester.LEDIntensity(clsTester.LEDReg.OCRCam) = 20
            Dim before As Single = volts(1)
            objMotion.PrepareLEDForOCR(v, False)
            ' Raising changes the OCR LED's voltage, and restoring (True) returns exactly the
            ' earlier value.
            Assert.NotEqual(before, volts(1))
            objMotion.PrepareLEDForOCR(v, True)
            Assert.Equal(before, volts(1))
            objTester.OPALED = 3 : objTester.OPALEDIntensity = 50
            objTester.LEDIntensity(clsTester.LEDReg.SPARE) = 20
            before = volts(2)
            objMotion.PrepareLEDforOPA(v, False)
            objMotion.PrepareLEDforOPA(v, True)
            Assert.Equal(before, volts(2))
            ' With no OCR LED set, power LEDs set to 3 and 5 must still read 3 and 5 after the
            ' raise and the restore.
            objTester.OCRLED = 0
            objTester.PowerLEDs(3, 5)
            objMotion.PrepareLEDForOCR(v, False)
            objMotion.PrepareLEDForOCR(v, True)
            Assert.Equal({3S, 5S}, {objTester.PowerLEDsCurrent(0), objTester.PowerLEDsCurrent(1)})
        Finally
            objTester.OCRLED = leds(0) : objTester.OCRLedIntensity = intensity(0)
            objTester.OPALED = leds(1) : objTester.OPALEDIntensity = intensity(1)
            objTester.PowerLEDs(power(0), power(1))
        End Try
    End Sub
End Class
