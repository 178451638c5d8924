''' <summary>
''' Dictates the 16 results to be posted to the SQL database
''' </summary>
''' <remarks> Please note if this file is modified the VI file should be updated as well</remarks>
Public Class clsInfoTest
    Implements PreampBaseNET.iPreampTest
    Public ReadOnly Property ID() As String Implements PreampBaseNET.iPreampTest.ID
        Get
            ID = "Slider Info"
        End Get
    End Property

    ''' <summary>
    ''' Each field's string value, not its name, becomes the result name.
    ''' </summary>
    Public Class nv
        Public SliderDesc As String = "Slider Description"
        Public sldType As String = "Slider Type"
        Public CurrentPol As String = "Current Polarity"
        Public NormSlope As String = "Normal Slope"
        Public SerialNumber As String = "Serial Number"
        Public Column As String = "Column"
        Public Row As String = "Row"
        Public TrayName As String = "Tray Name"
        Public TrayNumber As String = "Tray Number"
        Public TrayLabel As String = "Tray Label"
        Public PUSliders As String = "Probecard Usage (sliders)"
        Public PUHours As String = "Probecard Usage (hours)"
        Public PUMinutes As String = "Probecard Usage (minutes)"
        Public PUDays As String = "Probecard Usage (days)"
        Public ReProbes As String = "Re-Probes"
        Public VacSense As String = "Vacuum Sense"
    End Class
    Private myNV As nv
    Public Sub Initialize(ByRef test As Object) Implements PreampBaseNET.iPreampTest.Initialize
        Dim fi As System.Reflection.FieldInfo
        ' Every public field of nv is registered, so adding, removing or editing one changes the
        ' results. GetFields does not promise declaration order.
        For Each fi In myNV.GetType.GetFields
            ' test is late-bound, so RegisterResult is resolved only at run time.
            test.RegisterResult(fi.GetValue(myNV))
        Next
    End Sub
    ''' <summary>
    ''' Create one of these object for each different type of test supported by this datatype.
    ''' </summary>
    Public Sub New()
        ' Initialize reads myNV, so it must exist first.
        myNV = New nv()
    End Sub

End Class
