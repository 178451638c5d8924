' Stand-in for the bellaRen PZT stage controller on a serial port: `bellaRen.exe [link ...]` creates a
' pseudo-terminal, prints its path, makes each link named on the command line point to it (a COM<n> link in the
' working directory serves SerialPort.Open("COMn") under Mono, a /dev/ttyUSB... link is listed by
' SerialPort.GetPortNames), writes mono-pty.config in the working directory (see Pty.vb: the program that opens the
' port runs with MONO_CONFIG set to it) and answers the controller's frames until it is ended (Enter or Ctrl+C
' removes the links).
Module Program
    Sub Main(ByVal args() As String)
        Dim line As New Pty()
        For Each l As String In args
            line.Link(l)
        Next
        Dim config As String = IO.Path.GetFullPath("mono-pty.config")
        IO.File.WriteAllText(config, Pty.MonoConfig("/etc/mono/config"))
        Dim ctl As New Controller(1)
        ctl.Serve(line)
        AddHandler Console.CancelKeyPress, Sub() line.Close()
        Console.WriteLine("bellaRen controller stand-in on " & line.Path)
        For Each l As String In args
            Console.WriteLine("  linked " & l)
        Next
        Console.WriteLine("  MONO_CONFIG=" & config)
        Console.Out.Flush()
        If Console.ReadLine() Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
        ctl.StopServing()
        line.Close()
    End Sub
End Module
