' Handles the controls on the options form's pages. The auto-fill entries are kept in
' dsAutoFillGenres and written back through daAutoFillGenres, and each handler finds its row by
' cmbSuperGenre.SelectedIndex, so the combo items must stay in the same order as the table rows.
' Other handlers pick colours into panel swatches, pick a background image, draw a preview of the
' fader timing, move the media library database, apply a registration key, and build or open web
' links.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Web
Imports System.Web.Services
Imports System.Net
Imports System.IO
Imports Un4seen.Bass
Imports MRG.Controls.UI
Partial Public Class frmOptions
	Inherits GradientForm

#Region "AutoFill"
	''' <summary>
	''' Creates a new auto-fill entry with default values and inserts it in the database straight
	''' away. It then adds a matching combo item and selects it, so the combo index points at the
	''' new row. The rest of the form is reset to the same defaults the row got.
	''' </summary>
	Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		Dim dr As DataRow = dsAutoFillGenres.Tables("AutoFill").NewRow
		dr.Item("IncludeGenres") = False
		dr.Item("GenreList") = ""
		dr.Item("Title") = "<Please Type New Name>"
		dr.Item("MinimumRating") = 50
		dr.Item("Sort") = True
		dr.Item("Random") = True
		dr.Item("UserRatingOnly") = False
		dr.Item("Prefetch") = 100
		dr.Item("PreviousDays") = 0
		dr.Item("StartTime") = DBNull.Value
		dr.Item("HardSQLQuery") = DBNull.Value
		dr.Item("SQLQuery") = ""

		dsAutoFillGenres.Tables("AutoFill").Rows.Add(dr)

		' The adapter sends the insert now, so the entry exists in the database even if the form
		' is closed without saving.
		daAutoFillGenres.Update(dsAutoFillGenres, "AutoFill")

		cmbSuperGenre.Items.Add("<Please Type New Name>")
		' Setting the title box below also fires txtAutoFillTitle_TextChanged, which writes the
		' same text into this newly selected combo item.
		cmbSuperGenre.SelectedIndex = cmbSuperGenre.Items.Count - 1
		txtAutoFillTitle.Text = "<Please Type New Name>"

		For i As Integer = 0 To lstGenres.Items.Count - 1
			lstGenres.SetItemChecked(i, False)
		Next
		afRating.RatingUserValue = 50
		afRating.RatingValue = 50
		afRating.PaintRating(3)
		chkAutoFillSortOnLastPlayed.Checked = True
		chkRandomSelect.Checked = True
		radioExcludeGenre.Checked = True

		LoadAutoFillGenres()
		txtAutoFillTitle.Focus()
	End Sub

	''' <summary>
	''' Deletes the auto-fill row at the combo's index and reloads the list. With no selection
	''' (index -1) nothing happens.
	''' </summary>
	Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
		If cmbSuperGenre.SelectedIndex > -1 Then
			With dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
				' Delete only marks the row as Deleted; it stays in the Rows collection until its
				' changes are accepted.
				.Delete()
			End With

			daAutoFillGenres.Update(dsAutoFillGenres, "AutoFill")
			' Accepting the changes for the whole set drops any row still marked Deleted, so row
			' indexes line up with the reloaded combo again.
			dsAutoFillGenres.AcceptChanges()

			LoadAutoFillGenres()
		End If
	End Sub

	''' <summary>
	''' Copies the edited title into the selected row. Only the in-memory row changes here; nothing
	''' in this handler writes it to the database.
	''' </summary>
	Private Sub txtAutoFillTitle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAutoFillTitle.LostFocus
		With dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
			.Item("Title") = txtAutoFillTitle.Text
		End With
	End Sub

	Private Sub txtAutoFillTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAutoFillTitle.TextChanged
		' Keeps the selected combo entry's text matched to the title box on every keystroke, so
		' the list shows the new name while the user types.
		cmbSuperGenre.Items(cmbSuperGenre.SelectedIndex) = txtAutoFillTitle.Text
	End Sub

	Private Sub chkKioskShowTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKioskShowTime.CheckedChanged
		' The large/small time display choices only apply when the time is shown, so they follow
		' the check box.
		If chkKioskShowTime.Checked = True Then
			radioKioskShowTimeLarge.Enabled = True
			radioKioskShowTimeSmall.Enabled = True
		Else
			radioKioskShowTimeLarge.Enabled = False
			radioKioskShowTimeSmall.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Copies the day count into the selected row's PreviousDays column. As with the title, only
	''' the in-memory row is changed.
	''' </summary>
	Private Sub numAutofillDaysOld_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numAutofillDaysOld.LostFocus
		With dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
			.Item("PreviousDays") = numAutofillDaysOld.Value
		End With
	End Sub
#End Region

	Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click
		' The Static counter keeps its value between clicks for the life of the form. Only the
		' first click with a blank field moves focus to the name box; every later incomplete click
		' opens the registration page in the default browser.
		Static iRegisterClickCounter As Integer = 0
		' Or does not short-circuit, so all three lengths are always checked; any one empty field
		' counts as incomplete.
		If txtUserName.Text.Length = 0 Or txtUserEmail.Text.Length = 0 Or txtUserKey.Text.Length = 0 Then
			If iRegisterClickCounter = 0 Then
				'first time incomplete
				txtUserName.Focus()
				iRegisterClickCounter += 1
			Else
				System.Diagnostics.Process.Start("http://www.softwarevendor.example/register")
			End If
		Else
			'check key
			If CheckKey3(txtUserName.Text, txtUserEmail.Text, txtUserKey.Text) = True Then
				MsgBox("Your copy of AV Mix Master is now fully registered. Thank you for registering!", MsgBoxStyle.Information, "Registered")
				' The flag is set before the Try block, so the session counts as registered even
				' if saving the details below throws.
				bIsUserRegistered = True
				Try
					' The details are stored in two places, the global settings and My.Settings,
					' and the fields are then locked so they can't be edited again.
					SaveGlobalSetting("User", txtUserName.Text)
					SaveGlobalSetting("Email", txtUserEmail.Text)
					SaveGlobalSetting("Key", txtUserKey.Text)
					My.Settings.UserName = txtUserName.Text
					My.Settings.UserEmail = txtUserEmail.Text
					My.Settings.UserKey = txtUserKey.Text
					txtUserName.Enabled = False
					txtUserKey.Enabled = False
					txtUserEmail.Enabled = False
					btnRegister.Enabled = False
					btnRegister.Text = "Already Registered"

					'show registration is valid
					frmMain.ShowRegistrationInfo()
				Catch ex As Exception
					' A failure while saving is only written to the console; the user still sees
					' the success message.
					Console.WriteLine(ex.Message)
				End Try
			Else
				MsgBox("One of the fields do not match. Please enter your license information exactly as printed (to avoid errors use copy and paste). NOTE: You need to use the same upper or lower case letters in both your name and email address as seen in your registration info.", MsgBoxStyle.Information, "Error")
			End If
		End If
	End Sub

	Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
		System.Diagnostics.Process.Start("http://www.softwarevendor.example/register")
	End Sub

	Private Sub btnDonate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDonate.Click
		System.Diagnostics.Process.Start("http://www.softwarevendor.example/register")
	End Sub

	''' <summary>
	''' Once a key is being typed, Enter on the form acts as a click on Register.
	''' </summary>
	Private Sub txtUserKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserKey.TextChanged
		'enable default btn
		Me.AcceptButton = btnRegister
	End Sub

	Private Sub btnColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor1.Click
		' Each colour button opens the dialog at the panel's current colour. If the user cancels,
		' the dialog's Color keeps that starting value, so assigning it back leaves the panel
		' unchanged.
		Dim mydialog As New ColorDialog
		mydialog.FullOpen = True
		mydialog.Color = panelColor1.BackColor
		mydialog.ShowDialog()
		panelColor1.BackColor = mydialog.Color
	End Sub
	Private Sub btnColor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor2.Click
		With panelColor2
			Dim mydialog As New ColorDialog
			mydialog.FullOpen = True
			mydialog.Color = .BackColor
			mydialog.ShowDialog()
			.BackColor = mydialog.Color
		End With
	End Sub
	Private Sub btnColorListViewBackGround_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorListViewBackGround.Click
		With panelColor3
			Dim mydialog As New ColorDialog
			mydialog.FullOpen = True
			mydialog.Color = .BackColor
			mydialog.ShowDialog()
			.BackColor = mydialog.Color
		End With
	End Sub
	Private Sub btnColorActivePlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorActivePlayer.Click
		With panelColorActivePlayer
			Dim mydialog As New ColorDialog
			mydialog.FullOpen = True
			mydialog.Color = .BackColor
			mydialog.ShowDialog()
			.BackColor = mydialog.Color
		End With
	End Sub
	Private Sub btnColorKiosk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorKiosk1.Click
		With panelColorKiosk1
			Dim mydialog As New ColorDialog
			mydialog.FullOpen = True
			mydialog.Color = .BackColor
			mydialog.ShowDialog()
			.BackColor = mydialog.Color
		End With
	End Sub

	Private Sub btnColorKiosk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorKiosk2.Click
		With panelColorKiosk2
			Dim mydialog As New ColorDialog
			mydialog.FullOpen = True
			mydialog.Color = .BackColor
			mydialog.ShowDialog()
			.BackColor = mydialog.Color
		End With
	End Sub

	''' <summary>
	''' Puts the default colours back into the swatch panels only. Nothing else is saved or redrawn
	''' here.
	''' </summary>
	Private Sub btnResetColorScheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetColorScheme.Click
		panelColor1.BackColor = Color.Black
		panelColor2.BackColor = Color.Gray
		panelColor3.BackColor = Color.FromArgb(50, 50, 50)
		panelColorKiosk1.BackColor = Color.Black
		panelColorKiosk2.BackColor = Color.Blue
		panelColorActivePlayer.BackColor = Color.SlateGray
	End Sub

	Private Sub panelColors_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelColors.Paint
	End Sub

	Private Sub btnGradientChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGradientChoose.Click
		Dim mydialog As New OpenFileDialog
		mydialog.Filter = "All Background Files|*.jpg;*.png|*.jpg files|*.jpg|*.png files|*.png"
		' The bkground folder next to the program is used as the starting folder only when it
		' exists; otherwise the dialog picks its own default.
		If My.Computer.FileSystem.DirectoryExists(IO.Path.Combine(My.Application.Info.DirectoryPath, "bkground")) Then
			mydialog.InitialDirectory = IO.Path.Combine(My.Application.Info.DirectoryPath, "bkground")
		End If
		If mydialog.ShowDialog = Windows.Forms.DialogResult.OK Then
			Dim sFileName As String = mydialog.FileName
			If File.Exists(sFileName) Then
				' The chosen path is kept in Tag next to the loaded bitmap, and bForceRedraw is
				' raised so the new background gets painted.
				picGradient.Image = GetBitMap(sFileName)
				picGradient.Tag = sFileName
				bForceRedraw = True
			End If
		End If
	End Sub

	Private Sub panelAddins_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelAddins.Paint

	End Sub

	''' <summary>
	''' One handler serves all three timing boxes, so the preview is redrawn whenever any of them
	''' changes.
	''' </summary>
	Private Sub numFaderStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numFaderStart.ValueChanged, numFaderSpan.ValueChanged, numFaderInSpan.ValueChanged
		DrawFaderPic()
	End Sub
	''' <summary>
	''' Draws the fade curves into a new bitmap sized to picFader. The fade-in line is light blue
	''' and the fade-out line is orange-red. Both are scaled against h, the largest of the three values.
	''' </summary>
	Private Sub DrawFaderPic()
		Dim fadestartbit As Bitmap
		Dim g As Graphics = Nothing
		Dim p As Pen = Nothing
		Dim borderpixels As Integer = 10
		Dim h As Integer = 0
		p = New Pen(Color.White)
		fadestartbit = New Bitmap(picFader.Width, picFader.Height)
		g = Graphics.FromImage(fadestartbit)
		If numFaderInSpan.Value > h Then
			h = numFaderInSpan.Value
		End If
		If numFaderSpan.Value > h Then
			h = numFaderSpan.Value
		End If
		If numFaderStart.Value > h Then
			h = numFaderStart.Value
		End If
		' When all three values are zero, 10 is used so the grid step stays finite (the values are seconds).
		If h = 0 Then
			h = 10
		End If

		Dim i As Integer
		' The grid step is the width divided by h, so the grid has one column per unit of the
		' largest value. For example, width 200 and h 10 give a step of 20 and vertical lines at
		' 0, 20, ... 200.
		For i = 0 To fadestartbit.Width Step (fadestartbit.Width / h)
			Dim x1 As Integer = i
			Dim y1 As Integer = 0
			Dim x2 As Integer = i
			Dim y2 As Integer = fadestartbit.Height
			g.DrawLine(p, x1, y1, x2, y2)
		Next
		' Horizontal lines use the same width-based step, so the cells come out square whatever
		' the picture's height.
		For i = 0 To fadestartbit.Height Step (fadestartbit.Width / h)
			Dim x1 As Integer = 0
			Dim y1 As Integer = i
			Dim x2 As Integer = fadestartbit.Width
			Dim y2 As Integer = i
			g.DrawLine(p, x1, y1, x2, y2)
		Next
		Dim xa As Integer = picFader.Width

		Dim X12 As Integer = borderpixels
		' This is where the fade-in reaches full level: the picture width times InSpan/h,
		' inset by the border. For example, width 200, InSpan 2 and h 10 give 10 + 40 -
		' 2 = 48.
		Dim x22 As Integer = borderpixels + CInt(((xa * (numFaderInSpan.Value / h)))) - 2
		Dim y12 As Integer = (fadestartbit.Height) - borderpixels
		Dim y22 As Integer = borderpixels
		p.Dispose()
		p = New Pen(Color.LightBlue, 2)
		' The line rises from the bottom-left corner to (x22, top border), then runs flat to the
		' right edge.
		g.DrawLine(p, X12, y12, x22, y22)
		g.DrawLine(p, x22, y22, fadestartbit.Width - borderpixels, y22)

		' This is where the fade-out begins: width minus width times Span/h, minus the border.
		' For example, width 200, Span 5 and h 10 give 200 - 100 - 10 = 90.
		Dim x1b As Integer = xa - CInt(xa * (numFaderSpan.Value / h)) - borderpixels
		Dim x2b As Integer = CInt(xa - borderpixels)
		Dim y1b As Integer = borderpixels
		Dim y2b As Integer = CInt((fadestartbit.Height) - borderpixels)
		p.Dispose()
		p = New Pen(Color.OrangeRed, 2)
		' The fade-out line stays flat along the top border up to x1b, then drops to the
		' bottom-right corner.
		g.DrawLine(p, borderpixels, y1b, x1b, y1b)
		g.DrawLine(p, x1b, y1b, (x2b), y2b)

		If p IsNot Nothing Then
			p.Dispose()
		End If
		If g IsNot Nothing Then
			g.Dispose()
		End If
		' The new bitmap is assigned first and the old one is disposed only after that, so the
		' picture box never holds a disposed image and earlier previews don't pile up.
		Dim oldImage As Image = picFader.Image
		picFader.Image = fadestartbit
		If oldImage IsNot Nothing Then
			oldImage.Dispose()
		End If
	End Sub

	Private Sub btnXMLPathFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXMLPathFolder.Click
		'find folder
		Dim mydialog As New FolderBrowserDialog
		' The folder browser starts in the user's Documents folder.
		mydialog.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
		If mydialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
			txtXMLPath.Text = mydialog.SelectedPath
		End If
	End Sub

	Private Sub btnMediaLibraryDeleteHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMediaLibraryDeleteHistory.Click
		DeleteHistory()
	End Sub

