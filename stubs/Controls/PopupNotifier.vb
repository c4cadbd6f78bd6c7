' Stand-in for the PopupNotifier component, a small notification window (an outside library not to be had here).
' In no namespace: the program names it unqualified, without an import.
' Popup() shows a borderless window at the bottom right of the screen, with the title, the text and the image,
' for ShowDelay ms; a click on it (or on its close cross, with CloseButton) closes it sooner.
Imports System.ComponentModel

Public Class PopupNotifier
    Inherits Component

    Private WithEvents _window As Form
    Private WithEvents _timer As New Timer()

    Public Property TitleText As String
    Public Property ContentText As String
    Public Property Image As Image
    Public Property BodyColor As Color = SystemColors.Control
    Public Property TitleColor As Color = SystemColors.GrayText
    Public Property ContentColor As Color = SystemColors.ControlText
    Public Property TitleFont As Font = New Font("Segoe UI", 11.25!)
    Public Property ContentFont As Font = New Font("Segoe UI", 9.0!)
    Public Property ImagePosition As Point = New Point(12, 21)
    Public Property ImageSize As Size = New Size(0, 0)
    Public Property OptionsMenu As ContextMenuStrip
    Public Property ShowDelay As Integer = 3000
    Public Property ShowGrip As Boolean = True
    Public Property CloseButton As Boolean = True
    Public Property Size As Size = New Size(400, 100)
    Public Property TextPadding As Padding = New Padding(0)

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub

    ''' <summary>
    ''' The window appears at once and fully drawn, and closes at once, while the library's notifier
    ''' fades or slides it in and out over its animation time.
    ''' </summary>
    Public Sub Popup()
        Hide()
        _window = New NotifierWindow(Me)
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        _window.Location = New Point(area.Right - Size.Width - 10, area.Bottom - Size.Height - 10)
        ' The options menu becomes the window's right-click menu here, while the library's
        ' notifier opens it from an options button drawn on the window.
        _window.ContextMenuStrip = OptionsMenu
        _window.Show()
        _timer.Interval = Math.Max(1, ShowDelay)
        _timer.Start()
    End Sub

    Public Sub Hide()
        _timer.Stop()
        If _window IsNot Nothing Then
            _window.Close()
            _window.Dispose()
            _window = Nothing
        End If
    End Sub

    Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        Hide()
    End Sub

    Private Sub _window_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _window.MouseClick
        If e.Button = MouseButtons.Left Then Hide()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            Hide()
            _timer.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' The window: drawn from the notifier's properties at the time it is shown.
    Private Class NotifierWindow
        Inherits Form

        Private ReadOnly _n As PopupNotifier

        Public Sub New(ByVal notifier As PopupNotifier)
            _n = notifier
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.Manual
            ShowInTaskbar = False
            TopMost = True
            Size = notifier.Size
            BackColor = notifier.BodyColor
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim p As Padding = _n.TextPadding
            Dim textLeft As Integer = p.Left
            If _n.ShowGrip Then
                Using b As New SolidBrush(ControlPaint.Dark(_n.BodyColor))
                    g.FillRectangle(b, 0, 0, Width, 9)
                End Using
            End If
            If _n.Image IsNot Nothing Then
                Dim imageSize As Size = If(_n.ImageSize.IsEmpty, _n.Image.Size, _n.ImageSize)
                g.DrawImage(_n.Image, New Rectangle(_n.ImagePosition, imageSize))
                textLeft += _n.ImagePosition.X + imageSize.Width
            End If
            Dim top As Single = p.Top + If(_n.ShowGrip, 9, 0)
            Dim titleHeight As Single = 0
            If Not String.IsNullOrEmpty(_n.TitleText) Then
                Using b As New SolidBrush(_n.TitleColor)
                    g.DrawString(_n.TitleText, _n.TitleFont, b, textLeft, top)
                End Using
                titleHeight = g.MeasureString(_n.TitleText, _n.TitleFont).Height
            End If
            If Not String.IsNullOrEmpty(_n.ContentText) Then
                Using b As New SolidBrush(_n.ContentColor)
                    g.DrawString(_n.ContentText, _n.ContentFont, b, New RectangleF(textLeft, top + titleHeight, Width - textLeft - p.Right, Height - top - titleHeight - p.Bottom))
                End Using
            End If
            If _n.CloseButton Then
                Using pen As New Pen(_n.TitleColor, 2)
                    g.DrawLine(pen, Width - 16, 6, Width - 8, 14)
                    g.DrawLine(pen, Width - 8, 6, Width - 16, 14)
                End Using
            End If
            Using pen As New Pen(ControlPaint.Dark(_n.BodyColor))
                g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub

    End Class

End Class
