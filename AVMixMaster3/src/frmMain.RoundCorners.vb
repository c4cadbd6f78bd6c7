Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits GradientForm

    ''' <summary>
    ''' Gives the borderless window rounded corners; a maximized window keeps its square outline.
    ''' </summary>
    Public Sub RoundForm()
        If Me.WindowState = FormWindowState.Maximized Then
            Me.Region = Nothing
            Exit Sub
        End If
        Dim iRadius As Integer = 16
        Dim path As New GraphicsPath
        path.AddArc(0, 0, iRadius, iRadius, 180, 90)
        path.AddArc(Me.Width - iRadius, 0, iRadius, iRadius, 270, 90)
        path.AddArc(Me.Width - iRadius, Me.Height - iRadius, iRadius, iRadius, 0, 90)
        path.AddArc(0, Me.Height - iRadius, iRadius, iRadius, 90, 90)
        path.CloseFigure()
        Me.Region = New Region(path)
    End Sub
End Class
