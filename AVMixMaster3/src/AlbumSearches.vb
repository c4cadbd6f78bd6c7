''' <summary>
''' Runs background searches and hands each result to a callback delegate passed to the constructor.
''' AlbumSearches builds album list items and cover images, either from a data set it is given or
''' from a database query. Suggestions builds suggested track items, RadioChannels lists radio
''' providers, and GoogleSuggest collects type-ahead text from the local library and a web suggest
''' service. Queries use the shared connection string strConn and read options from My.Settings. For
''' AlbumSearches, AddQueryAttributes must run before AlbumSearch, because it sets the query text
''' and the row cap.
''' </summary>
Public Class AlbumSearches

    ''' <summary>
    ''' Source table for RetrieveAlbumsFromDataSet. AlbumSearch replaces it with a newly filled data
    ''' set.
    ''' </summary>
    Private mPlayListToMake As Data.DataSet
    Private CallBackMethod As AlbumSearchCallBack
    ''' <summary>
    ''' Query text that AlbumSearch runs. It stays Nothing until AddQueryAttributes has been called.
    ''' </summary>
    Private QueryAttrs As String
    Private bRandomReturn As Boolean
    Private bReturnVideo As Boolean
    ''' <summary>
    ''' Row cap passed to Fill in AlbumSearch. It is taken from the query's SELECT TOP value, or
    ''' from the MaxRandom setting.
    ''' </summary>
    Private iMax As Integer = 0

    Sub New(ByVal mPlaylist As Data.DataSet, ByVal cb As AlbumSearchCallBack, ByVal bRandom As Boolean, ByVal bVideo As Boolean)
        MyBase.New()
        mPlayListToMake = mPlaylist
        CallBackMethod = cb
        bRandomReturn = bRandom
        bReturnVideo = bVideo
    End Sub

    ''' <summary>
    ''' Stores the query after substituting a random number, then works out the row cap from the
    ''' first "select top N " found in any letter case.
    ''' </summary>
    Sub AddQueryAttributes(ByVal strQuery As String)
        Dim iStart As Integer
        Dim strMax As String
        Dim r As New Random
        ' r.Next is non-negative, so a query can use %RANDOM% as a fresh seed on each call.
        QueryAttrs = strQuery.Replace("%RANDOM%", r.Next.ToString)
        If QueryAttrs.ToLower.Contains("select top ") Then
            Try
                iStart = QueryAttrs.ToLower.IndexOf("select top ") + "select top ".Length ' find where the select top number is
                ' For "SELECT TOP 25 Album ...", iStart points at "2", the next space is two
                ' characters later, so strMax is "25" and iMax becomes 25. With no space after the
                ' number, the length is negative and the Catch falls back to the setting.
                strMax = QueryAttrs.Substring(iStart, QueryAttrs.ToLower.IndexOf(" ", iStart) - iStart)
                iMax = CInt(strMax)
            Catch ex As Exception

                ' Also reached when the text after TOP is not a number that CInt accepts.
                iMax = My.Settings.MaxRandom
            End Try
        Else
            iMax = My.Settings.MaxRandom
        End If
    End Sub

    ''' <summary>
    ''' Builds one list item and one cover image per distinct album from the Tracks table of the
    ''' given data set, then reports them through the callback.
    ''' </summary>
    Sub RetrieveAlbumsFromDataSet()
        'Use multi-threading to do the search so prevent form from becoming unresponsive
        Dim ds As New Data.DataSet
        Dim bSkipRow As Boolean = False
        Dim iAlbumCount As Integer = 0
        Dim strError As String = ""
        Dim mLI As ListViewItem
        Dim mLVItem() As ListViewItem
        Dim bm() As Image

        Dim mView As Data.DataView

        Dim strAAr As String
        Dim strAl As String
        Dim dicAlbums As New Dictionary(Of String, String)
        Dim colFirstTracks As New Collection

        Dim mRow As Data.DataRow
        Dim sKey As String

        'Main active threaded function

        Try


            ' The data set must contain a table named Tracks with Album, URL and AlbumArtist
            ' columns. ToTable keeps the source table name, which is why the loop below can read
            ' ds.Tables("Tracks").
            mView = mPlayListToMake.Tables("Tracks").DefaultView
            'Sort view on the Album, which will be the group on the listview control
            mView.Sort = "Album"

            'Retrieve a data table with distinct fields of Album, URL, AlbumArtist
            ds.Tables.Add(mView.ToTable(True, "Album", "URL", "AlbumArtist"))

            'Now cycle through the rows and come up with the total album list based on the album name and album artist
            For Each mRow In ds.Tables("Tracks").Rows
                ' Null fields become empty strings, so a row with an album but no artist is still
                ' kept.
                If mRow.Item("Album") IsNot System.DBNull.Value Then
                    strAl = mRow.Item("Album")
                Else
                    strAl = ""
                End If
                If mRow.Item("AlbumArtist") IsNot System.DBNull.Value Then
                    strAAr = mRow.Item("AlbumArtist")
                Else
                    strAAr = ""
                End If
                ' A row is skipped when both fields are empty or when its album name is already in
                ' dicAlbums, so only the first row per album name is kept, whatever its artist.
                If strAAr = "" And strAl = "" Then
                    bSkipRow = True
                Else
                    bSkipRow = False
                End If
                ' Check if album is already in dictionary
                For Each sKey In dicAlbums.Keys
                    If strAl = sKey Then
                        bSkipRow = True
                    End If
                Next
                If bSkipRow = False Then

                    iAlbumCount += 1
                    ' Both arrays grow by one for each kept album, so an item's ImageIndex and its
                    ' image share the same position.
                    ReDim Preserve bm(iAlbumCount - 1), mLVItem(iAlbumCount - 1)

                    mLI = New ListViewItem
                    mLI.Text = strAl
                    mLI.SubItems.Add(strAAr)
                    mLI.ImageIndex = iAlbumCount - 1
                    ' The Tag is album plus artist with no separator, the same key that is passed
                    ' to GetAlbumArt.
                    mLI.Tag = strAl & strAAr

                    'add item to array for quicker addition back into listview
                    mLVItem(iAlbumCount - 1) = mLI

                    'Create album art bitmap that will be used to create an image list for the main listview
                    bm(iAlbumCount - 1) = CreatePictureFromURL(GetAlbumArt(mRow.Item("URL"), "", strAl & strAAr, True), "", strAAr, strAl)

                    'Add album to dictionary
                    dicAlbums.Add(strAl, strAAr)

                End If
            Next

        Catch ex As Exception
            'Skip error for now and deal with it later.
            strError = ex.Message
        End Try

           ' The callback runs even after an exception and receives whatever was built so far. If
           ' no row was kept, both arrays are still Nothing and the count is zero.
           Me.CallBackMethod.Invoke(iAlbumCount, strError, mLVItem, bm, Threading.Thread.CurrentThread.Name)

    End Sub


    ''' <summary>
    ''' Runs the stored query against the database and turns each returned row into a list item and
    ''' a cover image, indexed in row order.
    ''' </summary>
    Sub AlbumSearch()
        Dim strAAr As String
        Dim strAl As String
        Dim mLI As ListViewItem
        Dim mLVItem() As ListViewItem
        Dim dicAlbums As New Dictionary(Of String, String)
        Dim bm() As Image
        Dim iIndexCount As Integer = 0
        Dim strError As String = ""
        Dim oledb As System.Data.OleDb.OleDbConnection
        Dim oleAD As System.Data.OleDb.OleDbDataAdapter
        Dim mRow As Data.DataRow
        Dim iAlbumCount As Integer = 0
        'Search and retrieve the Albums
        Try

            ' A fresh data set replaces the one given to the constructor.
            mPlayListToMake = New Data.DataSet("Tracks")
            oledb = New System.Data.OleDb.OleDbConnection(strConn)
            oleAD = New Data.OleDb.OleDbDataAdapter(QueryAttrs, oledb)
            ' At most iMax rows are loaded starting from row zero. If iMax is zero, Fill does not
            ' limit the rows.
            oleAD.Fill(mPlayListToMake, 0, iMax, "Tracks")
            oledb.Close()
            oledb.Dispose()
            oleAD.Dispose()
            iAlbumCount = mPlayListToMake.Tables("Tracks").Rows.Count

        Catch ex As Exception

            strError = ex.Message

        End Try

        ' When the query failed or returned nothing, iAlbumCount is zero, so ReDim(-1) makes empty
        ' arrays rather than Nothing.
        ReDim bm(iAlbumCount - 1)
        ReDim mLVItem(iAlbumCount - 1)
        ' The table is missing if Fill threw before creating it, and in that case the loop is
        ' skipped.
        If mPlayListToMake.Tables.Contains("Tracks") Then
        For Each mRow In mPlayListToMake.Tables("Tracks").Rows
            If mRow.Item("Album") IsNot System.DBNull.Value Then
                strAl = mRow.Item("Album")
            Else
                strAl = ""
            End If

            ' The query has to supply columns named Album, FirstOfAlbumArtist and FirstOfURL,
            ' because they are read by these exact names.
            If mRow.Item("FirstOfAlbumArtist") IsNot System.DBNull.Value Then
                strAAr = mRow.Item("FirstOfAlbumArtist")
            Else
                strAAr = ""
            End If
            ' Keyed by album name, and this Add is outside the Try, so the query is expected to
            ' return each album once.
            dicAlbums.Add(strAl, strAAr)

            'Create album art bitmap that will be used to create and image list for the main listview.
            bm(iIndexCount) = CreatePictureFromURL(GetAlbumArt(mRow.Item("FirstOfURL"), "", strAl & strAAr, True), "", strAAr, strAl)

            mLI = New ListViewItem
            mLI.Text = strAl
            mLI.SubItems.Add(strAAr)
            mLI.Tag = strAl & strAAr
            ' iIndexCount matches the row position, keeping the item and its image in step.
            mLI.ImageIndex = iIndexCount

            'add item to array for quicker addition back into listview
            mLVItem(iIndexCount) = mLI

            iIndexCount += 1

        Next
        End If

          ' The count passed is the number of rows, which equals the length of both arrays.
          Me.CallBackMethod.Invoke(iAlbumCount, strError, mLVItem, bm, Threading.Thread.CurrentThread.Name)

    End Sub
