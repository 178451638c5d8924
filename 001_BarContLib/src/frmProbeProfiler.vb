Option Explicit On
''' <summary>
''' Declares a form that adds no members of its own to the inherited Windows Forms Form.
''' </summary>
Friend Class frmProbeProfiler
	Inherits System.Windows.Forms.Form
End Class
