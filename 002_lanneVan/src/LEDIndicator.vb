Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms
Imports System

<System.Runtime.InteropServices.ComVisible(False)> Public Class LEDIndicator
	Inherits System.Windows.Forms.Label


	''' <summary>
	''' Defaults to lit.
	''' </summary>
	Private _checked As Boolean = True

	Public Property Checked() As Boolean
		Get
			Return _checked
		End Get
		Set(ByVal NewValue As Boolean)
			_checked = NewValue
			Refresh()
		End Set
	End Property

	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

		' Shrink by 2 in each dimension, keeping the centre; 20x20 client gives 18x18 ellipse.
		Dim r As Rectangle = Rectangle.Inflate(ClientRectangle, -1, -1)

		' Paint Ellipse (the Border)
		e.Graphics.DrawEllipse(Pens.Black, r)

		If _checked Then
			Using b As Brush = New SolidBrush(ForeColor)
				e.Graphics.FillEllipse(b, Rectangle.Inflate(r, -1, -1))
			End Using
		End If
        
	End Sub

End Class
