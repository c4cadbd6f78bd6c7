' Fills the form's client area with a diagonal dark-blue-to-black gradient, then lets the base
' class paint, so Paint handlers draw over it.
Imports System.Drawing.Drawing2D

Public Class GradientForm

    Inherits Form

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Try

            ' Blends from top-left to bottom-right. An empty client rectangle, as when minimized,
            ' makes this constructor throw, and the Catch then skips painting.
            Dim br As System.Drawing.Drawing2D.LinearGradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.DarkBlue, Color.Black, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)

            e.Graphics.FillRectangle(br, Me.ClientRectangle)

            br.Dispose()

            ' Transfer control to base class for render
            Call MyBase.OnPaint(e)

            br.Dispose()

        Catch ex As Exception

        End Try

    End Sub



End Class
