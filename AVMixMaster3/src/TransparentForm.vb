''' <summary>
''' Form that sets the Opaque style. When its background is painted, it stretches its parent's
''' BackgroundImage over its full width and height.
''' </summary>
Public Class TransparentForm
    Inherits Form

    Public Sub New()
        Me.SetStyle(ControlStyles.Opaque, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        With e.Graphics
            .DrawImage(Me.Parent.BackgroundImage, New Rectangle(0, 0, Me.Width, Me.Height))
        End With
    End Sub
End Class
