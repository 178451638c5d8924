' Stand-in for the serial line between the PC and the bellaRen PZT stage controller: a pseudo-terminal made with
' libc's posix_openpt/grantpt/unlockpt/ptsname. The program's SerialPort opens the terminal end (Path, or a link to
' it); the controller stand-in reads and writes the other end. The stand-in keeps the terminal end open itself, in
' raw mode, so the line stays up between the program's opens.
' Mono 6.8's SerialPort.Open sets DTR and RTS through set_signal, which takes EINVAL from TIOCMGET as the sign of a
' pseudo-terminal (a line without modem signals) and succeeds; Linux 5.13 and later answer ENOTTY, so Open fails
' with "Inappropriate ioctl for device". A process that uses this class maps set_signal to libc's isatty, which
' succeeds on any terminal, so Open skips the modem signals as on an older kernel; MonoConfig gives the same map to
' another process (MONO_CONFIG=file).
Public Class Pty
    Private Declare Function posix_openpt Lib "libc" (ByVal flags As Integer) As Integer
    Private Declare Function grantpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function unlockpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function ptsname Lib "libc" (ByVal fd As Integer) As IntPtr
    Private Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function read Lib "libc" (ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
    Private Declare Function write Lib "libc" (ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
    Private Declare Function poll Lib "libc" (ByVal fds() As Integer, ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
    Private Declare Function tcgetattr Lib "libc" (ByVal fd As Integer, ByVal termios() As Byte) As Integer
    Private Declare Function tcsetattr Lib "libc" (ByVal fd As Integer, ByVal act As Integer, ByVal termios() As Byte) As Integer
    Private Declare Sub cfmakeraw Lib "libc" (ByVal termios() As Byte)
    Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal linkpath As String) As Integer
    Private Declare Function unlink Lib "libc" (ByVal path As String) As Integer

    <Runtime.InteropServices.DllImport("__Internal")>
    Private Shared Sub mono_dllmap_insert(ByVal assembly As IntPtr, ByVal dll As String, ByVal func As String, ByVal tdll As String, ByVal tfunc As String)
    End Sub

    Shared Sub New()
        ' The function's own map goes in first: Mono reads the newest map first, and takes a library map found
        ' before a function map for every function of that library.
        mono_dllmap_insert(IntPtr.Zero, "MonoPosixHelper", "set_signal", "libc.so.6", "isatty")
        mono_dllmap_insert(IntPtr.Zero, "MonoPosixHelper", Nothing, "libMonoPosixHelper.so", Nothing)
    End Sub

    ''' <summary>Mono's configuration (from the system's file) with the same map, for MONO_CONFIG.</summary>
    Public Shared Function MonoConfig(ByVal systemConfig As String) As String
        Return IO.File.ReadAllText(systemConfig).Replace("</configuration>",
            "<dllmap dll=""MonoPosixHelper""><dllentry dll=""libc.so.6"" name=""set_signal"" target=""isatty""/></dllmap>" & vbLf &
            "<dllmap dll=""MonoPosixHelper"" target=""$mono_libdir/libMonoPosixHelper.so"" os=""!windows""/>" & vbLf &
            "</configuration>")
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const POLLIN As Integer = 1

    Private master As Integer = -1
    Private slave As Integer = -1
    Private ReadOnly links As New List(Of String)

    ''' <summary>The terminal end's path, e.g. /dev/pts/3.</summary>
    Public ReadOnly Path As String

    Public Sub New()
        master = posix_openpt(O_RDWR Or O_NOCTTY)
        If master < 0 OrElse grantpt(master) <> 0 OrElse unlockpt(master) <> 0 Then
            Throw New IO.IOException("no pseudo-terminal")
        End If
        Path = Runtime.InteropServices.Marshal.PtrToStringAnsi(ptsname(master))
        slave = open(Path, O_RDWR Or O_NOCTTY)
        Dim tio(63) As Byte
        tcgetattr(slave, tio)
        cfmakeraw(tio)
        tcsetattr(slave, 0, tio)
    End Sub

    ''' <summary>Makes linkPath a symbolic link to the terminal end (an old link of that name is replaced).</summary>
    Public Sub Link(ByVal linkPath As String)
        unlink(linkPath)
        If symlink(Path, linkPath) <> 0 Then Throw New IO.IOException("cannot link " & linkPath)
        links.Add(linkPath)
    End Sub

    ''' <summary>Bytes the program sent, waiting at most timeoutMs; an empty array when none came.</summary>
    Public Function Receive(ByVal timeoutMs As Integer) As Byte()
        Dim pfd() As Integer = {master, POLLIN}
        If poll(pfd, 1, timeoutMs) <= 0 Then Return New Byte() {}
        Dim buf(4095) As Byte
        Dim n As Integer = read(master, buf, New IntPtr(buf.Length)).ToInt32()
        If n <= 0 Then Return New Byte() {}
        ReDim Preserve buf(n - 1)
        Return buf
    End Function

    Public Sub Send(ByVal data() As Byte)
        write(master, data, New IntPtr(data.Length))
    End Sub

    Public Sub Close()
        For Each l As String In links
            unlink(l)
        Next
        links.Clear()
        If slave >= 0 Then close(slave)
        If master >= 0 Then close(master)
        slave = -1
        master = -1
    End Sub
End Class
