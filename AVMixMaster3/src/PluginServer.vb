Imports System.Threading
Imports System.Net.Sockets
''' <summary>
''' Receives text commands from outside the application and runs them on the main form.
''' </summary>
Module PluginServer
    Private Delegate Sub NewMessageReceived(ByVal msg As String)

    Private Sub ReceivedMessage(ByVal msg As String)
        'Check if we have switched threads
        Dim sTitle As String

        ' Messages arrive on another thread. Invoke re-enters this sub on the UI thread and blocks
        ' until it finishes.
        If frmMain.InvokeRequired = True Then
            'We aren't on the UI thread, slam the door shut and go back the way we came
            Dim tDelegate As New NewMessageReceived(AddressOf ReceivedMessage)

            frmMain.Invoke(tDelegate, msg)
        Else
            'UI thread, unpack it
            sTitle = ""
            ' Commands are matched without regard to case.
            msg = msg.ToLower
            Select Case msg
                Case "search"

                Case "skip"
                    frmMain.RC_Skip()
                    GeneralFunctions.fRemoteControlCommands.RemoteText("Ext. Skip")

                Case "play"

                    frmMain.RC_Play()
                    GeneralFunctions.fRemoteControlCommands.RemoteText("Ext. Play")

                Case "stop"

                    frmMain.RC_Stop()
                    GeneralFunctions.fRemoteControlCommands.RemoteText("Ext. Stop")

                ' msg has been lowercased by now, so the info box shows "reportback".
                Case "reportback"

                    'this is where I'm going to set up the import routine
                    frmMain.ShowGeneralInfo("Media Library Update", msg, "", "")

                    frmMain.MediaPanel.SearchNewItems()

                Case Else
                    ' Any unrecognised text only produces a status message.
                    GeneralFunctions.fRemoteControlCommands.RemoteText("Unknown External Command")
            End Select
        End If 'Is this a UI thread as assumed
    End Sub

End Module
