''' <summary>
''' Paints the form's client area with a diagonal gradient from cBackColor to cBackColor2. When
''' My.Settings.ColorsUseBackGround is True it fills the area with the shared backgroundBrush
''' instead. Any exception from either fill is caught and ignored.
''' </summary>
Public Class GradientForm
    Inherits Form
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If (My.Settings.ColorsUseBackGround = False) Then
            Try
                Dim objBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
                Me.ClientRectangle, _
                cBackColor, _
                cBackColor2, _
                System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
                e.Graphics.FillRectangle(objBrush, Me.ClientRectangle)
                objBrush.Dispose()

            Catch ex As Exception
            End Try
        Else
            Try
                e.Graphics.FillRectangle(backgroundBrush, Me.ClientRectangle)

            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
