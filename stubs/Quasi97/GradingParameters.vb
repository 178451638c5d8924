' Stand-in for the Quasi97 host program's grading parameters (Application.GradingParameters): the grade names, one per
' row. A head whose production result lies within the test sequencer's MinRes..MaxRes gets grade row 0.
Partial Public Class Application
    Public ReadOnly GradingParameters As New clsGradingParameters()
End Class

Public Class clsGradingParameters
    Public ReadOnly GradeNames As New clsXarrayShell(1, 1)

    Public Sub New()
        GradeNames(0, 0) = "PASS"
    End Sub
End Class
