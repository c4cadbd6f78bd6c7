Namespace My

    ' The settings are not saved on exit: the database location is read from the global settings file at
    ' every start, and Mono's settings save writes settings left at their defaults as empty values.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MusicLibraryDatabase.frmUpdateMediaLib
        End Sub

        ' An error thrown out of the form's work (e.g. no database at the location) has been logged; the
        ' window stays open, as Windows keeps it, where Mono would end the program.
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            e.ExitApplication = False
        End Sub
    End Class
End Namespace
