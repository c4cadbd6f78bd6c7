Namespace My

    ' The settings are not saved on exit: the database location is read from the global settings file at
    ' every start, and Mono's settings save writes settings left at their defaults as empty values.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MusicLibraryDatabase.frmUpdateMediaLib
        End Sub
    End Class
End Namespace
