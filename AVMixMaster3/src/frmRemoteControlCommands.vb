Public Class frmRemoteControlCommands

#Region "Windows APIs"
    ' ShowWindow is needed to show the form without activating it
    Private Declare Function ShowWindow Lib "user32" Alias "ShowWindow" (ByVal handle As IntPtr, ByVal nCmdShow As Integer) As Integer
    ' nCmdShow parameter, see : http://www.pinvoke.net/default.aspx/user32/showWindow.html
    Private Const SW_SHOWNA As Integer = 8
#End Region

#Region "Overrides"
    ' Prevent the form to take the focus, see : http://www.codeproject.com/Articles/10021/Making-a-Never-Focus-Toolbar-in-C
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region
#Region "Load/Close"
    ' Position the form
    Private Sub frmRemoteControlCommands_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Flush right on the primary working area: a 1920-pixel width and this 688-pixel form give
        ' Left 1232.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Me.Top = Screen.PrimaryScreen.WorkingArea.Top + 50
        TopMost = False
        Show()
        TopMost = True
    End Sub
#End Region

    Public Sub RemoteText(ByVal sCommand As String)
        Dim nWidth As Integer = ClientRectangle.Width
        Dim MyimageText As New Bitmap(nWidth, ClientRectangle.Height) ' Bitmap object for writing text drawn on it
        Dim MyGraphics As Graphics = Graphics.FromImage(MyimageText) 'Graphics object declared and instanciated 
        MyGraphics.Clear(Color.Purple) ' Color of image is set to purple, the transparency key of the form
        'Place Text on Bitmap
        Dim alignformat As New StringFormat With {.Alignment = StringAlignment.Far}
        ' Far alignment right-justifies the text so it sits against the screen edge the form is
        ' placed on.
        Dim textFont As New Font("Trebuchet MS", 60)
        MyGraphics.DrawString(sCommand, textFont, Brushes.GreenYellow, New Rectangle(0, 0, Width, Height), alignformat)
        textFont.Dispose()
        alignformat.Dispose()
        Dim oldImage As Image = BackgroundImage
        BackgroundImage = MyimageText
        If oldImage IsNot Nothing Then oldImage.Dispose()
        BackgroundImageLayout = ImageLayout.None
        MyGraphics.Dispose() 'Dispose the Graphics object
        ShowTimed()
    End Sub
    Private Sub ShowTimed()
        ' Stopping first restarts the two-second countdown, so a rapid series of commands stays
        ' visible until two seconds after the last one.
        timerRemoveRCCommand.Stop()
        StartPosition = FormStartPosition.Manual
        Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Top = Screen.PrimaryScreen.WorkingArea.Top + 50
        Show()
        timerRemoveRCCommand.Start()
    End Sub
    Private Sub timerRemoveRCCommand_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timerRemoveRCCommand.Tick
        ' The timer stops itself so the overlay hides once per shown command.
        timerRemoveRCCommand.Stop()
        Me.Hide()
    End Sub

End Class
