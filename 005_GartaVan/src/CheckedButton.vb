''' <summary>
''' A button that shows a checked or unchecked image from the project resources; setting Checked
''' swaps the image, and a new button starts out showing the unchecked one.
''' </summary>
Public Class CheckedButton
    Inherits Button

    Private _checked As Boolean = False

    Public Property Checked() As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            _checked = value

            If _checked Then
                Me.Image = My.Resources.checked
            Else
                Me.Image = My.Resources.unchecked
            End If
        End Set
    End Property

    Public Sub New()
        MyBase.New()


        Me.Image = My.Resources.unchecked

    End Sub


End Class
