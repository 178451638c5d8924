' Edits an eight-bit feature vector that is stored as a hex string in field 21 of mainEEPROM.
' mainEEPROM must be set before the form loads. Load parses the hex and ticks checkbox i when bit
' i is set. OK packs the boxes back into bits and writes them as hex. The change lives only in the
' EEPROM object, which is why the user is told to write the EEPROM afterward.
Option Strict Off
Option Explicit On

Imports VELVOVOServ.asciiEncoding

Friend Class frmFeatures
    Inherits System.Windows.Forms.Form

    Public mainEEPROM As EEPROM
    Public chkFeature() As System.Windows.Forms.CheckBox

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Closing without writing leaves field 21 as it was.
        Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim i As Integer
        Dim retVal As Integer
        For i = 0 To chkFeature.Length - 1
            If chkFeature(i).Checked Then
                ' Checkbox i sets bit i. For example, boxes 0 and 3 checked give 1 Or 8 = 9, which
                ' Hex writes as "9".
                retVal = retVal Or (1 << i)
            End If
        Next i

        mainEEPROM.EESetField(21, Hex(retVal))
        MsgBox("The featurevector was updated in the motion distribution EEPROM. Please use 'Read/Write' EEPROM operation to permanently save the changes.", MsgBoxStyle.Information)
        Me.Close()
    End Sub

    Private Sub frmFeatures_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim retVal As Integer

        ReDim chkFeature(7)
        chkFeature(0) = _chkFeature_0
        chkFeature(1) = _chkFeature_1
        chkFeature(2) = _chkFeature_2
        chkFeature(3) = _chkFeature_3
        chkFeature(4) = _chkFeature_4
        chkFeature(5) = _chkFeature_5
        chkFeature(6) = _chkFeature_6
        chkFeature(7) = _chkFeature_7

        ' A field that is not valid hex makes Int32.Parse throw, which stops the load. Bits above
        ' 7 have no checkbox, so OK drops them when it rebuilds the value from only the eight
        ' boxes.
        retVal = Int32.Parse(mainEEPROM.EEGetField(21), System.Globalization.NumberStyles.HexNumber)
        For i = 0 To chkFeature.Length - 1
            chkFeature(i).Checked = ((retVal And (1 << i)) <> 0)
        Next i
    End Sub


    Private Sub _chkFeature_6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkFeature_6.CheckedChanged

    End Sub

    Private Sub _chkFeature_7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkFeature_7.CheckedChanged

    End Sub
End Class
