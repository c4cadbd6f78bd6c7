Imports System.ComponentModel
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports MRG.Controls.UI
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMediaListView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent creates and wires every designer control. Nothing here may reference
    ''' those fields before it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing unless something assigns a container, so the check avoids a
        ' NullReferenceException. When disposing is False the call comes from finalization, and
        ' managed members must not be touched then.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs in both cases, so the control's window handle and child controls
        ' are released even when there is no component container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are WithEvents fields. Assigning a different control to one of them detaches its
    ''' Handles-clause handlers from the old instance and attaches them to the new one. Setting one
    ''' to Nothing stops those events from being handled.
    ''' </summary>
    Friend WithEvents contextListViews As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents contextQueue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextQueueAsNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextPlayNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextPlayNow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents contextPreListen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents contextRating As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StarsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StarsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StarsToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StarsToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveRatingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditTagsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromSameArtistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WithSameTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromSameAlbumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromSameYearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WithSameGenreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SameTitleWithSameDurationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelSearchInfo As System.Windows.Forms.Panel
    Friend WithEvents panelSearchInfo_UserRating As AV_Mix_Master_3.UserRatings
    Friend WithEvents panelSearchInfo_picAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents panelSearchInfo_General As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Genre As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Year As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Artist As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_linkTitle As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_linkAlbumName As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripContainerSearch As System.Windows.Forms.ToolStripContainer
    Friend WithEvents txtSearchInfo As System.Windows.Forms.Label
    Friend WithEvents LoadingCircle1 As MRG.Controls.UI.LoadingCircle
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsSearchQueueCommands As System.Windows.Forms.ToolStrip
    Friend WithEvents tsSearchPlayNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearchPlayNow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearchQueueItUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearchQueueAsNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsSearchPreListen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearchTags As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearchCommands As System.Windows.Forms.ToolStrip
    Friend WithEvents tsSearchCommandsLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsSearchText As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsSearchCommandGo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearch_MediaLibrary As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearchCommandPreviousSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearchFavorites As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSuggest As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents SearchSuggestStars5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchSuggestStars4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSearch_FindYoutube As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InternetSuggestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChooseGenreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents panelSearchExtraInfo As System.Windows.Forms.Panel
    Friend WithEvents lblSearchExtraInfo As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanelSongInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents panelGoogleSuggestions As System.Windows.Forms.Panel
    Friend WithEvents lstGoogleSuggestions As System.Windows.Forms.ListBox
    Friend WithEvents picGoogleSuggestCancel As System.Windows.Forms.PictureBox
    Friend WithEvents lblSearchHelper As System.Windows.Forms.Label

