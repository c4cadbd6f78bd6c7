' Stand-in for Un4seen's Bass.Net wrapper and the native BASS library (bass.dll), which can't be had here,
' and there is no sound device. A stream is a clock over the file: its length is the file's duration as
' TagLibSharp reads it, and playing moves its position on in real time (tempo included), with volume and the
' other attributes kept and slid over time and syncs fired on a thread of their own when the clock reaches
' them. There is no sound to measure: sample data is silence and levels are 0.
Imports System.Diagnostics
Imports System.Threading

Namespace Global.Un4seen.Bass

    <Flags()> Public Enum BASSFlag As Integer
        BASS_DEFAULT = 0
        BASS_SAMPLE_FLOAT = &H100
        BASS_FX_FREESOURCE = &H10000
        BASS_STREAM_DECODE = &H200000
    End Enum

    Public Enum BASSActive As Integer
        BASS_ACTIVE_STOPPED = 0
        BASS_ACTIVE_PLAYING = 1
        BASS_ACTIVE_PAUSED = 3
    End Enum

    Public Enum BASSAttribute As Integer
        BASS_ATTRIB_VOL = 2
        BASS_ATTRIB_TEMPO = &H10000
        BASS_ATTRIB_TEMPO_PITCH = &H10001
    End Enum

    Public Enum BASSSync As Integer
        BASS_SYNC_POS = 0
        BASS_SYNC_END = 2
    End Enum

    Public Enum BASSConfig As Integer
        BASS_CONFIG_UPDATETHREADS = 24
    End Enum

    <Flags()> Public Enum BASSInit As Integer
        BASS_DEVICE_DEFAULT = 0
    End Enum

    Public Enum BASSFXType As Integer
        BASS_FX_BFX_ROTATE = &H10000
        BASS_FX_BFX_ECHO = &H10001
        BASS_FX_BFX_FLANGER = &H10002
        BASS_FX_BFX_VOLUME = &H10003
        BASS_FX_BFX_DAMP = &H10008
        BASS_FX_BFX_MIX = &H10009
        BASS_FX_BFX_COMPRESSOR = &H1000B
    End Enum

    Public Delegate Sub SYNCPROC(ByVal handle As Integer, ByVal channel As Integer, ByVal data As Integer, ByVal user As IntPtr)

    Public Class BASS_DEVICEINFO
        Public name As String
    End Class

    Public Class BASS_CHANNELINFO
    End Class

    Public Class BassNet
        ' Registration only silences the real library's splash screen; there is nothing to register here.
        Public Shared Sub Registration(ByVal eMail As String, ByVal registrationKey As String)
        End Sub
    End Class

    Public NotInheritable Class Bass

        Private Shared ReadOnly DeviceNames As String() = {"No sound", "Default"}
        Private Shared ReadOnly PluginNames As String() = {"basswma.dll", "bass_aac.dll", "bassvideo.dll", "bass_fx.dll", "bass_sfx.dll"}
        Private Shared ReadOnly InitDevices As New List(Of Integer)

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The device list is fixed at these two names whatever the machine has, unlike BASS, which
        ''' reports the real output devices.
        ''' </summary>
        Public Shared Function BASS_GetDeviceCount() As Integer
            Return DeviceNames.Length
        End Function

        Public Shared Function BASS_GetDeviceInfo(ByVal device As Integer) As BASS_DEVICEINFO
            If device < 0 OrElse device >= DeviceNames.Length Then Return Nothing
            Return New BASS_DEVICEINFO With {.name = DeviceNames(device)}
        End Function

        ' Device -1 is the default device (1).
        Public Shared Function BASS_Init(ByVal device As Integer, ByVal freq As Integer, ByVal flags As BASSInit, ByVal win As IntPtr, ByVal clsid As IntPtr) As Boolean
            ' Frequency, flags, window and class arguments are ignored here, while BASS uses them
            ' to set up the output; only the device number is checked and recorded.
            If device = -1 Then device = 1
            If device < 0 OrElse device >= DeviceNames.Length Then Return False
            SyncLock InitDevices
                If InitDevices.Contains(device) Then Return False
                InitDevices.Add(device)
            End SyncLock
            Return True
        End Function

        Public Shared Function BASS_Free() As Boolean
            ' Every initialised device is forgotten and every channel dropped at once, whereas
            ' BASS frees only the current thread's device and the channels on it.
            SyncLock InitDevices
                If InitDevices.Count = 0 Then Return False
                InitDevices.Clear()
            End SyncLock
            Channel.FreeAll()
            Return True
        End Function

        Private Shared Function IsInit(ByVal device As Integer) As Boolean
            SyncLock InitDevices
                Return InitDevices.Contains(device)
            End SyncLock
        End Function

        Public Shared Function BASS_SetDevice(ByVal device As Integer) As Boolean
            ' No current device is kept per thread as in BASS: this only reports whether the
            ' device was initialised, and later calls do not depend on it.
            Return IsInit(device)
        End Function

        Public Shared Function BASS_SetConfig(ByVal [option] As BASSConfig, ByVal newvalue As Integer) As Boolean
            ' Any option and value are accepted and nothing is stored, while BASS applies the
            ' setting and rejects unknown options.
            Return True
        End Function

        ' Loads succeed for the add-ons this stand-in stands for; any other file is not a BASS plugin.
        Public Shared Function BASS_PluginLoad(ByVal file As String) As Integer
            ' Only the name is looked at, so the file need not exist; BASS actually loads the DLL
            ' and fails when it is missing or not a plugin.
            Dim index As Integer = Array.IndexOf(PluginNames, IO.Path.GetFileName(file.Replace("\"c, "/"c)).ToLowerInvariant())
            Return index + 1
        End Function

        ' Loads every "bass*.dll" in the folder that loads; Nothing when none did.
        Public Shared Function BASS_PluginLoadDirectory(ByVal dir As String) As Dictionary(Of Integer, String)
            Dim loaded As New Dictionary(Of Integer, String)
            If IO.Directory.Exists(dir) Then
                For Each file As String In IO.Directory.GetFiles(dir, "bass*.dll")
                    Dim plugin As Integer = BASS_PluginLoad(file)
                    If plugin <> 0 Then loaded(plugin) = file
                Next
            End If
            Return If(loaded.Count = 0, Nothing, loaded)
        End Function

        Public Shared Function BASS_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Dim media As TagLib.File
            ' Offset and length are ignored, so the stream always covers the whole file, while
            ' BASS starts at offset and limits the stream to length bytes; of the flags only float
            ' and decode have any effect here.
            If Not IO.File.Exists(file) Then Return 0
            Try
                media = TagLib.File.Create(file)
                media.Dispose()
            Catch ex As Exception
                Return 0
            End Try
            Return Channel.Add(New Channel(file, media, flags))
        End Function

        Public Shared Function BASS_StreamFree(ByVal handle As Integer) As Boolean
            Dim chan As Channel = Channel.Remove(handle)
            If chan Is Nothing Then Return False
            If chan.FreeSource Then Channel.Remove(chan.Source)
            Return True
        End Function

        Public Shared Function BASS_ChannelIsActive(ByVal handle As Integer) As BASSActive
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return BASSActive.BASS_ACTIVE_STOPPED
            Return chan.Active
        End Function

        Public Shared Function BASS_ChannelPlay(ByVal handle As Integer, ByVal restart As Boolean) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return False
            If chan.Decode Then Return False
            chan.Play(restart)
            Return True
        End Function

        Public Shared Function BASS_ChannelPause(ByVal handle As Integer) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return False
            If Not chan.Pause() Then Return False
            Return True
        End Function

        Public Shared Function BASS_ChannelStop(ByVal handle As Integer) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return False
            chan.Halt()
            Return True
        End Function

        Public Shared Function BASS_ChannelGetLength(ByVal handle As Integer) As Long
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return -1
            Return chan.Length
        End Function

        Public Shared Function BASS_ChannelGetPosition(ByVal handle As Integer) As Long
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return -1
            Return chan.Position
        End Function

        Public Shared Function BASS_ChannelSetPosition(ByVal handle As Integer, ByVal pos As Long) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return False
            If pos < 0 OrElse pos > chan.Length Then Return False
            chan.Seek(pos)
            Return True
        End Function

        Public Shared Function BASS_ChannelBytes2Seconds(ByVal handle As Integer, ByVal pos As Long) As Double
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing OrElse pos < 0 Then Return -1
            Return pos / chan.BytesPerSecond
        End Function

        ' Whole sample frames, as BASS rounds.
        Public Shared Function BASS_ChannelSeconds2Bytes(ByVal handle As Integer, ByVal pos As Double) As Long
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return -1
            Return CLng(Math.Floor(pos * chan.Freq)) * chan.BlockAlign
        End Function

        Public Shared Function BASS_ChannelSetAttribute(ByVal handle As Integer, ByVal attrib As BASSAttribute, ByVal value As Single) As Boolean
            ' Any attribute is accepted on any channel here, tempo included on a plain stream,
            ' whereas BASS refuses attributes the channel type does not support.
            Return BASS_ChannelSlideAttribute(handle, attrib, value, 0)
        End Function

        Public Shared Function BASS_ChannelGetAttribute(ByVal handle As Integer, ByVal attrib As BASSAttribute, ByRef value As Single) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return False
            value = chan.GetAttribute(attrib)
            Return True
        End Function

        Public Shared Function BASS_ChannelSlideAttribute(ByVal handle As Integer, ByVal attrib As BASSAttribute, ByVal value As Single, ByVal time As Integer) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return False
            chan.Slide(attrib, value, time)
            Return True
        End Function

        Public Shared Function BASS_ChannelSetSync(ByVal handle As Integer, ByVal type As BASSSync, ByVal param As Long, ByVal proc As SYNCPROC, ByVal user As IntPtr) As Integer
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return 0
            Return chan.AddSync(type, param, proc, user)
        End Function

        Public Shared Function BASS_ChannelRemoveSync(ByVal handle As Integer, ByVal sync As Integer) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing OrElse Not chan.RemoveSync(sync) Then Return False
            Return True
        End Function

        Public Shared Function BASS_ChannelSetDevice(ByVal handle As Integer, ByVal device As Integer) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return False
            ' The channel is not moved anywhere; the result only says whether the target device
            ' was initialised, while BASS moves the channel to that device.
            Return IsInit(device)
        End Function

        ' Levels of a playing channel: silence (left in the low word, right in the high word).
        Public Shared Function BASS_ChannelGetLevel(ByVal handle As Integer) As Integer
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return -1
            If chan.Active <> BASSActive.BASS_ACTIVE_PLAYING Then Return -1
            Return 0
        End Function

        ' Sample data is silence; reading a decoding channel moves it on, -1 once it has ended.
        Public Shared Function BASS_ChannelGetData(ByVal handle As Integer, ByVal buffer As Short(), ByVal length As Integer) As Integer
            Dim count As Integer = ReadData(handle, Math.Min(length, buffer.Length * 2))
            If count > 0 Then Array.Clear(buffer, 0, count \ 2)
            Return count
        End Function

        Public Shared Function BASS_ChannelGetData(ByVal handle As Integer, ByVal buffer As IntPtr, ByVal length As Integer) As Integer
            Dim count As Integer = ReadData(handle, length)
            If count > 0 Then Runtime.InteropServices.Marshal.Copy(New Byte(count - 1) {}, 0, buffer, count)
            Return count
        End Function

        Private Shared Function ReadData(ByVal handle As Integer, ByVal length As Integer) As Integer
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return -1
            Return chan.Read(length)
        End Function

        Public Shared Function BASS_ChannelSetFX(ByVal handle As Integer, ByVal type As BASSFXType, ByVal priority As Integer) As Integer
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing Then Return 0
            ' Effect type and priority are ignored and the effect does nothing to the data, while
            ' BASS applies the effect and fails for types it cannot provide.
            Return chan.AddFX()
        End Function

        Public Shared Function BASS_ChannelRemoveFX(ByVal handle As Integer, ByVal fx As Integer) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing OrElse Not chan.Effects.Remove(fx) Then Return False
            Return True
        End Function

        ' Effects keep their parameters (they do nothing audible); the handle must be an effect's.
        Public Shared Function BASS_FXSetParameters(ByVal handle As Integer, ByVal par As Object) As Boolean
            Dim chan As Channel = Channel.FindFX(handle)
            If chan Is Nothing Then Return False
            ' The object is stored as given with no check against the effect's type, whereas BASS
            ' rejects parameters that do not fit the effect.
            chan.Effects(handle) = par
            Return True
        End Function

    End Class

    ' One stream: a clock over the file's duration. All state is guarded by the shared lock Channels.
    Friend Class Channel

        Private Shared ReadOnly Channels As New Dictionary(Of Integer, Channel)
        Private Shared NextHandle As Integer = &H10000
        Private Shared Clock As Timer
        Private Shared Ticking As Integer
        Private Shared ReadOnly Watch As Stopwatch = Stopwatch.StartNew()

        Private Class Sync
            Public Handle As Integer
            Public Type As BASSSync
            Public Param As Long
            Public Proc As SYNCPROC
            Public User As IntPtr
        End Class

        Private Class AttributeSlide
            Public StartValue, EndValue As Single
            Public StartTime, Duration As Double
        End Class

        Public Handle As Integer
        Public ReadOnly File As String
        Public ReadOnly Media As TagLib.File
        Public ReadOnly Freq, BlockAlign As Integer
        Public ReadOnly Length As Long
        Public ReadOnly Decode As Boolean
        Public Source As Integer
        Public FreeSource As Boolean
        Public ReadOnly Effects As New Dictionary(Of Integer, Object)
        Private ReadOnly Syncs As New List(Of Sync)
        Private ReadOnly Attributes As New Dictionary(Of BASSAttribute, AttributeSlide)
        Private State As BASSActive = BASSActive.BASS_ACTIVE_STOPPED
        Private BasePos As Double          ' bytes, at BaseTime
        Private BaseTime As Double         ' seconds of Watch
        Private LastPos As Long            ' position the syncs were last checked at

        Public Sub New(ByVal file As String, ByVal media As TagLib.File, ByVal flags As BASSFlag)
            Me.File = file
            Me.Media = media
            Freq = If(media.Properties.AudioSampleRate > 0, media.Properties.AudioSampleRate, 44100)
            Dim chans As Integer = If(media.Properties.AudioChannels > 0, media.Properties.AudioChannels, 2)
            BlockAlign = chans * If((flags And BASSFlag.BASS_SAMPLE_FLOAT) <> 0, 4, 2)
            Length = CLng(Math.Floor(media.Properties.Duration.TotalSeconds * Freq)) * BlockAlign
            Decode = (flags And BASSFlag.BASS_STREAM_DECODE) <> 0
        End Sub

        ' A tempo stream over source: the same file, format and length.
        Public Sub New(ByVal source As Channel, ByVal flags As BASSFlag)
            File = source.File
            Media = source.Media
            Freq = source.Freq
            BlockAlign = source.BlockAlign
            Length = source.Length
            Decode = (flags And BASSFlag.BASS_STREAM_DECODE) <> 0
            Me.Source = source.Handle
            FreeSource = (flags And BASSFlag.BASS_FX_FREESOURCE) <> 0
        End Sub

        Public ReadOnly Property BytesPerSecond As Double
            Get
                Return CDbl(Freq) * BlockAlign
            End Get
        End Property

        Public Shared Function Add(ByVal chan As Channel) As Integer
            SyncLock Channels
                NextHandle += 1
                chan.Handle = NextHandle
                Channels(chan.Handle) = chan
                If Clock Is Nothing Then Clock = New Timer(AddressOf ClockTick, Nothing, 10, 10)
            End SyncLock
            Return chan.Handle
        End Function

        Public Shared Function Find(ByVal handle As Integer) As Channel
            Dim chan As Channel = Nothing
            SyncLock Channels
                Channels.TryGetValue(handle, chan)
            End SyncLock
            Return chan
        End Function

        Public Shared Function FindFX(ByVal fx As Integer) As Channel
            SyncLock Channels
                For Each chan As Channel In Channels.Values
                    If chan.Effects.ContainsKey(fx) Then Return chan
                Next
            End SyncLock
            Return Nothing
        End Function

        Public Shared Function Remove(ByVal handle As Integer) As Channel
            Dim chan As Channel = Nothing
            SyncLock Channels
                If Channels.TryGetValue(handle, chan) Then Channels.Remove(handle)
            End SyncLock
            Return chan
        End Function

        Public Shared Sub FreeAll()
            SyncLock Channels
                Channels.Clear()
            End SyncLock
        End Sub

        Public Function AddFX() As Integer
            SyncLock Channels
                NextHandle += 1
                Effects(NextHandle) = Nothing
                Return NextHandle
            End SyncLock
        End Function

        Private Shared ReadOnly Property Now As Double
            Get
                Return Watch.Elapsed.TotalSeconds
            End Get
        End Property

        ' Playback speed: the tempo attribute is a change in percent.
        Private ReadOnly Property Speed As Double
            Get
                Return 1 + GetAttribute(BASSAttribute.BASS_ATTRIB_TEMPO) / 100.0
            End Get
        End Property

        Public ReadOnly Property Active As BASSActive
            Get
                SyncLock Channels
                    If Decode Then Return If(BasePos < Length, BASSActive.BASS_ACTIVE_PLAYING, BASSActive.BASS_ACTIVE_STOPPED)
                    Return State
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Position As Long
            Get
                SyncLock Channels
                    Dim pos As Double = BasePos
                    If State = BASSActive.BASS_ACTIVE_PLAYING Then pos += (Now - BaseTime) * BytesPerSecond * Speed
                    Return Math.Min(Length, CLng(Math.Floor(pos / BlockAlign)) * BlockAlign)
                End SyncLock
            End Get
        End Property

        ' Fixes the running clock into BasePos, so that state or speed can change from here on.
        Private Sub Rebase()
            BasePos = Position
            BaseTime = Now
        End Sub

        Public Sub Play(ByVal restart As Boolean)
            SyncLock Channels
                Rebase()
                If restart OrElse BasePos >= Length Then BasePos = 0
                LastPos = CLng(BasePos)
                State = BASSActive.BASS_ACTIVE_PLAYING
            End SyncLock
        End Sub

        Public Function Pause() As Boolean
            SyncLock Channels
                If State <> BASSActive.BASS_ACTIVE_PLAYING Then Return False
                Rebase()
                State = BASSActive.BASS_ACTIVE_PAUSED
                Return True
            End SyncLock
        End Function

        Public Sub Halt()
            SyncLock Channels
                Rebase()
                State = BASSActive.BASS_ACTIVE_STOPPED
            End SyncLock
        End Sub

        Public Sub Seek(ByVal pos As Long)
            SyncLock Channels
                BasePos = pos
                BaseTime = Now
                LastPos = pos
            End SyncLock
        End Sub

        Public Function Read(ByVal length As Integer) As Integer
            SyncLock Channels
                Dim pos As Long = Position
                If pos >= Me.Length Then Return -1
                Dim count As Integer = CInt(Math.Min(CLng(Math.Max(length, 0)), Me.Length - pos))
                count -= count Mod BlockAlign
                If State <> BASSActive.BASS_ACTIVE_PLAYING Then BasePos = pos + count
                Return count
            End SyncLock
        End Function

        Public Function GetAttribute(ByVal attrib As BASSAttribute) As Single
            SyncLock Channels
                Dim slide As AttributeSlide = Nothing
                If Not Attributes.TryGetValue(attrib, slide) Then Return If(attrib = BASSAttribute.BASS_ATTRIB_VOL, 1.0F, 0.0F)
                Dim done As Double = If(slide.Duration <= 0, 1, Math.Min(1, (Now - slide.StartTime) / slide.Duration))
                Return CSng(slide.StartValue + (slide.EndValue - slide.StartValue) * done)
            End SyncLock
        End Function

        Public Sub Slide(ByVal attrib As BASSAttribute, ByVal value As Single, ByVal time As Integer)
            SyncLock Channels
                If attrib = BASSAttribute.BASS_ATTRIB_TEMPO Then Rebase()
                Attributes(attrib) = New AttributeSlide With {.StartValue = GetAttribute(attrib), .EndValue = value, .StartTime = Now, .Duration = time / 1000.0}
            End SyncLock
        End Sub

        Public Function AddSync(ByVal type As BASSSync, ByVal param As Long, ByVal proc As SYNCPROC, ByVal user As IntPtr) As Integer
            SyncLock Channels
                NextHandle += 1
                Syncs.Add(New Sync With {.Handle = NextHandle, .Type = type, .Param = param, .Proc = proc, .User = user})
                Return NextHandle
            End SyncLock
        End Function

        Public Function RemoveSync(ByVal sync As Integer) As Boolean
            SyncLock Channels
                Return Syncs.RemoveAll(Function(s) s.Handle = sync) > 0
            End SyncLock
        End Function

        ' The sync thread: moves playing channels on, stops those that reached their end and calls the
        ' syncs whose position was passed since the last look (outside the lock, as BASS calls them).
        Private Shared Sub ClockTick(ByVal state As Object)
            If Interlocked.Exchange(Ticking, 1) = 1 Then Exit Sub
            Try
                Dim due As New List(Of KeyValuePair(Of Channel, Sync))
                SyncLock Channels
                    For Each chan As Channel In Channels.Values
                        If chan.State <> BASSActive.BASS_ACTIVE_PLAYING Then Continue For
                        Dim pos As Long = chan.Position
                        For Each s As Sync In chan.Syncs
                            If s.Type = BASSSync.BASS_SYNC_POS AndAlso chan.LastPos <= s.Param AndAlso s.Param < pos Then due.Add(New KeyValuePair(Of Channel, Sync)(chan, s))
                            If s.Type = BASSSync.BASS_SYNC_END AndAlso pos >= chan.Length Then due.Add(New KeyValuePair(Of Channel, Sync)(chan, s))
                        Next
                        chan.LastPos = pos
                        If pos >= chan.Length Then
                            chan.Rebase()
                            chan.State = BASSActive.BASS_ACTIVE_STOPPED
                        End If
                    Next
                End SyncLock
                For Each item As KeyValuePair(Of Channel, Sync) In due
                    ' The data argument is always 0 here, with no sync flags such as mixtime or
                    ' one-time, and syncs fire only on the 10 ms tick after their position is
                    ' passed.
                    item.Value.Proc.Invoke(item.Value.Handle, item.Key.Handle, 0, item.Value.User)
                Next
            Finally
                Interlocked.Exchange(Ticking, 0)
            End Try
        End Sub

    End Class

    ' Timer whose Tick comes on the UI thread (the program's controls are touched in it).
    Public Class BASSTimer
        Implements IDisposable

        Private WithEvents FormsTimer As New System.Windows.Forms.Timer
        Public Event Tick As EventHandler

        Public Sub New(ByVal interval As Integer)
            FormsTimer.Interval = interval
        End Sub

        Public Property Interval As Integer
            Get
                Return FormsTimer.Interval
            End Get
            Set(ByVal value As Integer)
                FormsTimer.Interval = value
            End Set
        End Property

        Public Sub Start()
            FormsTimer.Start()
        End Sub

        Public Sub [Stop]()
            FormsTimer.Stop()
        End Sub

        Private Sub FormsTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles FormsTimer.Tick
            RaiseEvent Tick(Me, e)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            FormsTimer.Dispose()
        End Sub
    End Class

    Public NotInheritable Class Utils

        Private Sub New()
        End Sub

        ' "MMSS" gives "mm:ss", "HHMMSS" "hh:mm:ss"; a trailing "FF" adds hundredths (".ff").
        Public Shared Function FixTimespan(ByVal seconds As Double, ByVal format As String) As String
            If Double.IsNaN(seconds) OrElse seconds < 0 Then seconds = 0
            Dim span As TimeSpan = TimeSpan.FromSeconds(seconds)
            Dim text As String
            If format.StartsWith("HH") Then
                text = String.Format("{0:00}:{1:00}:{2:00}", Math.Floor(span.TotalHours), span.Minutes, span.Seconds)
            Else
                text = String.Format("{0:00}:{1:00}", Math.Floor(span.TotalMinutes), span.Seconds)
            End If
            If format.EndsWith("FF") Then text &= String.Format(".{0:00}", span.Milliseconds \ 10)
            Return text
        End Function

        Public Shared Function MakeLong(ByVal lowWord As Integer, ByVal highWord As Integer) As Integer
            Return (highWord << 16) Or (lowWord And &HFFFF)
        End Function

        Public Shared Function LowWord32(ByVal dWord As Integer) As Integer
            Return dWord And &HFFFF
        End Function

        Public Shared Function HighWord32(ByVal dWord As Integer) As Integer
            Return (dWord >> 16) And &HFFFF
        End Function

    End Class

End Namespace
