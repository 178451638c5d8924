' Stand-in for the Quasi97 host program's Application object: the members its plug-ins call.
Partial Public Class Application
    Public ReadOnly HOptionManager As HOptionManager

    Public Sub New()
        HOptionManager = New HOptionManager(Me)
    End Sub
End Class

''' <summary>
''' Creates hardware options by class name (as CreateObject finds a class by its ProgId or full name) and by
''' function. Which class serves a function comes from RegisterFunction or from HOptions.xml beside the program
''' (ADOUtils layout: one section per function with the settings ProgID and Instance). Its section "Host" holds the
''' host's run options the operator sets: EnabConsecutiveFailure, ConsecutiveFailureLimit, MinRes and MaxRes.
''' </summary>
Public Class HOptionManager
    Private ReadOnly App As Application
    Private ReadOnly Options As New Dictionary(Of String, clsHardwareOption)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Functions As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)

    Friend Sub New(ByVal host As Application)
        App = host
        Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HOptions.xml")
        If Not IO.File.Exists(file) Then Exit Sub
        Dim ds As DataSet = initXMLDataSet()
        ds.ReadXml(file)
        For Each sec As DataRow In ds.Tables("Section").Rows
            Dim func As String = CStr(sec("Name"))
            If func <> "Host" Then RegisterFunction(func, GetXMLItem(ds, func, "ProgID", ""), GetXMLItem(ds, func, "Instance", func))
        Next
        ' A run option that is absent keeps its default.
        With host.OptionsParameters
            .EnabConsecutiveFailure = GetXMLItem(ds, "Host", "EnabConsecutiveFailure", .EnabConsecutiveFailure)
            .ConsecutiveFailureLimit = GetXMLItem(ds, "Host", "ConsecutiveFailureLimit", .ConsecutiveFailureLimit)
        End With
        With host.TestSequencer
            .MinRes = GetXMLItem(ds, "Host", "MinRes", .MinRes)
            .MaxRes = GetXMLItem(ds, "Host", "MaxRes", .MaxRes)
        End With
    End Sub

    Public Sub RegisterFunction(ByVal FunctionName As String, ByVal ProgID As String, ByVal Instance As String)
        Functions(FunctionName) = {ProgID, Instance}
    End Sub

    ''' <summary>The option of that class and instance, created and initialized on first request.</summary>
    Public Function GetPointerByNameNET(ByVal ProgID As String, ByVal Instance As String) As clsHardwareOption
        Dim key As String = ProgID & "|" & Instance
        If Not Options.ContainsKey(key) Then
            Dim t As Type = FindClass(ProgID)
            If t Is Nothing Then Return Nothing
            Dim opt As Object = Activator.CreateInstance(t)
            Options(key) = New clsHardwareOption(opt)
            opt.Initialize3(Instance, App)
        End If
        Return Options(key)
    End Function

    Public Function GetPointerByFunctionNET(ByVal FunctionName As String) As clsHardwareOption
        If Not Functions.ContainsKey(FunctionName) Then Return Nothing
        Return GetPointerByNameNET(Functions(FunctionName)(0), Functions(FunctionName)(1))
    End Function

    ''' <summary>The created options that implement an iHOption: the handlers the host sends its production events.</summary>
    Friend Function Handlers() As List(Of Object)
        Dim l As New List(Of Object)
        For Each o As clsHardwareOption In Options.Values
            If o.GetHandle().GetType().GetInterface("iHOption") IsNot Nothing Then l.Add(o.GetHandle())
        Next
        Return l
    End Function

    Private Shared Function FindClass(ByVal ProgID As String) As Type
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        For Each dll As String In IO.Directory.GetFiles(dir, "*.dll")
            Try
                Reflection.Assembly.LoadFrom(dll)
            Catch
            End Try
        Next
        For Each asm As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim types() As Type
            Try
                types = asm.GetTypes()
            Catch ex As Reflection.ReflectionTypeLoadException
                types = ex.Types
            End Try
            For Each t As Type In types
                If t Is Nothing OrElse Not t.IsClass Then Continue For
                Dim pid = CType(Attribute.GetCustomAttribute(t, GetType(Runtime.InteropServices.ProgIdAttribute)), Runtime.InteropServices.ProgIdAttribute)
                If String.Equals(t.FullName, ProgID, StringComparison.OrdinalIgnoreCase) OrElse
                   (pid IsNot Nothing AndAlso String.Equals(pid.Value, ProgID, StringComparison.OrdinalIgnoreCase)) Then Return t
            Next
        Next
        Return Nothing
    End Function
End Class

''' <summary>The host's wrapper around one hardware option; its members are called late-bound, as the COM host did.</summary>
Public Class clsHardwareOption
    Private ReadOnly Handle As Object

    Friend Sub New(ByVal opt As Object)
        Handle = opt
    End Sub
    Public Function GetHandle() As Object
        Return Handle
    End Function
    ''' <summary>The option's status bits as it reports them now.</summary>
    Public ReadOnly Property LastStatus As Integer
        Get
            Return CInt(Handle.Status)
        End Get
    End Property
    Public Sub ShowDiagnostics()
        Handle.ShowDiagnostics()
    End Sub
    Public Sub ShowUserMenu()
        Handle.ShowUserMenu()
    End Sub
    Public Function GetUserControlClass() As String
        Return CStr(Handle.GetUserControlClass())
    End Function
End Class