#Region "Variables"
    Dim iPrevDist As Integer

    ''' <summary>
    ''' SendMessage is synchronous. It returns only after the target window procedure has handled
    ''' the message, so a call from a worker thread blocks until the UI thread pumps messages.
    ''' </summary>
    Private Declare Function SendMessage Lib "User32.dll" Alias "SendMessage" (ByVal Handle As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' ListView message codes are offsets from this base, &amp;H1000 = 4096.
    ''' </summary>
    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVM_SETICONSPACING As Integer = LVM_FIRST + 53

    'Note: There are two sets of data being stored in this class.  One is the active lvSearch
    'DataSet.  The second represents the DataSet saved with Previous Search button.
    Dim mCurSearchPlaylist As DataSet
    ''' <summary>
    ''' DataSet is a reference type. Assigning mCurSearchPlaylist here shares one object, so a later
    ''' change to the current search would also show up in the saved one unless a separate instance
    ''' is stored.
    ''' </summary>
    Dim mPreviousSearchPlaylist As DataSet         'Store the previous search DataSet to allow for PreviousSearch button
    Dim mAlbumSearchPlaylist As DataSet

    ''' <summary>
    ''' In VirtualMode the ListView asks for items by index, so every index below VirtualListSize
    ''' must be answerable from this array. An index past its end throws.
    ''' </summary>
    Dim lvVirtualCache() As ListViewItem     'Cache group used to hold data for the virtual listview
    Dim lvRandomList() As Integer            'Used to hold Random generated Index for lvVirtualCache
    Dim lvPreviousRandomList() As Integer    'Used to hold previous Random generated Index for lvVirtualCache
    Dim lvVirtualCachePointer As Integer
    Dim lvPreviousIndex As ListViewItem = Nothing
    Dim lvCurrentIndex As ListViewItem = Nothing
    Dim lvSort As Boolean = False
    Dim lvRandom As Boolean = False                 'Used as flag to see if random is turned on.
    Dim lvPreviousRandom As Boolean = False         'Used to know if move to previous item was a random selected item
    Dim lvSuggest As Boolean = False                'Used as flag to see if suggest is turned on
    ''' <summary>
    ''' The value is captured in local time when the control is constructed, not when a search
    ''' starts, until some code reassigns it.
    ''' </summary>
    Dim lvSearchStartDate As DateTime = Date.Now
    Dim sLastSortOrder As String = ""
    Dim sWHEREClause As String = ""                 'Used to store user input which allows repeats
    Dim bRegularSearchInProgress As Boolean = False 'Used to show that a Text Search has started
    ''' <summary>
    ''' A Windows Forms timer raises Tick through the message loop on the UI thread, so its handler
    ''' may touch controls directly. Ticks stop while the UI thread is blocked.
    ''' </summary>
    Private WithEvents tmrMouseDown As New Windows.Forms.Timer     'Used during mouse_down events
    ''' <summary>
    ''' Elapsed runs on a thread-pool thread unless SynchronizingObject is set, so any handler that
    ''' touches lvSearch or the search box must marshal back to the UI thread first. AutoReset
    ''' defaults to True, so once started it fires every 500 ms until it is stopped or AutoReset is
    ''' cleared. It does nothing until it is started.
    ''' </summary>
    Private WithEvents SearchTimer As New Timers.Timer(500)  'Used when user enters text in search box.  When the user stops typing, after 1/2 second lvSearch occurs

    'Autofill variables
    Dim afFillPlaylist As Boolean = False
    Dim lvAutoFillRandomList() As Integer    'Used to hold Random generated Index for Partial WHERE clause
    Dim bAutofill As Boolean = False


    'Search Assist Fields
    Dim AutoCompleteCollections As AutoCompleteStringCollection  'Used to hold auto suggestions to search text

    Dim m_SearchClicked As Boolean = False
    Public OSK_ID As Integer = 0


    'Callback to handle Reseting Search Field
    'Handles reverting search controls back to NORMAL (i.e. Invisible state)
    Public Event AutoFillRevert As AutoFillRevertEventHandler


    'Threaded Search Variables
    Dim SearchThread As Thread
    ''' <summary>
    ''' These delegates are created once per control, bound to this instance, and reused for every
    ''' search callback. Field initializers run before the constructor body, so they already exist
    ''' when InitializeComponent runs.
    ''' </summary>
    Dim lvSearchChangeNow As New SearchCallBack(AddressOf Me.SearchCompleted)
    Dim lvSearchTimedChangeNow As New SearchCallBack(AddressOf Me.SearchTimedCompleted)
    Dim searchTimerthread As Thread
    Dim searchTimerEnabled As Boolean = False
    Dim searchTimerText As String = ""

    Dim delSuggestSearchCompleted As New SuggestCallBack(AddressOf Me.SuggestSearchCompleted)
    Dim googleTimerThread As Thread  'Used for autocomplete suggestion text
    Dim moveCursor As Cursor

    'Add Album Handling
    Dim bAlbumSearch As Boolean = False
    Dim bMouseDown As Boolean = False
    Dim delAlbumSearchCompleted As New AlbumSearchCallBack(AddressOf Me.AlbumSearchCompleted)


    'Tree Cross-Thread Call
    Dim ExpandTreeNodeNow As New ExpandDelegate(AddressOf Me.TreeNodeExpandCompleted)

#End Region

End Class
