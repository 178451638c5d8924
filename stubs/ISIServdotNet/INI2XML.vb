' Stand-in for the host's ISIServdotNet.INI2XML: the INI-to-XML converter, which is LorsaTro's (stubs/ComObjects).
Public Class INI2XML
    ''' <summary>Writes xmlFile from iniFile in the host's settings layout; False when there is nothing to convert.</summary>
    Public Shared Function Convert(ByVal iniFile As String, ByVal xmlFile As String) As Boolean
        Return LorsaTro.INI2XML.Convert(iniFile, xmlFile)
    End Function
End Class