End Class

Public Class Suggestions

    Private CallBackMethod As SuggestCallBack
    ''' <summary>
    ''' Supplies the title, artist, genre and release year that the suggestion queries match
    ''' against.
    ''' </summary>
    Private mTag As GeneralFunctions.Tags

    Sub New(ByVal m_Tag As GeneralFunctions.Tags, ByVal cb As SuggestCallBack)
        MyBase.New()

        Me.CallBackMethod = cb
        Me.mTag = m_Tag
    End Sub

    ''' <summary>
    ''' Runs five queries in turn (video, artist, genre, year, general). For each query that has
    ''' results, it adds a green header item followed by up to three track items tagged with the
    ''' category.
    ''' </summary>
    Sub RetrieveSuggestions()
        Dim oledb As System.Data.OleDb.OleDbConnection
        Dim oleAD As System.Data.OleDb.OleDbDataAdapter

        Dim mRow As Data.DataRow
        Dim iTracksCount As Integer
        Dim iMax As Integer
        Dim iSugIDX As Integer
        Dim mLI As ListViewItem
        Dim mLVItem As New List(Of ListViewItem)

        Dim iTracks() As Integer

        Dim mData As Data.DataSet
        Dim r As New Random()
        Dim strError As String = ""

        'Basic play initial suggestions

        iTracksCount = 0

        ' Caps every Fill at 100 rows, the same as the TOP 100 in the specific queries.
        iMax = 100
        ' Returns three tracks rated at least 50, ordered by an expression that mixes each ID with
        ' a number drawn on every call, so the order changes between calls.
        Dim strVideoSugBase As String = "SELECT TOP 3 Rnd([ID]),* FROM [Tracks] WHERE [UserEffectiveRating] >=50 ORDER BY Rnd(-1*[ID]*" & r.Next & ")"

        Dim strVideoSugYear As String = "SELECT TOP 100 * FROM [Tracks] WHERE [ReleaseYear] = ? ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        Dim strVideoSugArtist As String = "SELECT TOP 100 * FROM [Tracks] WHERE [Artist] = ? ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        Dim strVideoSugGenre As String = "SELECT TOP 100 * FROM [Tracks] WHERE [Genre] = ? ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        ' OleDb parameters are positional, so the first ? receives the title pattern and the
        ' second ? receives the artist pattern. Both are compared against Title.
        Dim strVideoSugTitle As String = "SELECT TOP 100 * FROM [Tracks] WHERE [MediaType]=""video"" AND ([Title] LIKE ? OR [Title] LIKE ?) ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"

        Try

            oledb = New System.Data.OleDb.OleDbConnection(strConn)
            mData = New Data.DataSet("Tracks")

            'Search for a music video
            oleAD = New Data.OleDb.OleDbDataAdapter(strVideoSugTitle, oledb)
            ' The parameter names are only labels, and the order of the AddWithValue calls decides
            ' which ? each value fills.
            oleAD.SelectCommand.Parameters.AddWithValue("@Title", "%" & mTag.Title.ToString & "%")
            oleAD.SelectCommand.Parameters.AddWithValue("@Artist", "%" & mTag.Artist.ToString & "%")
            oleAD.Fill(mData, 0, iMax, "Tracks")
            iTracksCount = mData.Tables("Tracks").Rows.Count

            If iTracksCount > 0 Then
                mLI = New ListViewItem
                mLI.Text = "  Video Suggestions"
                mLI.ForeColor = System.Drawing.Color.LightGreen
                mLVItem.Add(mLI)

                ' The count requested is 3 when more than two rows came back, otherwise the row
                ' count itself. The first two arguments bound the row indices, 0 to iTracksCount -
                ' 1.
                iTracks = RandomNumbers(iTracksCount - 1, 0, CInt(IIf(iTracksCount > 2, 3, iTracksCount)), True) 'If 2 and below, display all

                For iSugIDX = 0 To iTracks.GetUpperBound(0)
                    mRow = mData.Tables("Tracks").Rows(iTracks(iSugIDX))
                    mLI = New ListViewItem
                    mLI = MakeLvItem(mRow)
                    mLI.SubItems.Add("Video")
                    mLVItem.Add(mLI)
                Next
            End If

            'Search for Artist

            mData = New Data.DataSet
            oleAD = New Data.OleDb.OleDbDataAdapter(strVideoSugArtist, oledb)
            oleAD.SelectCommand.Parameters.AddWithValue("@Artist", mTag.Artist.ToString)
            oleAD.Fill(mData, 0, iMax, "Tracks")
            iTracksCount = mData.Tables("Tracks").Rows.Count


            ' Needs at least two matches, unlike the other categories.
            If iTracksCount > 1 Then
                mLI = New ListViewItem
                mLI.Text = "  Same Artist Suggestions"
                mLI.ForeColor = System.Drawing.Color.LightGreen
                mLVItem.Add(mLI)

                iTracks = RandomNumbers(iTracksCount - 1, 0, CInt(IIf(iTracksCount > 2, 3, iTracksCount)), True) 'If 2 and below, display all

                For iSugIDX = 0 To iTracks.GetUpperBound(0)
                    mRow = mData.Tables("Tracks").Rows(iTracks(iSugIDX))
                    mLI = New ListViewItem
                    mLI = MakeLvItem(mRow)
                    mLI.SubItems.Add("Artist")
                    mLVItem.Add(mLI)
                Next
            End If

            'Search for Genre

            mData = New Data.DataSet
            oleAD = New Data.OleDb.OleDbDataAdapter(strVideoSugGenre, oledb)
            oleAD.SelectCommand.Parameters.AddWithValue("@Genre", mTag.Genre.ToString)
            oleAD.Fill(mData, 0, iMax, "Tracks")
            iTracksCount = mData.Tables("Tracks").Rows.Count

            If iTracksCount > 0 Then
                mLI = New ListViewItem
                mLI.Text = "  Same Genre Suggestions"
                mLI.ForeColor = System.Drawing.Color.LightGreen
                mLVItem.Add(mLI)

                iTracks = RandomNumbers(iTracksCount - 1, 0, CInt(IIf(iTracksCount > 2, 3, iTracksCount)), True) 'If 2 and below, display all

                For iSugIDX = 0 To iTracks.GetUpperBound(0)
                    mRow = mData.Tables("Tracks").Rows(iTracks(iSugIDX))
                    mLI = New ListViewItem
                    mLI = MakeLvItem(mRow)
                    mLI.SubItems.Add("Genre")
                    mLVItem.Add(mLI)
                Next
            End If

            'Search for Year

            oleAD = New Data.OleDb.OleDbDataAdapter(strVideoSugYear, oledb)
            ' The year is bound as text, whatever its type on the tag.
            oleAD.SelectCommand.Parameters.AddWithValue("@ReleaseYear", mTag.ReleaseYear.ToString)
            mData = New Data.DataSet
            oleAD.Fill(mData, 0, iMax, "Tracks")
            iTracksCount = mData.Tables("Tracks").Rows.Count


            If iTracksCount > 0 Then
                mLI = New ListViewItem
                mLI.Text = "  Same Year Suggestions"
                mLI.ForeColor = System.Drawing.Color.LightGreen
                mLVItem.Add(mLI)

                iTracks = RandomNumbers(iTracksCount - 1, 0, CInt(IIf(iTracksCount > 2, 3, iTracksCount)), True) 'If 2 and below, display all

                For iSugIDX = 0 To iTracks.GetUpperBound(0)
                    mRow = mData.Tables("Tracks").Rows(iTracks(iSugIDX))
                    mLI = New ListViewItem
                    mLI = MakeLvItem(mRow)
                    mLI.SubItems.Add("Year")
                    mLVItem.Add(mLI)
                Next
            End If

            'Search General

            mData = New Data.DataSet("Tracks")
            ' This header is added even when the general query returns no rows.
            mLI = New ListViewItem
            mLI.Text = "  General Suggestions"
            mLI.ForeColor = System.Drawing.Color.LightGreen
            mLVItem.Add(mLI)
            oleAD = New Data.OleDb.OleDbDataAdapter(strVideoSugBase, oledb)
            oleAD.Fill(mData, 0, iMax, "Tracks")
            iTracksCount = mData.Tables("Tracks").Rows.Count


            ' Uses every returned row in order, because the query already limits and shuffles
            ' them.
            For iSugIDX = 0 To iTracksCount - 1
                mRow = mData.Tables("Tracks").Rows(iSugIDX)

                mLI = New ListViewItem
                mLI = MakeLvItem(mRow)
                mLI.SubItems.Add("General")
                mLVItem.Add(mLI)

            Next

            oledb.Close()
            oledb.Dispose()

        Catch ex As Exception

            strError = ex.Message

        End Try
          ' The count includes the header items as well as the track items.
          Me.CallBackMethod.Invoke(mLVItem.Count, strError, mLVItem, Threading.Thread.CurrentThread.Name)

    End Sub

End Class
''' <summary>
''' Fetches the list of radio provider names on a worker and returns them through the callback
''' together with any error text.
''' </summary>
Public Class RadioChannels
    Private CallBackMethod As RadioChannelsCallBack
    Private _list As Channels
    Private _ErrorMessage As String = ""

    ''' <summary>
    ''' Holds the channel entries in a public list. Add only appends, so duplicate names are kept.
    ''' </summary>
    Public Class Channels
        Public Items As New List(Of ChannelInfo)

        Public Sub Add(ByVal chan As ChannelInfo)
            Items.Add(chan)
        End Sub

    End Class

    ''' <summary>
    ''' One provider entry. Only Name is set here, and the page counters and retrieval date keep
    ''' their defaults.
    ''' </summary>
    Public Class ChannelInfo
        Public Name As String = ""
        Public CurPage As Integer = 0
        Public NextPage As Integer = 0
        Public LastRetrieval As Date = Nothing
        Public Sub New(ByVal strName As String)
            Name = strName
        End Sub


        ''' <summary>
        ''' Returning the name lets list controls show the provider name when they display the
        ''' object.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    Sub New(ByVal cb As RadioChannelsCallBack)

        ' The New method is called when the instance is created.
        ' Note: If your class inherits from another, then it's necessary to call
        ' the mybase.new method which represents the new stub of
        ' the base class being used.
        MyBase.New()
        CallBackMethod = cb

    End Sub

    ''' <summary>
    ''' Creates a new Channels list and fills it with one entry per provider name, in the order the
    ''' provider list returns them.
    ''' </summary>
    Sub GetChannels()
        'Method to get the list of radio providers
        Dim rs As AVMMRadio.RadioStations
        Try
            rs = New AVMMRadio.RadioStations
            _list = New Channels
            For Each strname As String In rs.GetProviders
                _list.Add(New ChannelInfo(strname))

            Next

        Catch ex As Exception
            ' A line break is appended to the error text. If the failure came after the list was
            ' created, the list keeps the entries added so far.
            _ErrorMessage = ex.Message & ControlChars.CrLf
        End Try
        ' Always invoked, even on failure, so the caller may receive a partial list or Nothing.
        Me.CallBackMethod.Invoke(_list, _ErrorMessage)

    End Sub
End Class

''' <summary>
''' Collects completion strings for the search text: first from the local Tracks table, and from the
''' web service only when the local search found nothing.
''' </summary>
Public Class GoogleSuggest
    Private _matches As New List(Of String)
    Private _searchText As String = ""
    Private _callback As GoogleSuggestCallBack
    Sub New(ByVal SearchText As String, ByVal cb As GoogleSuggestCallBack)
        MyBase.New()
        _searchText = SearchText
        _callback = cb
    End Sub
    ''' <summary>
    ''' Runs three prefix searches (artist, title, and artist-or-title) into one table, then turns
    ''' each row into an "artist title" string and adds it to _matches if it is not already there.
    ''' </summary>
    Private Sub GetLocalSuggestions()

        Dim oledb As Data.OleDb.OleDbConnection
        Dim oleADArtists As Data.OleDb.OleDbDataAdapter
        Dim oleADTitles As Data.OleDb.OleDbDataAdapter
        Dim oleADAll As Data.OleDb.OleDbDataAdapter
        Dim oleADAll_MusicVideo As Data.OleDb.OleDbDataAdapter

        Dim mData As New Data.DataSet("Tracks")
        Dim strError As String = ""
        Dim iTracksCount As Integer = 0
        Dim strArtist As String = ""
        Dim strTitle As String = ""
        Dim strArtistTitles As String
        Dim strArtistQuery As String
        Dim strTitleQuery As String
        Dim strAllQuery As String
        Dim strAllQuery_MusicVideo As String
        Dim mRow As Data.DataRow
        Try
            ' The trimmed text is written back to the field, so any later web request also uses
            ' it.
            _searchText = _searchText.Trim
            strArtistQuery = "SELECT TOP 3 [Artist],[UserEffectiveRating] FROM [Tracks] WHERE [Artist] Like ? ORDER BY [PlayCount] DESC, [UserEffectiveRating] DESC"
            strTitleQuery = "SELECT TOP 3 [Title],[UserEffectiveRating] FROM [Tracks] WHERE [Title] Like ? ORDER BY [PlayCount] DESC, [UserEffectiveRating] DESC"
            strAllQuery = "SELECT TOP 10 [Artist],[Title],[UserEffectiveRating] FROM [Tracks] WHERE ([Artist] Like ? OR [Title] Like ? OR [Artist] & ' ' & [Title] Like ? ) ORDER BY [PlayCount] DESC, [UserEffectiveRating] DESC"

            strAllQuery_MusicVideo = "SELECT TOP 5 [Artist],[Title],[UserEffectiveRating] FROM [Tracks] WHERE ([Artist] Like ? OR [Title] Like ? OR [Artist] & ' ' & [Title] Like ? ) ORDER BY [UserEffectiveRating] DESC"
            oledb = New Data.OleDb.OleDbConnection(strConn)

            oleADArtists = New Data.OleDb.OleDbDataAdapter(strArtistQuery, oledb)
            ' A trailing % makes this a starts-with match. For example, "beat" matches "Beatles".
            oleADArtists.SelectCommand.Parameters.AddWithValue("@Artist", _searchText & "%")
            oleADArtists.Fill(mData, 0, 3, "Tracks")
            oleADTitles = New Data.OleDb.OleDbDataAdapter(strTitleQuery, oledb)
            oleADTitles.SelectCommand.Parameters.AddWithValue("@Title", _searchText & "%")
            ' Although the query asks for TOP 3, only one title row is kept.
            oleADTitles.Fill(mData, 0, 1, "Tracks")

            oleADAll = New Data.OleDb.OleDbDataAdapter(strAllQuery, oledb)
            oleADAll.SelectCommand.Parameters.AddWithValue("@Artist", _searchText & "%")
            oleADAll.SelectCommand.Parameters.AddWithValue("@Title", _searchText & "%")
            ' The third ? is compared against Artist and Title joined with a space, so text that
            ' runs across both fields can still match.
            oleADAll.SelectCommand.Parameters.AddWithValue("@ArtistTitle", _searchText & "%")
            oleADAll.Fill(mData, 0, 10, "Tracks")
            oledb.Close()
            oledb.Dispose()
            oleADArtists.Dispose()
            oleADTitles.Dispose()
            oleADAll.Dispose()
            ' All three results share the Tracks table. Fill adds any missing columns, so rows
            ' from the artist query have a null Title and rows from the title query have a null
            ' Artist.
            iTracksCount = mData.Tables("Tracks").Rows.Count
            If iTracksCount > 0 Then
                For Each mRow In mData.Tables("Tracks").Rows
                    If mRow.IsNull("Artist") Then
                        strArtist = ""
                    Else
                        strArtist = StripTitle(mRow.Item("Artist"))
                    End If
                    If mRow.IsNull("Title") Then
                        strTitle = ""
                    Else
                        strTitle = StripTitle(mRow.Item("Title"))
                    End If
                    ' Trim removes the separating space when one side is empty. For example, an
                    ' artist-only row gives just the artist name.
                    strArtistTitles = strArtist & " " & strTitle
                    strArtistTitles = strArtistTitles.Trim
                    If Not _matches.Contains(strArtistTitles) Then
                        _matches.Add(strArtistTitles)
                    End If
                Next
            End If
        Catch ex As Threading.ThreadAbortException
            ' On a thread abort the objects are disposed here. The runtime raises the abort again
            ' once this handler ends.
            If mData IsNot Nothing Then
                mData.Dispose()
            End If
            If oledb IsNot Nothing Then
                oledb.Dispose()
            End If
            If oleADArtists IsNot Nothing Then
                oleADArtists.Dispose()
            End If
            If oleADTitles IsNot Nothing Then
                oleADTitles.Dispose()
            End If
            If oleADAll IsNot Nothing Then
                oleADAll.Dispose()
            End If
            If oleADAll_MusicVideo IsNot Nothing Then
                oleADAll_MusicVideo.Dispose()
            End If
        Catch ex As Exception
            strError = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Clears the previous matches, fills them from the local library and/or the web depending on
    ''' settings, and passes the list to the callback.
    ''' </summary>
    Public Sub GetSuggestions()
        Dim strResponse As String
        Dim encType As Text.Encoding
        Dim oMatch As Text.RegularExpressions.Match
        Dim regex As Text.RegularExpressions.Regex
        Dim oStream As IO.Stream
        Dim oReq As Net.WebRequest
        Dim oWebResponse As Net.WebResponse
        Dim oReader As IO.StreamReader

        ' With empty text it returns without calling the callback.
        If _searchText.Length = 0 Then Exit Sub

        _matches.Clear()

        If My.Settings.SearchWhenTypingFromLocal Then
            GetLocalSuggestions()
        End If
        If My.Settings.SearchWhenTypingFromInternet Then
            ' The web is only queried when the local search is off or found nothing.
            If _matches.Count = 0 Then
                Dim url As String = "http://suggestqueries.google.com/complete/search?hl=en&ds=yt&client=youtube&hjson=t&jsonp=results&q=" & System.Web.HttpUtility.UrlEncode(_searchText) & " &cp=11"
                strResponse = ""

                Try
                    oReq = Net.WebRequest.Create(url)
                    oWebResponse = oReq.GetResponse
                    oStream = oWebResponse.GetResponseStream
                    encType = System.Text.Encoding.GetEncoding("utf-8")
                    oReader = New IO.StreamReader(oStream, encType)
                    ' The reply is wrapped as results(...). This removes the wrapper and any outer
                    ' parentheses.
                    strResponse = oReader.ReadToEnd().Replace("results(", "").Trim("()".ToCharArray)
                    ' Drops everything up to the first comma, which is the echoed query, so only
                    ' the suggestions are left.
                    strResponse = strResponse.Substring(strResponse.IndexOf(",") + 1)
                    ' Matches each double-quoted string, allowing backslash escapes inside it.
                    regex = New Text.RegularExpressions.Regex("""(?:[^\\""]+|\\.)*""", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Compiled)
                    oMatch = regex.Match(strResponse)
                    Do While oMatch.Success
                        ' A match includes its two quote characters, so only suggestions longer
                        ' than the search text are kept. For search "abc", "abcd" with quotes is
                        ' length 6, which is more than 5, so it is kept. "abc" with quotes is
                        ' length 5, so it is dropped.
                        If oMatch.ToString.Length > _searchText.Length + 2 Then
                            _matches.Add(oMatch.ToString.Trim(Chr(34)))
                        End If
                        oMatch = oMatch.NextMatch
                    Loop

                    oReader.Dispose()

                Catch ex As Exception
                    'eat exception for now. I do not want to check for a valid internet connection
                Finally
                    ' Runs whether the request succeeded or failed, releasing the reader and
                    ' closing the response.
                    If oReader IsNot Nothing Then oReader.Dispose()
                    If oWebResponse IsNot Nothing Then oWebResponse.Close()
                End Try

            End If
        End If

        ' The callback receives the same list object that this instance keeps and clears on the
        ' next call.
        _callback.Invoke(_matches)
    End Sub

End Class
