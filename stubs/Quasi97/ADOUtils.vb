' Stand-in for the Quasi97 host program's ADOUtils helper: settings kept in a DataSet with the tables
' Section(Name, Section_Id) and Setting(Name, Value, Comment, Section_Id), read and written as XML.
Public Module ADOUtils

    Public Function initXMLDataSet() As DataSet
        Dim ds As New DataSet("Settings")
        Dim sec As DataTable = ds.Tables.Add("Section")
        sec.Columns.Add("Name", GetType(String)).ColumnMapping = MappingType.Attribute
        Dim id As DataColumn = sec.Columns.Add("Section_Id", GetType(Integer))
        id.AutoIncrement = True
        id.ColumnMapping = MappingType.Hidden
        Dim st As DataTable = ds.Tables.Add("Setting")
        For Each c As String In {"Name", "Value", "Comment"}
            st.Columns.Add(c, GetType(String)).ColumnMapping = MappingType.Attribute
        Next
        st.Columns.Add("Section_Id", GetType(Integer)).ColumnMapping = MappingType.Hidden
        ds.Relations.Add("Section_Setting", id, st.Columns("Section_Id")).Nested = True
        Return ds
    End Function

    Private Function FindSetting(ds As DataSet, Section As String, Name As String, Create As Boolean) As DataRow
        Dim sec As DataRow = Nothing
        For Each r As DataRow In ds.Tables("Section").Rows
            If String.Equals(CStr(r("Name")), Section, StringComparison.OrdinalIgnoreCase) Then sec = r : Exit For
        Next
        If sec Is Nothing Then
            If Not Create Then Return Nothing
            sec = ds.Tables("Section").NewRow()
            sec("Name") = Section
            ds.Tables("Section").Rows.Add(sec)
        End If
        For Each r As DataRow In sec.GetChildRows("Section_Setting")
            If String.Equals(CStr(r("Name")), Name, StringComparison.OrdinalIgnoreCase) Then Return r
        Next
        If Not Create Then Return Nothing
        Dim st As DataRow = ds.Tables("Setting").NewRow()
        st("Name") = Name
        st.SetParentRow(sec)
        ds.Tables("Setting").Rows.Add(st)
        Return st
    End Function

    ''' <summary>The value of Section/Name, or Def when it is missing (added to the DataSet when AddIfMissing).</summary>
    Public Function GetXMLItem(Of T)(ds As DataSet, Section As String, Name As String, Def As T, Optional AddIfMissing As Boolean = False) As T
        Dim r As DataRow = FindSetting(ds, Section, Name, False)
        If r Is Nothing OrElse IsDBNull(r("Value")) Then
            If AddIfMissing Then SetXMLitem(ds, Section, Name, Def)
            Return Def
        End If
        Return CTypeDynamic(Of T)(r("Value"))
    End Function

    Public Sub SetXMLitem(Of T)(ds As DataSet, Section As String, Name As String, Value As T, Optional Comment As String = "")
        Dim r As DataRow = FindSetting(ds, Section, Name, True)
        r("Value") = If(Value Is Nothing, "", Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture))
        If Not String.IsNullOrEmpty(Comment) Then r("Comment") = Comment
    End Sub

End Module
