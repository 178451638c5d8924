' Supplies the result names for the iPreampTest identified as "Slider Info": Initialize reads
' every public field of a private nv instance by reflection and passes each field's string value
' to the late-bound RegisterResult of the Test object it is given. Because Test is typed Object,
' RegisterResult is looked up at run time, so a Test without that method fails only when
' Initialize runs.
Imports System.Reflection

Imports PreampBaseNET

Public Class clsInfoTest
    Implements iPreampTest

    ''' <summary>
    ''' Built once per instance; its field values are the only source of the names that Initialize
    ''' registers.
    ''' </summary>
    Private myNV As New nv

    Public ReadOnly Property ID As String Implements iPreampTest.ID
        Get
            ' Assigning to the property name sets the value the getter returns.
            ID = "Slider Info"
        End Get
    End Property


    Sub Initialize(ByRef Test As Object) Implements iPreampTest.Initialize
        Dim FI As FieldInfo
        ' GetFields with no flags returns only public fields, so a non-public field added to nv is
        ' not registered; reflection does not promise field order.
        For Each FI In myNV.GetType.GetFields
            Test.RegisterResult(FI.GetValue(myNV))
        Next
    End Sub

    ''' <summary>
    ''' Each public field becomes one registered result, so adding or removing a field changes the
    ''' result list with no edit to Initialize.
    ''' </summary>
    Class nv
        Public SliderDesc As String = "Slider Description"
        Public sldType As String = "Slider Type"
        Public CurrentPol As String = "Current Polarity"
        Public NormSlope As String = "Normal Slope"
        Public TotSliders As String = "Total Sliders"
        Public SerialNumber As String = "Serial Number"
        Public barLen As String = "Bar Length"
        Public Column As String = "Column"
        Public Row As String = "Row"
        Public RowName As String = "Row Name"
        Public TrayName As String = "Tray Name"
        Public TrayNumber As String = "Tray Number"
        Public TrayLabel As String = "Tray Label"
        Public PUSliders As String = "Probecard Usage (sliders)"
        Public PUBars As String = "Probecard Usage (bars)"
        Public PUTrays As String = "Probecard Usage (trays)"
        Public PUHours As String = "Probecard Usage (hours)"
        Public PUMinutes As String = "Probecard Usage (minutes)"
        Public PUDays As String = "Probecard Usage (days)"
        Public ReProbes As String = "Re-Probes"
        Public VacSense As String = "Vacuum Sense"
        Public YOffs As String = "Y Offset"
        Public YScaleEff As String = "Y Scale Effect"
        Public OCRScore As String = "OCR Score"
        Public OPAScore As String = "OPA Score"
        Public PxHdOffs As String = "Px 1st Hd Offset"
        Public PXLastHdOffs As String = "Px Last Hd Offset"
        Public PXAlignScore As String = "PxAlign Score"
        Public PXStagePos As String = "PxStage Pos"
    End Class

End Class
