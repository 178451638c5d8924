' Gives manual access to the owning device's serial port. It can open a COM port by number, send
' bytes typed as space-separated hex, and show pending input as hex. On activation the form copies
' the device's servo mode and port number into its controls, and toggling the check box writes
' servo mode back. Closing clears OwnerDevice, so the check-box handler tests for Nothing.
Option Strict Off
Option Explicit On

Imports System

Friend Class frmDiagnostics


    ' Forms frmComm

    ' Sends output to and reads input from a serial port
    Public OwnerDevice As clsLanneVan

    Private Sub cmbRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRead.Click
        Dim tmp As String
        Dim C As Short

        Dim Result As String = ""
        tmp = OwnerDevice.SerPort.ReadExisting()
        For C = 1 To Len(tmp)
            ' No zero padding: characters 0x0A then 0x41 display as "A 41 ".
            Result = Result & Hex(Asc(Mid(tmp, C, 1))) & " "
        Next C

        txtRead.Text = Result
    End Sub

    Private Sub cmbWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbWrite.Click
        Dim C As Short
        Dim tmp As String = ""

        Dim S As String() = Split(txtWrite.Text, " ")

        For C = 0 To UBound(S)
            ' Repeated spaces produce empty entries; skipping them makes "41  42" send two bytes.
            If Len(S(C)) > 0 Then
                ' A non-hex token throws FormatException.
                tmp = tmp & Chr(Integer.Parse(S(C), System.Globalization.NumberStyles.HexNumber))
            End If
        Next C
        OwnerDevice.SerPort.Write(tmp)
    End Sub

    Private Sub cmdOpenPort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpenPort.Click
        Try

            With OwnerDevice.SerPort
                ' SerialPort refuses a PortName change while open, hence closing first.
                If .IsOpen Then .Close()
                .PortName = "COM" & Me.txtComPort.Text
                .Open()

            End With


        Catch exp As Exception

            MsgBox(exp.Message)

        End Try

    End Sub

    Private Sub frmComm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' CInt(True) is -1 in VB, so Abs gives 1 (Checked), and False gives 0 (Unchecked).
        chkServoMode.CheckState = System.Math.Abs(CInt(OwnerDevice.ServoMode))
        txtComPort.Text = OwnerDevice.getComPort
    End Sub

    Private Sub frmComm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        OwnerDevice = Nothing
    End Sub

    Private Sub chkServoMode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkServoMode.CheckedChanged
        If OwnerDevice Is Nothing Then Exit Sub
        OwnerDevice.ServoMode = chkServoMode.Checked
    End Sub
End Class
