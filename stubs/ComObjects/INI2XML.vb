' Stand-in for the LorsaTro INI2XML converter: turns an INI file ([Section] lines and Name=Value lines, ";"
' comments) into the settings XML of the host's ADOUtils layout, one Section per INI section.
Namespace LorsaTro
    Public Class INI2XML
        ''' <summary>Writes xmlFile from iniFile; False when the INI file cannot be read or holds no section.</summary>
        Public Shared Function Convert(ByVal iniFile As String, ByVal xmlFile As String) As Boolean
            If Not IO.File.Exists(iniFile) Then Return False
            Dim ds As DataSet = Quasi97.ADOUtils.initXMLDataSet()
            Dim section As String = Nothing
            Dim sections As Integer = 0
            For Each raw As String In IO.File.ReadAllLines(iniFile)
                Dim line As String = raw.Trim()
                If line = "" OrElse line.StartsWith(";") Then Continue For
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    section = line.Substring(1, line.Length - 2).Trim()
                    sections += 1
                ElseIf section IsNot Nothing AndAlso line.Contains("=") Then
                    Dim eq As Integer = line.IndexOf("="c)
                    Quasi97.ADOUtils.SetXMLitem(ds, section, line.Substring(0, eq).Trim(), line.Substring(eq + 1).Trim())
                End If
            Next
            If sections = 0 Then Return False
            ds.WriteXml(xmlFile)
            Return True
        End Function
    End Class
End Namespace
