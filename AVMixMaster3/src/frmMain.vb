' Declares the main form's designer-side half: the Dispose override that releases the designer's
' component container, the WithEvents control fields that the form's event handlers bind to, a
' user32 SendMessage import, and private state for window sizing and moving, list filtering,
' redraw suppression, folder watching, playlist dragging and a background search thread. Every
' field here is only declared; values are assigned and read by code outside this file.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Web
Imports Bass.Net
Imports Google.GData.Extensions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits GradientForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose, since during finalization the
        ' managed objects it holds may already be gone, and it stays Nothing unless the designer
        ' created components that need it, hence the null test.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not disposing is true, so the form's own handle and
        ' resources are released on both the explicit and the finalizer path.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents is what lets handler methods attach to these controls through Handles clauses;
    ''' Friend makes them reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents plbtnAutoFill As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents popup As PopupNotifier
    Friend WithEvents lblMainSettings As System.Windows.Forms.Label
    Friend WithEvents lblMainKiosk As System.Windows.Forms.Label
    Friend WithEvents panelSearchInfo_Suggest As System.Windows.Forms.Button
    Friend WithEvents btnMixerPartyMode As System.Windows.Forms.Button
    Friend WithEvents btnMixerGapless As System.Windows.Forms.Button
    Friend WithEvents btnMixerSingleMode As System.Windows.Forms.Button
    Friend WithEvents panelInfo_Picture As System.Windows.Forms.PictureBox
    Friend WithEvents panelInfo_GoButton As System.Windows.Forms.Button
    Friend WithEvents picFader As System.Windows.Forms.PictureBox
    Friend WithEvents panelOptions As System.Windows.Forms.Panel
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents tsOptions As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Uses a custom content panel type instead of the standard ToolStripContentPanel, so the
    ''' toolstrip area's appearance comes from that class.
    ''' </summary>
    Friend WithEvents ContentPanel As TransparentToolStripContentPanel
    Friend WithEvents tsMain_AddMedia As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsMainAddFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMainAddFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMainAddNewFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsFullFolderScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMediaIntegrityCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBigButtons As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMain_Settings As System.Windows.Forms.ToolStripButton
    Friend WithEvents picOptionsClose As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMediaResetPlayCounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsPLRemoveAll As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents RemoveCompletePlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveSelectedItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMediaResetAutoRatings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMainImportWMP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMixerSampler As System.Windows.Forms.Button
    Friend WithEvents MediaFilesManager1 As MediaFilesManager
    Friend WithEvents tsMain_MediaManager As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents IntegrityCheckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnKeepPlaylist As System.Windows.Forms.PictureBox
    Friend WithEvents btnRemovePlaylist As System.Windows.Forms.PictureBox
    Friend WithEvents lblAutoFillGenre As System.Windows.Forms.Label
    Friend WithEvents contextAutoFill As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefreshPlaylist As System.Windows.Forms.PictureBox
    Friend WithEvents FlowLayoutSongInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkAutoFillIncludeYoutube As System.Windows.Forms.CheckBox

#Region "Declarations"

    '-------- WFE DIRTY FIX FOR CUSTOM CONTROLS ON TOOLSTRIPS ---------------------------------
    <DllImport("User32", EntryPoint:="SendMessage", PreserveSig:=False)> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As UInt32, ByRef lParam As UInt32) As IntPtr
    End Function


    'Form Resize
    Dim frmOffsetX As Integer
    ''' <summary>
    ''' A Dim at class level is Private by default, so these size and offset fields are visible only
    ''' inside frmMain.
    ''' </summary>
    Dim frmOffsetY As Integer
    Dim frmWidth As Integer
    Dim frmHeight As Integer
    Dim frmLastWidth As Integer
    Dim frmLastHeight As Integer

    ''' <summary>
    ''' A Rectangle is a value type, so this field starts as an empty rectangle at 0,0 until it is
    ''' assigned.
    ''' </summary>
    Dim frmRectangle As Rectangle


    ''' <summary>
    ''' Holds a split distance, size and location as plain values; copying them out does not track
    ''' later changes to the form.
    ''' </summary>
    Dim curSplitDistance As Integer
    Dim curFormSize As Size
    Dim curFormLocation As Point

    ''' <summary>
    ''' The array starts as Nothing and has no length until it is ReDim'ed or assigned, so code
    ''' reading it must check for that first.
    ''' </summary>
    Private arLVItems() As ListViewItem 'For filtering
    Private paintFrozen As Integer
    ''' <summary>
    ''' 11 is the standard Win32 value of WM_SETREDRAW, the message whose wParam turns a window's
    ''' redrawing off (0) or back on (nonzero) when sent through the imported SendMessage.
    ''' </summary>
    Private Const WM_SETREDRAW As Integer = 11
    ''' <summary>
    ''' Both start at their defaults, Point.Empty and False, until a mouse handler sets them.
    ''' </summary>
    Private m_CursorOffset As Point
    Private m_Moving As Boolean

    Private cCurrentSelectedTrack As GeneralFunctions.Tags

    ''' <summary>
    ''' Declared without WithEvents, so Handles clauses cannot bind to it; its change events must be
    ''' wired with AddHandler once an instance is created.
    ''' </summary>
    Private WatchFolder As FileSystemWatcher
    Private MonitorFoldersFound As String

    'Autofill

    'Registration check

    'Update Check

    'Move lvPlaylist items
    Dim moveCursor As Cursor
    ''' <summary>
    ''' Starts as Nothing until a drag begins and assigns it, so any comparison against it must
    ''' allow for that.
    ''' </summary>
    Private dragInitiator As String

    'Extended Search
    Private ExtSearchThread As System.Threading.Thread

    'MCE REMOTE

    Private fSamples As frmSamples


#End Region


End Class
