' Declares one enumeration of remote-control buttons and a set of delegate types that fix the
' parameter lists of callbacks. No logic lives here. The enum's values come purely from
' declaration order, and each delegate only defines a signature that a method must match exactly
' to be bound to it. Several search delegates share a shape: a result count, an error message and
' a thread name alongside their payload.
#Region " Enum "

#Region "REMOTE BUTTON"
''' <summary>
''' These are the buttons sent by Remote Control for VISTA
''' </summary>

Public Enum MCERemoteButtons
    ''' <summary>
    ''' Unknown is declared first, so it takes the value 0 and is what an unassigned
    ''' MCERemoteButtons variable holds.
    ''' </summary>
    Unknown
    OK
    MoveUp
    MoveLeft
    MoveRight
    MoveDown
    Back
    Number1
    Number2
    Number3
    Number4
    Number5
    Number6
    Number7
    Number8
    Number9
    ''' <summary>
    ''' Number0 comes after Number9, so its value is 16, not 0. Number1 to Number9 are 7 to 15
    ''' (digit plus 6), but that arithmetic fails for zero.
    ''' </summary>
    Number0
    Clear
    Enter
    Pause
    Play
    Record
    Replay
    Rewind
    Forward
    Skip
    ChannelDown
    ChannelUp
    ''' <summary>
    ''' The brackets are needed because Stop is a Visual Basic keyword.
    ''' </summary>
    [Stop]
    MoreInfo
    DVDAngle
    DVDAudio
    DVDMenu
    DVDSubtitle
    Guide
    Mute
    MyTV
    MyMusic
    MyPictures
    MyVideos
    RecordedTV
    OEM1
    OEM2
    LiveTV
    VolumeDown
    VolumeUp
    End Enum

#End Region

#End Region

#Region " Delegates "
Public Delegate Sub AlbumSearchCallBack(ByVal intSearchResults As Integer, ByVal strErrorMessage As String, ByVal lvAlbumNamesItems() As ListViewItem, ByVal pImages() As Image, ByVal strThreadName As String)
Public Delegate Sub AudioMeteringCallBack(ByVal iStartPoint As Integer, ByVal iEndPoint As Integer, ByVal iLength As Long)
Public Delegate Sub DownloadFileCallBack(ByVal sFileName As String)
Public Delegate Sub ExternalSearchCallBack(ByVal sText As String, ByVal sUser As String, ByVal sURL As String, ByVal sSearch As String)
Public Delegate Sub GetAlbumInfoCallBack(ByVal mtag As GeneralFunctions.AlbumTags)
Public Delegate Sub GetStringList(ByVal sList() As String)
Public Delegate Sub GetTrackInfoCallBack(ByVal mtag As GeneralFunctions.Tags)
Public Delegate Sub GoogleSuggestCallBack(ByVal Matches As List(Of String))
Public Delegate Sub InternetSuggestCallBack(ByVal XMLs() As GeneralFunctions.XMLTrack)
Public Delegate Sub ItemCheckCallback(ByVal iID As Integer, ByVal sURL As String)
Public Delegate Sub LyricsCallBack(ByVal sLyrics As String)
Public Delegate Sub RadioChannelsCallBack(ByVal ChannelItems As RadioChannels.Channels, ByVal sErrorMessage As String)
Public Delegate Sub SearchAutoCompleteCallback(ByVal sResults As AutoCompleteStringCollection)
Public Delegate Sub SearchCallBack(ByVal intSearchResults As Integer, ByVal strErrorMessage As String, ByVal mPlayList As DataSet, ByVal lvRand() As Integer, ByVal strThreadName As String)
Public Delegate Sub SuggestCallBack(ByVal intSearchResults As Integer, ByVal strErrorMessage As String, ByVal lvItems As List(Of ListViewItem), ByVal strThreadName As String)
Public Delegate Sub TreeViewExpandCallBack(ByVal tvArray() As TreeNode, ByVal sNode As TreeNode)
Public Delegate Sub VersionNumCallBack(ByVal sResult As String)
Public Delegate Sub WebPageCallBack(ByVal sResult As String)
''' <summary>
''' This is the only delegate declared as a Function; a bound handler must return a String for each
''' command string it receives.
''' </summary>
Public Delegate Function WebServerCallBack(ByVal sCmd As String) As String
Public Delegate Sub YouTubeCallBack(ByVal sYoutubeURLs As List(Of String))
#End Region
