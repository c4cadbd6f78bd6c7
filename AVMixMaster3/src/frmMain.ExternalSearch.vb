' Turns remote request strings into background searches. NewRequest passes each queued request to
' ExternalSearchParse, which moves onto the UI thread and splits off an optional user tag, a text
' tag and one of the flags -top, -next or -noshow. It shows a remote-search notice unless the text
' carries -noshow, then hands the remaining words to ExternalSearchInit. ExternalSearchInit runs
' the search on a new thread, which reports back through ExternalSearchCompleted.
Imports Bass.Net
Imports MRG.Controls.UI
Imports System.Xml.Serialization
Imports System.Threading
Imports System.Text.RegularExpressions

Partial Public Class frmMain
    Inherits GradientForm

    Shared iActivePlayer As Integer = 1
    Shared iFadeToPlayer As Integer = 2
    Shared bPause As Boolean = True
    Shared bCue As Boolean = True

    Public Shared bFadeInProgress As Boolean = False

    Private Sub NewRequest() Handles RequestMusicListener.NewRequest

        For Each RequestText As String In RequestMusicListener.RequestList
            ExternalSearchParse(RequestText)
        Next

    End Sub

    Public Sub ExternalSearchParse(ByVal strSearchText As String)

        ' Invoke is synchronous, so a caller from a worker thread waits until the parse has
        ' finished on the UI thread.
        If Me.InvokeRequired Then
            Dim d As New delExternalSearchParse(AddressOf ExternalSearchParse)
            Me.Invoke(d, New Object() {strSearchText})
        Else

            Dim sOriginalSearch As String = ""
            Dim sUserName As String = ""
            Dim sText As String = ""
            Dim regexResult As MatchCollection

            strSearchText = strSearchText.Trim
            sOriginalSearch = strSearchText

            ' The class [=|:| ] accepts "=", "|", ":" or a space after "user". For "user=bob
            ' song", the user is "bob" and " song" is left to search.
            regexResult = Regex.Matches(strSearchText, "(?<tag>\buser[=|:| ])(?<user>\w+)\b", RegexOptions.IgnoreCase)

            If regexResult.Count > 0 Then
                sUserName = regexResult.Item(0).Groups("user").Value
                strSearchText = strSearchText.Replace(regexResult.Item(0).Value, "")
            End If

            Dim strKioskText As String = "Remote Search"

            ' The text group runs to the end of the string, so everything after the text tag
            ' leaves the search terms.
            regexResult = Regex.Matches(strSearchText, "(?<tag>\btext[=|:| ])(?<text>\w.*)", RegexOptions.IgnoreCase)

            If regexResult.Count > 0 Then
                sText = regexResult.Item(0).Groups("text").Value
                strSearchText = strSearchText.Replace(regexResult.Item(0).Value, "")
            End If

            ' Only the first flag found, checked in this order, is moved into sText. Removing it
            ' also lowercases the whole search string.
            If strSearchText.ToLower.Contains("-top") Then
                sText &= "-top"
                strSearchText = strSearchText.ToLower.Replace("-top", "")

            ElseIf strSearchText.ToLower.Contains("-next") Then
                sText &= "-next"
                strSearchText = strSearchText.ToLower.Replace("-next", "")

            ElseIf strSearchText.ToLower.Contains("-noshow") Then
                sText &= "-noshow"
                strSearchText = strSearchText.ToLower.Replace("-noshow", "")
            End If

            If sText.ToLower.Contains("-noshow") = False Then
                GeneralFunctions.fRemoteControlCommands.RemoteText(strKioskText)
            End If

            ExternalSearchInit(strSearchText, sUserName, sText)

        End If

    End Sub


    Public Sub ExternalSearchInit(ByVal sSearch As String, ByVal sUser As String, ByVal sText As String)

        Dim searchContainer As New ExternalSearches(sText, sUser, sSearch, New ExternalSearchCallBack(AddressOf ExternalSearchCompleted))

        ' Each call replaces the thread held in ExtSearchThread with a new one.
        ExtSearchThread = New Threading.Thread(AddressOf searchContainer.BasicSearch)
        ExtSearchThread.Name = "External search for: " & sSearch
        ExtSearchThread.Priority = Threading.ThreadPriority.BelowNormal
        ExtSearchThread.Start()

    End Sub
End Class
