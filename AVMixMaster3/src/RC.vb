''' <summary>
''' Receives the buttons of a remote control and the media keys. Windows sends them to the main
''' window as WM_APPCOMMAND messages; after Initialize the messages for that window are turned
''' into MCERemoteButtons and raised as ButtonPressed.
''' </summary>
Public Class RC
    Private Const WM_APPCOMMAND As Integer = &H319
    Private hWnd As IntPtr = IntPtr.Zero

    Public Event ButtonPressed(ByVal Button As MCERemoteButtons)

    Public Sub Initialize(ByVal Handle As IntPtr)
        hWnd = Handle
    End Sub

    ''' <summary>
    ''' True when the message was a remote button and has been handled.
    ''' </summary>
    Public Function WndProcHandler(ByRef m As Message) As Boolean
        If hWnd = IntPtr.Zero OrElse m.HWnd <> hWnd OrElse m.Msg <> WM_APPCOMMAND Then Return False
        ' The command is in the high word of lParam, without the device bits (&HF000).
        Dim Button As MCERemoteButtons = ButtonFromCommand((m.LParam.ToInt64 >> 16) And &HFFF)
        If Button = MCERemoteButtons.Unknown Then Return False
        RaiseEvent ButtonPressed(Button)
        m.Result = New IntPtr(1)
        Return True
    End Function

    Private Function ButtonFromCommand(ByVal iCommand As Long) As MCERemoteButtons
        Select Case iCommand
            Case 1 : Return MCERemoteButtons.Back
            Case 8 : Return MCERemoteButtons.Mute
            Case 9 : Return MCERemoteButtons.VolumeDown
            Case 10 : Return MCERemoteButtons.VolumeUp
            Case 11 : Return MCERemoteButtons.Skip
            Case 12 : Return MCERemoteButtons.Replay
            Case 13 : Return MCERemoteButtons.Stop
            Case 14, 46 : Return MCERemoteButtons.Play
            Case 47 : Return MCERemoteButtons.Pause
            Case 48 : Return MCERemoteButtons.Record
            Case 49 : Return MCERemoteButtons.Forward
            Case 50 : Return MCERemoteButtons.Rewind
            Case 51 : Return MCERemoteButtons.ChannelUp
            Case 52 : Return MCERemoteButtons.ChannelDown
            Case Else : Return MCERemoteButtons.Unknown
        End Select
    End Function
End Class
