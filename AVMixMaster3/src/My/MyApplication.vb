' Handles the application's lifecycle events: it forwards commands from later launches to the main
' form, tracks whether the previous run ended cleanly, and handles unhandled exceptions. The
' "ShutDownAbnormal" setting is the state shared between startup and shutdown. Startup reads it
' into bAbnormalShutdown and then sets it to True, and only a normal Shutdown sets it back to
' False. A run that never reaches Shutdown therefore leaves True, and the next start sees that.
Namespace My
    Partial Friend Class MyApplication


        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance


            ' A later launch with no arguments does nothing here.
            If e.CommandLine.Count > 0 Then

                Dim _Parameter_All As String = ""

                ' Only the first argument is matched, ignoring case; "reportback" has no leading
                ' slash, unlike the remote-control commands.
                Select Case e.CommandLine(0).ToLower

                    Case "/search"
                        If e.CommandLine.Count > 1 Then


                            ' All arguments after "/search" are joined with a trailing space each,
                            ' e.g. "/search foo bar" yields "foo bar ".
                            For I = 1 To e.CommandLine.Count - 1
                                _Parameter_All = _Parameter_All & e.CommandLine(I) & " "
                            Next

                            frmMain.ExternalSearchParse(_Parameter_All)

                        Else
                            fRemoteControlCommands.RemoteText("Remote Search Error")
                        End If


                    Case "/skip"
                        frmMain.RC_Skip()
                        fRemoteControlCommands.RemoteText("Ext. Skip")
                    Case "/play"
                        frmMain.RC_Play()
                        fRemoteControlCommands.RemoteText("Ext. Play")
                    Case "/stop"
                        frmMain.RC_Stop()
                        fRemoteControlCommands.RemoteText("Ext. Stop")

                    Case "reportback"
                        ' The second argument becomes the info message, and the media panel then
                        ' looks for new items.
                        frmMain.ShowGeneralInfo("Media Library Update", e.CommandLine(1), "", "")
                        frmMain.MediaPanel.SearchNewItems()
       
                    Case Else
                        fRemoteControlCommands.RemoteText("Unknown External Command")


                End Select


            End If

        End Sub

        Private Sub MyApp_Shutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown
            ' CType(False, String) stores "False", the text the Startup handler converts back to
            ' Boolean.
            SaveSetting(My.Application.Info.ProductName, "Settings", "ShutDownAbnormal", CType(False, String))
        End Sub

        Private Sub MyApp_Startup(sender As Object, e As EventArgs) Handles Me.Startup
            Un4seen.Bass.BassNet.Registration("licensee@mail.example", "BASS_REGISTRATION_KEY")


            ' When the key is missing, the default "False" applies, so a first run counts as a
            ' normal shutdown.
            If CType(GetSetting(My.Application.Info.ProductName, "Settings", "ShutDownAbnormal", CType(False, String)), Boolean) = True Then
                bAbnormalShutdown = True
            Else
                bAbnormalShutdown = False
            End If

            ' The flag is set to True only after it has been read, so this run's own marker
            ' doesn't hide the previous result.
            SaveSetting(My.Application.Info.ProductName, "Settings", "ShutDownAbnormal", CType(True, String))
        End Sub

        Private Sub MyApp_Error(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim ex As Exception = e.Exception

            ' The application keeps running after an unhandled exception, and the current playlist
            ' is saved after the message box closes.
            e.ExitApplication = False

            MsgBox("A serious error occurred and AV Mix Master may need to shutdown." & vbNewLine & vbNewLine & ex.Message & vbNewLine & ex.Source, vbCritical, "AV Mix Master has crashed")
            frmMain.SaveCurrentPlayList()

        End Sub

    End Class


End Namespace
