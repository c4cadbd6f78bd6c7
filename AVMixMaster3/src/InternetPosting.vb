Imports System.Net
Imports System.Web

''' <summary>
''' Sends the song that starts playing to the InternetPostURL setting. %TITLE%, %ARTIST%,
''' %TRACKNUM%, %ALBUM%, %DURATION% and %SOURCEURL% in the URL are replaced by the song's values.
''' </summary>
Public Class InternetPosting
    Private mTag As GeneralFunctions.Tags

    Public Sub New(ByVal mTag As GeneralFunctions.Tags)
        Me.mTag = mTag
    End Sub

    Public Function PostURL() As String
        Dim sURL As String = My.Settings.InternetPostURL
        sURL = sURL.Replace("%TITLE%", HttpUtility.UrlEncode(mTag.Title))
        sURL = sURL.Replace("%ARTIST%", HttpUtility.UrlEncode(mTag.Artist))
        sURL = sURL.Replace("%TRACKNUM%", mTag.TrackNum.ToString)
        sURL = sURL.Replace("%ALBUM%", HttpUtility.UrlEncode(mTag.Album))
        sURL = sURL.Replace("%DURATION%", HttpUtility.UrlEncode(mTag.Duration))
        sURL = sURL.Replace("%SOURCEURL%", HttpUtility.UrlEncode(mTag.URL))
        Return sURL
    End Function

    ''' <summary>
    ''' Runs on its own thread; a failed post is dropped.
    ''' </summary>
    Public Sub PostSongInfo()
        Try
            Using client As New WebClient
                client.DownloadString(PostURL())
            End Using
        Catch ex As Exception
            Console.WriteLine("InternetPosting: " & ex.Message)
        End Try
    End Sub
End Class
