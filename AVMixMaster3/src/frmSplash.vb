Imports System.Data.OleDb

Public NotInheritable Class frmSplash


    ''' <summary>
    ''' Number of timer ticks, one per second, since the splash opened. timerClose_Tick compares it
    ''' with iHideAfterSeconds.
    ''' </summary>
    Dim iCountdown As Integer = 0
    ''' <summary>
    ''' Tick count at which the countdown ends. frmSplash_Load replaces this starting value with 3
    ''' or 10 in both branches.
    ''' </summary>
    Dim iHideAfterSeconds As Integer = 2
    ''' <summary>
    ''' The timer starts before the licence and database work. The DoEvents calls inside
    ''' UpdateDatabase and RetrieveMediaInfo let ticks be handled while that work is still running.
    ''' </summary>
    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        timerClose.Interval = 1000
        timerClose.Start()

        Dim sUser As String = ""
        Dim sEmail As String = ""
        Dim sKey As String = ""

        My.Settings.UserName = LoadGlobalSetting("User")
        My.Settings.UserEmail = LoadGlobalSetting("Email")
        My.Settings.UserKey = LoadGlobalSetting("Key")

        ' If either the key or the name is empty, all three values are reloaded from the registry
        ' and copied back into the global settings. Later loads then find them there.
        If My.Settings.UserKey.Length = 0 Or My.Settings.UserName.Length = 0 Then
            My.Settings.UserName = ReadRegistryLocalMachine("Software\\AlbeNor\\AVMixMaster\\UserReg", "User")
            My.Settings.UserEmail = ReadRegistryLocalMachine("Software\\AlbeNor\\AVMixMaster\\UserReg", "Email")
            My.Settings.UserKey = ReadRegistryLocalMachine("Software\\AlbeNor\\AVMixMaster\\UserReg", "Key")
            SaveGlobalSetting("User", My.Settings.UserName)
            SaveGlobalSetting("Email", My.Settings.UserEmail)
            SaveGlobalSetting("Key", My.Settings.UserKey)
        End If

        ' CheckKey3 is tried first, and CheckKey only if it fails. Either one passing marks the
        ' user as registered. An empty key skips both checks and leaves the user unregistered.
        If My.Settings.UserKey.Length > 0 Then
            bIsUserRegistered = EncryptionTools.CheckKey3(My.Settings.UserName, My.Settings.UserEmail, My.Settings.UserKey)
            If Not bIsUserRegistered Then
                bIsUserRegistered = EncryptionTools.CheckKey(My.Settings.UserName, My.Settings.UserEmail, My.Settings.UserKey)
            End If
        Else
            bIsUserRegistered = False
        End If

        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Version.Text = My.Application.Info.Version.ToString.Trim

        Copyright.Text = My.Application.Info.Copyright

        If bIsUserRegistered Then
            Me.lblRegisterText.Font = New Font("Tahoma", 14)
            ' Chr(13) & Chr(10) is a CRLF, which puts the user name on a second label line.
            Me.lblRegisterText.Text = "Registered to:" & Chr(13) & Chr(10) & My.Settings.UserName
            btnRegister.Visible = False
            btnTry.Visible = False
            iHideAfterSeconds = 3

            ' SPECIAL SITUATION now here CT here
            If My.Settings.UserEmail.ToString.ToLower.Contains("trial version") Then
                lblRegisterText.Font = New Font("Tahoma", 12)
                lblRegisterText.Text = "C'T Trial Version" & Chr(13) & Chr(10) & "Valid until 31/01/2011"

                ' Past the first cutoff, the trial still counts as registered, but it shows the
                ' register buttons and lengthens the countdown to 10 ticks.
                If Date.Today > Date.Parse("2010-12-31") Then
                    lblRegisterText.Text = "Your trial expires end of this month"
                    lblRegisterText.Visible = True
                    btnRegister.Visible = True
                    btnTry.Visible = True
                    iHideAfterSeconds = 10
                End If

                ' The second cutoff is later than the first, so past it both blocks run. Clearing
                ' bIsUserRegistered here sends timerClose_Tick down the unregistered branch.
                If Date.Today > Date.Parse("2011-01-31") Then
                    bIsUserRegistered = False
                    lblRegisterText.Text = "Your C'T trial has expired... Playback will stop every 5 minutes until registered"
                    lblRegisterText.Visible = True
                End If

            End If

        Else
            ' This message replaces the label text only when CheckKey accepts the stored values.
            ' Otherwise the label keeps the text it already has.
            If EncryptionTools.CheckKey(My.Settings.UserName, My.Settings.UserEmail, My.Settings.UserKey) Then
                Me.lblRegisterText.Text = "Your registration information has expired. Please re-register using your old email address at http://www.albenor.example/register"
            End If

            lblRegisterText.Visible = True
            btnRegister.Visible = True
            btnTry.Visible = True
            iHideAfterSeconds = 10
        End If

        'now upgrading the database if necessary
        UpdateDatabase()
        ' The schema upgrade runs before the counts, so the count queries run against tables that
        ' already have any new columns.
        RetrieveMediaInfo()

    End Sub

    Private Sub UpdateDatabase()
        Me.lblMediaInformation.Text = "Media Information is being retrieved. Please wait."
        ' DoEvents lets the label repaint before the database work blocks the UI thread.
        System.Windows.Forms.Application.DoEvents()

        Try
            Dim objConnection As OleDbConnection = New OleDbConnection()
            Dim objCommand As OleDbCommand = New OleDbCommand()
            objConnection.ConnectionString = strConn
            objConnection.Open()
            objCommand.Connection = objConnection


            '****4.0 update *******************

            'Check if the LASTED MODIFIED field exists. If not, create it!!!!
            If DoesFieldExist("Tracks", "LastModified", strConn) = False Then
                objCommand.CommandText = "ALTER TABLE Tracks ADD COLUMN LastModified DATE"
                objCommand.ExecuteNonQuery()
                ' This must follow the ADD COLUMN: existing rows get a LastModified value copied
                ' from their AcquisitionTime instead of staying empty.
                objCommand.CommandText = "UPDATE Tracks SET Tracks.LastModified = [AcquisitionTime];"
                objCommand.ExecuteNonQuery()
            End If

            'History table needs Artist and Title fields
            If DoesFieldExist("History", "Artist", strConn) = False Then
                objCommand.CommandText = "ALTER TABLE History ADD COLUMN Artist VARCHAR(40)"
                objCommand.ExecuteNonQuery()
            End If
            If DoesFieldExist("History", "Title", strConn) = False Then
                objCommand.CommandText = "ALTER TABLE History ADD COLUMN Title VARCHAR(40)"
                objCommand.ExecuteNonQuery()
            End If

            If DoesTableExist("InternetSuggestions", strConn) = False Then
                ' dang it ... create the sucker.
                Dim SQLCreateString As String
                SQLCreateString = "CREATE TABLE InternetSuggestions (" & _
                        "[id] AUTOINCREMENT," & _
                       "Genre VARCHAR(50)     NOT NULL," & _
                       "PageNumber INTEGER NOT NULL," & _
                       "CONSTRAINT id_pk PRIMARY KEY(id) )"
                With objCommand
                    .CommandText = SQLCreateString
                    .ExecuteNonQuery()
                End With
            End If


            'finished upgrades. Close the connection. 
            objCommand.Dispose()
            objConnection.Close()

        Catch ex As Exception
            Me.lblMediaInformation.Text = "ERROR UPGRADING DATABASE..."
            ' Any failure in the upgrade shows this box, and then End stops the whole application.
            ' The splash never continues with a partly upgraded database.
            MsgBox("Error upgrading database. This may be caused by the fact that the database is readonly or that it cannot be accessed.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Database upgrade failed")
            End
        Finally

        End Try


    End Sub

    Public Function DoesTableExist(ByVal tblName As String, ByVal cnnStr As String) As Boolean
        Dim cnn As New OleDbConnection(cnnStr)
        cnn.Open()
        ' In the restriction array, the slots are catalog, schema, table name and table type. Only
        ' the name is filtered, and Nothing leaves the other slots open. Zero matching rows means
        ' the table is absent.
        Dim schemaTable As DataTable = cnn.GetSchema("Tables", New String() {Nothing, Nothing, tblName, Nothing})
        If schemaTable.Rows.Count = 0 Then
            DoesTableExist = False
        Else
            DoesTableExist = True
        End If
        schemaTable.Dispose()
        cnn.Close()
        cnn.Dispose()
    End Function

    Public Function DoesFieldExist(ByVal tblName As String, _
            ByVal fldName As String, ByVal cnnStr As String) As Boolean
        Dim cnn As New OleDbConnection(cnnStr), iField As Integer
        cnn.Open()
        ' Brackets are stripped from the name so that it can be wrapped in one pair of brackets.
        ' TOP 1 keeps the read small, because only the column names of the result are used.
        Dim dt As New DataTable, strSQL As String = "Select TOP 1 * from [" & tblName.Replace("[", "").Replace("]", "") & "]"
        Dim dataAdapter As New OleDbDataAdapter(strSQL, cnn)
        dataAdapter.Fill(dt)
        ' IndexOf returns -1 when the filled table has no column by that name.
        iField = dt.Columns.IndexOf(fldName)
        If iField = -1 Then
            DoesFieldExist = False
        Else
            DoesFieldExist = True
        End If
        dt.Dispose()
        cnn.Close()
        cnn.Dispose()
    End Function

    Private Sub RetrieveMediaInfo()
        'get num of movies, num of artists, num of albums and num of genres
        Dim iMovies As Integer = 0
        Dim iArtists As Integer = 0
        Dim iAlbums As Integer = 0
        Dim iGenres As Integer = 0
        Dim iVideo As Integer = 0

        Me.lblMediaInformation.Text = "Media Information is being retrieved. Please wait."
        System.Windows.Forms.Application.DoEvents()

        Dim objConnection As OleDbConnection = New OleDbConnection()
        Dim objCommand As OleDbCommand = New OleDbCommand()
        Try
            Dim objDataAdapter As OleDbDataAdapter = New OleDbDataAdapter()
            Dim objDataSet As DataSet = New DataSet()

            objConnection.ConnectionString = strConn
            objConnection.Open()
            objCommand.Connection = objConnection

            objCommand.CommandText = "SELECT Count([ID]) FROM Tracks;"
            iMovies = objCommand.ExecuteScalar
            ' Each distinct count uses a subquery of DISTINCT values. COUNT on a column skips
            ' nulls, so artists A, A, B and one null give the distinct set A, B, null and a count
            ' of 2.
            objCommand.CommandText = "SELECT COUNT([Artist]) FROM (SELECT DISTINCT [Artist] FROM [Tracks]);"
            iArtists = objCommand.ExecuteScalar
            objCommand.CommandText = "SELECT COUNT([Album]) FROM (SELECT DISTINCT [Album] FROM [Tracks]);"
            iAlbums = objCommand.ExecuteScalar
            objCommand.CommandText = "SELECT COUNT([Genre]) FROM (SELECT DISTINCT [Genre] FROM [Tracks]);"
            iGenres = objCommand.ExecuteScalar
            objCommand.CommandText = "SELECT COUNT([MediaType]) FROM [Tracks] WHERE [MediaType]='video';"
            iVideo = objCommand.ExecuteScalar

            objCommand.CommandText = "SELECT MAX([ID]) FROM [Tracks];"
            ' The largest track ID goes into the shared iDBLatestID. On an empty table MAX gives a
            ' null, which cannot convert to Integer, so control lands in the Catch with the "not
            ' yet filled" message.
            iDBLatestID = objCommand.ExecuteScalar

            Me.lblMediaInformation.Text = "Number of items: " & iMovies.ToString & Chr(13) & Chr(10)
            Me.lblMediaInformation.Text &= "Number of artists: " & iArtists.ToString & Chr(13) & Chr(10)
            Me.lblMediaInformation.Text &= "Number of albums: " & iAlbums.ToString & Chr(13) & Chr(10)
            Me.lblMediaInformation.Text &= "Number of genres: " & iGenres.ToString & Chr(13) & Chr(10)
            Me.lblMediaInformation.Text &= "Number of videos: " & iVideo.ToString & Chr(13) & Chr(10)
            objCommand.Dispose()
            objConnection.Close()

        Catch ex As Exception
            Me.lblMediaInformation.Text = "Database is not yet filled. Please fill your music library using the Settings button in the top left corner of your screen."
        Finally
            objCommand.Dispose()
            objConnection.Close()
            objConnection.Dispose()

        End Try


    End Sub


    Private Sub btnTry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTry.Click
        'close it already would ya
        Me.Enabled = False

    End Sub


    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim frmOptionsScreen As frmOptions
        frmOptionsScreen = New frmOptions()
        frmOptionsScreen.SetInitialPanel = frmOptionsScreen.panelRegistration
        ' The options dialog opens modally on its registration panel. The splash waits here until
        ' that dialog closes.
        frmOptionsScreen.ShowDialog()
    End Sub

    Private Sub timerClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerClose.Tick
        iCountdown = iCountdown + 1

        ' With iHideAfterSeconds at 10, ticks 1 to 9 show 9 down to 1 on btnTry. Tick 10 stops the
        ' timer and then either disables the form or enables btnTry as Continue.
        If iCountdown = iHideAfterSeconds Then
            If bIsUserRegistered Then

                Me.timerClose.Stop()
                Me.Enabled = False
            Else
                Me.timerClose.Stop()
                Me.btnTry.Enabled = True
                Me.btnTry.Text = "Continue"
            End If
        Else
            Me.btnTry.Text = (iHideAfterSeconds - iCountdown).ToString
        End If

    End Sub

End Class
