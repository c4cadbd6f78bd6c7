Imports System.Threading

''' <summary>
''' Starts and stops the web remote (WebServer) on GeneralFunctions.WebServerThread.
''' </summary>
Public Module WebServerControl
    Private ws As WebServer

    ''' <summary>
    ''' Stops a running server and, when RunWebServer is set, starts one on WebserverPort and
    ''' WebserverPrefix that hands its commands to the main window.
    ''' </summary>
    Public Sub WebServerStart()
        If WebServerThread IsNot Nothing AndAlso WebServerThread.IsAlive Then
            bStopWebServer = True
            If ws IsNot Nothing Then ws.StopServer()
            WebServerThread.Join(5000)
        End If
        If My.Settings.RunWebServer Then
            bStopWebServer = False
            ws = New WebServer(My.Settings.WebserverPort, My.Settings.WebserverPrefix, frmMain.delWebServerCommand)
            WebServerThread = New Thread(AddressOf ws.StartServer)
            WebServerThread.Name = "WebServer"
            WebServerThread.IsBackground = True
            WebServerThread.Start()
        End If
    End Sub
End Module
