' Exposes the player control's state and a few playback actions to its host through properties and
' methods over the control's fields. Playback queries and seeking go to BASS through the stream
' handle held in strm. Volume and sound-device setters store the new value first, then apply it,
' discarding any exception. Seeking converts seconds to bytes for the channel's own format and
' keeps the target inside the stream.
Imports Un4seen.Bass
Imports System.Threading
Imports Un4seen.Bass.AddOn.Tags

Partial Public Class PlayerControl
    Inherits System.Windows.Forms.UserControl

#Region "Public Events"

#End Region

#Region "Public Variable Declarations"

    ' Timer object
    'Forms

#End Region

#Region "Public Methods Vars & Properties"

    Public ReadOnly Property IsUserPaused() As Boolean
        Get
            Return bIsUserPaused
        End Get
    End Property
    'Vista Check
    ''' <summary>
    ''' Determines if the operating system is vista or not
    ''' </summary>
    ''' <value>[true] if Operating System (Major) >= 6</value>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property IsVista() As Boolean
        Get
            ' Both conditions must hold, so Windows NT-family version 6.1 gives true and 5.1 gives
            ' false; a non-NT platform is false whatever its version.
            Return ((Environment.OSVersion.Platform = PlatformID.Win32NT) And (Environment.OSVersion.Version.Major >= 6))
        End Get
    End Property
    'Start Play on Load
    Public Property StartPlayOnLoad() As Boolean
        Get
            Return bStartPlayOnLoad
        End Get
        Set(ByVal value As Boolean)
            bStartPlayOnLoad = value
        End Set
    End Property
    'read only media tags
    Public ReadOnly Property MediaTags() As GeneralFunctions.Tags
        Get
            Return mTag
        End Get
    End Property
    'read only Channel
    Public ReadOnly Property BassChannel() As Integer
        Get
            Return strm
        End Get
    End Property
    'read only is video
    Public ReadOnly Property IsVideo() As Boolean
        Get
            Return bIsVideo
        End Get
    End Property
    'read only Fullscreen property
    Public ReadOnly Property IsFullScreen() As Boolean
        Get
            ' With no video window created the control reports windowed, so callers need not check
            ' for the form themselves.
            If Not fNewVideo Is Nothing Then
                If fNewVideo.IsFullScreen = True Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property IsFullScreenWindow2() As Boolean
        Get
            ' Same rule as IsFullScreen, applied to the second video window.
            If Not fNewVideo2 Is Nothing Then
                If fNewVideo2.IsFullScreen = True Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Get
    End Property
    'auto play
    Public Property IsAutoPlay() As Boolean
        Get
            Return bAutoPlay
        End Get
        Set(ByVal value As Boolean)
            bAutoPlay = value
        End Set
    End Property
    'party mode
    Public Property IsPartyMode() As Boolean
        Get
            Return bPartyModeEnabled
        End Get
        Set(ByVal value As Boolean)
            bPartyModeEnabled = value
        End Set
    End Property
    'read only is playing
    Public ReadOnly Property IsPlaying() As Boolean
        Get
            Dim retVal As Integer = 0

            ' BASS is asked first; if its channel is not playing, a YouTube item still counts as
            ' playing unless the user paused it.
            retVal = Bass.BASS_ChannelIsActive(strm)

            If retVal = BASSActive.BASS_ACTIVE_PLAYING Then
                Return True
            Else
                ' Without tags there is no way to tell a YouTube item, so the answer falls back to
                ' false.
                If Not mTag Is Nothing Then
                    If (Not bIsUserPaused) And mTag.IsYoutubeVideo Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If

        End Get
    End Property
    'read only Position
    Public ReadOnly Property GetPlayPosition() As Integer
        Get
            ' Both branches give the same result: the stored seconds counter only while the BASS
            ' channel is playing, and 0 when it is paused, stopped or stalled.
            If WMPActive Then
                Dim retVal As Integer = 0

                retVal = Bass.BASS_ChannelIsActive(strm)

                If retVal = BASSActive.BASS_ACTIVE_PLAYING Then
                    Return iCurPosInSeconds
                Else
                    Return 0
                End If
            Else
                Dim retVal As Integer = 0

                retVal = Bass.BASS_ChannelIsActive(strm)

                If retVal = BASSActive.BASS_ACTIVE_PLAYING Then
                    Return iCurPosInSeconds
                Else
                    Return 0
                End If
            End If
        End Get
    End Property
    'read only CoundDown
    Public ReadOnly Property CountDownValue() As String
        Get
            Return mCountDown
        End Get
    End Property
    'set the player Volume
    Public Property Volume() As Integer
        Get
            ' Each read refreshes iVol from GetVolume, so the cached value follows the real player
            ' volume.
            iVol = GetVolume()

            Return iVol
        End Get
        Set(ByVal value As Integer)
            ' iVol keeps the requested value even if SetVolume throws, because the exception is
            ' discarded.
            iVol = value
            Try
                SetVolume(iVol)
            Catch ex As Exception
            End Try

        End Set
    End Property
    ''' <summary>
    ''' This is used to update the volume track when global keys or key combinations are used
    ''' to adjust the volume.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub VolumeUpdate()

        Dim iPlayerVolume As Integer = GetVolume()
        ' Pulls the current player volume into the volume control after global keys have changed
        ' it.
        tbVolume.Value = iPlayerVolume

    End Sub
    'set SoundDevice Device
    Public Property SoundDevice() As Integer
        Get
            Return iSoundDevice
        End Get
        Set(ByVal value As Integer)
            ' The device number is kept even when switching fails.
            iSoundDevice = value
            Try
                SetSoundDevice()
            Catch ex As Exception
            End Try

        End Set
    End Property
    'Rating +/- one star
    Public Sub RatingUpDown(ByVal bUp As Boolean)
        Try

            Dim iRating As Integer = ratEffectiveRating.RatingUserValue

            ' An unrated item (0) starts from the middle, 3 stars, before stepping.
            If iRating = 0 Then
                iRating = 3
            End If

            ' Steps are kept within 1 to 5: unrated plus one gives 4, five plus one stays 5, and
            ' one minus one stays 1.
            If bUp Then
                If iRating < 5 Then
                    iRating = iRating + 1
                End If
            Else
                If iRating > 1 Then
                    iRating = iRating - 1
                End If
            End If

            ratEffectiveRating.RatingUserValue = iRating

            ' The new value is written to the rating control first, because ChangeRating acts on
            ' the rating it shows.
            ChangeRating()

        Catch ex As Exception
        End Try
    End Sub

    Public Sub FFWD(ByVal dSeconds As Double)
        Try

            Dim pos As Long = Bass.BASS_ChannelGetPosition(strm) ' position in bytes
            Dim len As Long = Bass.BASS_ChannelGetLength(strm) ' length in bytes

            ' For 44.1 kHz 16-bit stereo, 1 second gives 176400 bytes.
            Dim skipBytes As Long = Bass.BASS_ChannelSeconds2Bytes(strm, dSeconds)

            ' With the 176400 bytes per second format, skipping 10 seconds moves 1764000 bytes
            ' forward.
            Dim curPos As Long = skipBytes + pos

            ' A target at or past the end is clamped to the stream length instead of seeking
            ' beyond it.
            If curPos < len Then
                Bass.BASS_ChannelSetPosition(strm, curPos)
            Else
                Bass.BASS_ChannelSetPosition(strm, len)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Sub RWD(ByVal dSeconds As Double)
        Try

            Dim pos As Long = Bass.BASS_ChannelGetPosition(strm) ' position in bytes
            Dim len As Long = Bass.BASS_ChannelGetLength(strm) ' length in bytes

            ' The seconds are converted with the channel's own format before subtracting, so the
            ' byte step matches the stream.
            Dim curPos As Long = pos - Bass.BASS_ChannelSeconds2Bytes(strm, dSeconds)

            ' A zero or negative result seeks to cuepos rather than to byte 0; for example
            ' rewinding 5 seconds from 1 second in goes to cuepos.
            If curPos > 0 Then
                Bass.BASS_ChannelSetPosition(strm, curPos)
            Else
                Bass.BASS_ChannelSetPosition(strm, cuepos)
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Private Methods Vars & Properties"

    Private Sub SetSoundDevice()
        ' BASS_SetDevice reports success as a Boolean, which CInt turns into -1 for True and 0 for
        ' False.
        Dim iPlayingSoundDevice As Integer = CInt(Bass.BASS_SetDevice(iSoundDevice))
    End Sub
#End Region
End Class