#Region "Library"
	Private Sub chkInternetPosting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInternetPosting.CheckedChanged
		If chkInternetPosting.Checked = True Then
			txtInternetPostURL.Enabled = True
		Else
			txtInternetPostURL.Enabled = False
		End If
	End Sub

	Private Sub chkUseBackGroundTexture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseBackGroundTexture.CheckedChanged

	End Sub

	Private Sub btnDBLocationChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDBLocationChange.Click
		Dim myDialog As New OpenFileDialog
		' CheckFileExists is off so the user can name a file that doesn't exist yet as the new
		' library location.
		myDialog.FileName = "medialibrary.mdb"
		myDialog.Title = "Select the new location for your library"
		myDialog.InitialDirectory = System.IO.Path.GetDirectoryName(GeneralFunctions.sMediaLibDB)
		myDialog.CheckFileExists = False
		If myDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
			txtDBLocation.Text = myDialog.FileName
			DBLocChanged()
			' The box is reset to the path actually in use. If the copy failed it shows the old
			' path again, not the one that was typed.
			txtDBLocation.Text = GeneralFunctions.sMediaLibDB
		End If
	End Sub
	''' <summary>
	''' Switches the media library to the path in txtDBLocation. If no file is there, the current
	''' database is copied to it first, and the switch happens only when the copy succeeds. An
	''' existing file is used as it is, without copying over it.
	''' </summary>
	Private Sub DBLocChanged()
		Dim sOldPath As String = GeneralFunctions.sMediaLibDB
		Dim sNewPath As String = txtDBLocation.Text
		If Not System.IO.File.Exists(sNewPath) Then
			Try
				System.IO.File.Copy(sOldPath, sNewPath)
				GeneralFunctions.sMediaLibDB = sNewPath
			Catch ex As Exception
				MsgBox("Error copying database")
			End Try
		Else
			GeneralFunctions.sMediaLibDB = txtDBLocation.Text
		End If
	End Sub
#End Region

	Private Sub chkInternetServer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInternetServer.CheckedChanged
		If chkInternetServer.Checked = True Then
			btnInternetWebServerTest.Enabled = True
		Else
			btnInternetWebServerTest.Enabled = False
		End If
	End Sub

	Private Sub btnInternetWebServerTest_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnInternetWebServerTest.LinkClicked
		' Opens this machine's host name on the port typed in the box, so the built-in web server
		' can be checked from a browser.
		Process.Start("http://" & Dns.GetHostName & ":" & txtInternetWebServerPort.Text)
	End Sub

#Region "About"
	''' <summary>
	''' Check for new updates of AV Mix Master 3
	''' </summary>
	Private Sub lnkCheckUpgradeNOW_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheckUpgradeNOW.LinkClicked
		CheckForUpdates()
	End Sub
#End Region

#Region "RequestMusic"
	Private Sub chkRequestMusicStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRequestMusicStart.CheckedChanged
		If chkRequestMusicStart.Checked = True Then
			If txtRequestTargetID.Text = "" Then
				txtRequestTargetID.Focus()
			End If
			' The ID is URL-encoded so spaces and symbols survive in the query string. An empty ID
			' still builds a link, but focus moves to the ID box first so it can be filled in.
			lnkRequestMusicURL.Text = "http://www.softwarevendor.example/music/default.aspx?ID=" & HttpUtility.UrlEncode(txtRequestTargetID.Text)
		End If
	End Sub

	Private Sub lnkRequestMusicURL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRequestMusicURL.LinkClicked
		System.Diagnostics.Process.Start(lnkRequestMusicURL.Text)
	End Sub

	Private Sub txtRequestTargetID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRequestTargetID.TextChanged
		' Rebuilds the link on every edit, so the link always matches the current ID.
		lnkRequestMusicURL.Text = "http://www.softwarevendor.example/music/default.aspx?ID=" & HttpUtility.UrlEncode(txtRequestTargetID.Text)
	End Sub

#End Region
End Class
