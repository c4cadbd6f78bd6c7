' Stand-in for Gma.UserActivityMonitor's HookManager, a global (system-wide) keyboard hook (an outside library).
' There are no global hooks under X: once a KeyDown handler is added, a message filter of the program raises
' KeyDown for each key pressed in any of its windows; a key the handler marks Handled goes no further.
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

            Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
                Dim e As New KeyEventArgs(CType(m.WParam.ToInt32() And Keys.KeyCode, Keys) Or Control.ModifierKeys)
                OnKeyDown(e)
                Return e.Handled
            End Function

        End Class

    End Class

End Namespace
