''' <summary>
''' The borderless window a deck plays a video into. It lies over the deck's picVideo, or covers a
''' whole screen while full screen.
''' </summary>
Public Class frmVideo

    Dim bFullScreen As Boolean = False
    Dim rNormalBounds As Rectangle

    Public ReadOnly Property IsFullScreen() As Boolean
        Get
            Return bFullScreen
        End Get
    End Property

    ''' <summary>
    ''' Full screen on the screen the window is on, or back to where it was before.
    ''' </summary>
    Public Sub SwapFullScreen()
        If bFullScreen Then
            bFullScreen = False
            Me.TopMost = False
            Me.Bounds = rNormalBounds
        Else
            rNormalBounds = Me.Bounds
            bFullScreen = True
            Me.Bounds = Screen.FromControl(Me).Bounds
        End If
    End Sub

    Private Sub frmVideo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        If bFullScreen Then SwapFullScreen()
    End Sub

End Class
