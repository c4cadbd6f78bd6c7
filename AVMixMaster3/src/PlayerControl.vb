' Declares the state and designer-owned controls of one media player deck, built as a WinForms
' user control. The controls include a VU meter, a video picture box, a countdown label, speed,
' pitch and volume buttons, a gain slider and a context menu for inserting, removing and resetting
' markers. The constructor builds the controls through InitializeComponent, and Dispose releases
' the designer's component container before the base control. The fields hold BASS stream handles,
' byte positions, effect parameters and delegates for native callbacks. The events let the owning
' form react to loading, ending, fades, searches and video playback.
Imports System.ComponentModel

Imports Un4seen.Bass
Imports Un4seen.Bass.Misc
Imports Un4seen.Bass.Utils
Imports Un4seen.Bass.AddOn.Fx
Imports Un4seen.Bass.AddOn.Tags
Imports Un4seen.Bass.AddOn.Enc
Imports Un4seen.Bass.AddOn.Mix

Imports System.Threading
Imports WMPLib
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PlayerControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Visual Basic runs the field initializers, such as the timer, the float mode and the callback
    ''' delegates, after the base constructor and before InitializeComponent, so they are ready when
    ''' the controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl-Überschreibungen löschen die Komponentenliste.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when Dispose runs from the finalizer, where managed objects must not
        ' be touched. components stays Nothing when the designer added no component that needs
        ' disposal.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call is made in every case, so the UserControl releases its handle and child
        ' controls even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Private Const WS_EX_TRANSPARENT As Short = &H20S
    Friend WithEvents ledLeft As LEDMeterLIB.VuMeter
    Friend WithEvents picVideo As System.Windows.Forms.PictureBox
    Friend WithEvents lblCountDown As System.Windows.Forms.Label
    Friend WithEvents panelActive As System.Windows.Forms.Panel
    Friend WithEvents btnSpeedPlus As System.Windows.Forms.Button
    Friend WithEvents btnPitchPlus As System.Windows.Forms.Button
    Friend WithEvents btnSpeedMinus As System.Windows.Forms.Button
    Friend WithEvents btnPitchMinus As System.Windows.Forms.Button
    Friend WithEvents btnVolumeMinus As System.Windows.Forms.Button
    Friend WithEvents btnVolumePlus As System.Windows.Forms.Button
    Friend WithEvents btnGainReset As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbGain As EConTech.Windows.MACUI.MACTrackBar
    Friend WithEvents contextMarkers As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertCueMarkerMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertFadeOutMarkerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertEndMarkerPermanentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertMixInMarkerPermanentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertMixOutMarkerPermanentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveMarkersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResetMarkersToDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private iPlayerID As Integer = 0
    Private iPlayMode As Integer = 1
    Private bIsActive As Boolean = False
    Private sCurMedia As WMPLib.IWMPMedia = Nothing
    Public Event RequiresFade As RequiresFadeEventHandler
    Public Event MediaEnded As MediaEndedEventHandler
    Public Event MediaLoaded As MediaLoadedEventHandler
    Public Event SearchArtist As SearchArtistEventHandler
    Public Event SearchTitle As SearchTitleEventHandler
    Public Event SearchAlbum As SearchAlbumEventHandler
    Public Event SearchGenre As SearchGenreEventHandler
    Public Event SearchYear As SearchYearEventHandler
    Public Event SearchBPM As SearchBPMEventHandler
    Public Event SearchSuggestEvent As SearchSuggestEventEventHandler
    Public Event PlayerIsPlaying As PlayerIsPlayingEventHandler
    Public Event YouTubeStart As YouTubeStartEventHandler
    Public Event YouTubeStop As YouTubeStopEventHandler
    Public Event YouTubePause As YouTubePauseEventHandler
    Public Event YouTubePlay As YouTubePlayEventHandler
    Public Event YouTubePosChange As YouTubePosChangeEventHandler
    Public Event FillNextPlayer As FillNextPlayerEventHandler

    Friend bMediaEnded As Boolean = False
    Dim bSoundRedirect As Boolean = False
    ''' <summary>
    ''' BASS identifies streams by Integer handles and uses 0 for no handle, so these start out
    ''' empty.
    ''' </summary>
    Dim strm As Integer = 0
    Dim istream As Integer = 0
    Dim iBeatStream As Integer = 0
    Dim RetVal As Integer = 0

    ''' <summary>
    ''' The positions are Long because BASS reports stream positions and lengths as 64-bit byte
    ''' counts. The fields without an initializer also start at 0.
    ''' </summary>
    Dim endpos As Long = 0
    Dim markerpos As Long = 0
    Dim beginposOfficial As Long = 0
    Dim endposOfficial As Long = 0
    Dim beginpos As Long = 0
    Dim cuepos As Long = 0
    Dim lengthp As Long
    Dim iFadePos As Long
    Dim iFadeOutPos As Long
    Dim iFadeInPos As Long

    Dim IsYoutube As Boolean = False

    ''' <summary>
    ''' The BASS timer is declared WithEvents with a 150 ms interval, so any Tick handler on it runs
    ''' about 6 to 7 times per second.
    ''' </summary>
    Private WithEvents PlayerTimer As New Un4seen.Bass.BASSTimer(150)
    Dim WF As WaveForm

    Dim iVol As Integer = 0

    Public currentMedia As GeneralFunctions.Tags
    Public URL As String

    Public LoadFinished As Boolean = False
    Dim iSoundDevice As Integer = 1

    Dim mTag As GeneralFunctions.Tags
    Dim pTag As GeneralFunctions.Tags

    Dim mCountDown As String

    Dim WMPActive As Boolean = False

    ''' <summary>
    ''' The Un4seen BPMCounter is created for a 100 ms update period and a 44100 Hz sample rate.
    ''' </summary>
    Dim _OldBPM As New BPMCounter(100, 44100)
    Dim bpmTapBeat As Boolean = False
    Dim bpmNeeded As Boolean = False
    Dim ibpm As Integer = 0
    Dim bAutoPlay As Boolean = False
    Dim bPartyModeEnabled As Boolean = False
    Dim bIsUserPaused As Boolean = False
    Dim bShowLevels As Boolean = True
    Dim bStartPlayOnLoad As Boolean = False

    Dim iCurPosInSeconds As Integer = 0

    Friend WithEvents fNewVideo As frmVideo
    Friend WithEvents fNewVideo2 As frmVideo
    Dim bIsVideo As Boolean = False

    Dim iPanelLinksLeft As Integer
    Dim iPanelLinksWidth As Integer

    Dim bFadeRequired As Boolean = False

    ''' <summary>
    ''' The SYNCPROC delegates are stored in fields rather than created inline. This keeps them
    ''' alive as long as the control, which native BASS code needs when it calls back into managed
    ''' code.
    ''' </summary>
    Private _FadeOutProc As SYNCPROC = New SYNCPROC(AddressOf FadeOutSync)
    Private _FadeOutSyncHandle As Integer
    Private _FadeStartProc As SYNCPROC = New SYNCPROC(AddressOf FadeStartSync)
    Private _FadeStartSyncHandle As Integer

    ' Set at once from the setting, since a deck may load media before its Load event (the queue dialog's preview).
    Private Bass_FloatMode As Integer = IIf(My.Settings.Player16Bit, BASSFlag.BASS_DEFAULT, BASSFlag.BASS_SAMPLE_FLOAT)

    Dim bNormalized As Boolean = False
    Dim dStartPlayTime As DateTime

    Dim ytPos As Integer = 0

    ''' <summary>
    ''' The damp and compressor parameter structures are created up front with their default values.
    ''' </summary>
    Dim _damp As New BASS_BFX_DAMP
    Dim _comp As New BASS_BFX_COMPRESSOR
    Dim _dampPrio As Integer = 3
    Dim _compPrio As Integer = 2
    ''' <summary>
    ''' These effect handles default to 0, the value BASS uses for no effect.
    ''' </summary>
    Dim _dampFx, _compFx, _flangerFx, _rotateFx, _swapFx, _gainFx, _echoFx As Integer
    Dim bFillNextRaised As Boolean = False

    Dim _visModified As New Visuals
    ''' <summary>
    ''' The flanger is built with a wet/dry mix of 0.8 and a speed of 0.05, and it applies to all
    ''' channels.
    ''' </summary>
    Dim _flanger As New BASS_BFX_FLANGER(0.8F, 0.05F, BASSFXChan.BASS_BFX_CHANALL)
    Dim _bpmProc As BPMPROC
    Dim _beatProc As BPMBEATPROC

    Dim _plm As DSP_PeakLevelMeter

    ''' <summary>
    ''' The video callback delegate is also kept in a field, so native code calling it does not
    ''' reach a collected delegate.
    ''' </summary>
    Dim VidProc As VIDEOPROC = New VIDEOPROC(AddressOf BassVideoProcedure)

    Dim bSizeBig As Boolean = False

    ''' <summary>
    ''' The start and end begin at -1, which lies outside any valid index or byte position. The zoom
    ''' distance starts at 5.
    ''' </summary>
    Dim _zoomStart As Integer = -1
    Dim _zoomStartBytes As Long = -1
    Dim _zoomEnd As Integer = -1
    Dim _zoomDistance As Single = 5.0F
    Dim _cued As Boolean = False

    ''' <summary>
    ''' The device latency is held both in bytes and in milliseconds, and both start at 0.
    ''' </summary>
    Dim _deviceLatencyBytes As Integer = 0
    Dim _zoomed As Boolean = False
    Dim _deviceLatencyMS As Integer = 0

    Dim DBThread As System.Threading.Thread
    Dim iSlideFactor As Integer = 0
    Dim TimeLapse As Integer = 0

End Class
