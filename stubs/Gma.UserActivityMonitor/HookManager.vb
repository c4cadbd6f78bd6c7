' Stand-in for Gma.UserActivityMonitor's HookManager, a global (system-wide) keyboard hook (an outside library).
' There are no global hooks under X: once a KeyDown handler is added, a message filter of the program raises
' KeyDown for each key pressed in any of its windows; a key the handler marks Handled goes no further.
' Mono's X11 driver passes the media keys with no key code (only the X key code in the message), so those are
' looked up through X's key map.
Imports System.Runtime.InteropServices

Namespace Gma.UserActivityMonitor

    Public Class HookManager

        Private Shared _keyDown As KeyEventHandler
        Private Shared _filter As KeyFilter

        Public Shared Custom Event KeyDown As KeyEventHandler
            AddHandler(ByVal value As KeyEventHandler)
                If _filter Is Nothing Then
                    _filter = New KeyFilter()
                    Application.AddMessageFilter(_filter)
                End If
                _keyDown = CType([Delegate].Combine(_keyDown, value), KeyEventHandler)
            End AddHandler
            RemoveHandler(ByVal value As KeyEventHandler)
                _keyDown = CType([Delegate].Remove(_keyDown, value), KeyEventHandler)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As KeyEventArgs)
                If _keyDown IsNot Nothing Then _keyDown(sender, e)
            End RaiseEvent
        End Event

        Private Shared Sub OnKeyDown(ByVal e As KeyEventArgs)
            RaiseEvent KeyDown(Nothing, e)
        End Sub

        Private Class KeyFilter
            Implements IMessageFilter

            Private Const WM_KEYDOWN As Integer = &H100
            Private Const WM_SYSKEYDOWN As Integer = &H104
            Private _display As IntPtr

            <DllImport("libX11")>
            Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
            End Function

            <DllImport("libX11")>
            Private Shared Function XkbKeycodeToKeysym(ByVal display As IntPtr, ByVal keycode As Byte, ByVal group As Integer, ByVal level As Integer) As IntPtr
            End Function

            ' The media key for the X key code that Mono puts in bits 16-23 of the message (Keys.None for others).
            Private Function MediaKey(ByVal m As Message) As Keys
                If _display = IntPtr.Zero Then _display = XOpenDisplay(IntPtr.Zero)
                If _display = IntPtr.Zero Then Return Keys.None
                Select Case XkbKeycodeToKeysym(_display, CByte((m.LParam.ToInt64() >> 16) And &HFF), 0, 0).ToInt64()
                    Case &H1008FF14 : Return Keys.MediaPlayPause ' XF86AudioPlay
                    Case &H1008FF31 : Return Keys.MediaPlayPause ' XF86AudioPause
                    Case &H1008FF15 : Return Keys.MediaStop ' XF86AudioStop
                    Case &H1008FF16 : Return Keys.MediaPreviousTrack ' XF86AudioPrev
                    Case &H1008FF17 : Return Keys.MediaNextTrack ' XF86AudioNext
                    Case Else : Return Keys.None
                End Select
            End Function

            Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
                Dim key As Keys = CType(m.WParam.ToInt32() And Keys.KeyCode, Keys)
                If key = Keys.None AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then key = MediaKey(m)
                Dim e As New KeyEventArgs(key Or Control.ModifierKeys)
                OnKeyDown(e)
                Return e.Handled
            End Function

        End Class

    End Class

End Namespace
