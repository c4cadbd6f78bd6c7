' Stand-in for Bass.Net's Un4seen.Bass.Misc helpers (WaveForm, BPMCounter, DSP_PeakLevelMeter, Visuals).
' There is no sound to measure here: the waveform is one frame per FrameResolution seconds of the file, all
' silent, with its markers kept, saved and drawn; levels and spectra are flat. Tapped BPM is counted for real.

Namespace Global.Un4seen.Bass.Misc

    Public Delegate Sub WAVEFORMPROC(ByVal framesDone As Integer, ByVal framesTotal As Integer, ByVal elapsedTime As TimeSpan, ByVal finished As Boolean)

    Public NotInheritable Class WaveForm

        <Flags()> Public Enum MARKERDRAWTYPE As Integer
            None = 0
            Line = 1
            Name = 2
            NamePositionMiddle = 16
            NameBoxFilled = 256
            Circle = &H1000
            Text = &H2000
            NameAboveBeat = &H4000
        End Enum

        Public Enum WAVEFORMDRAWTYPE As Integer
            Stereo = 0
            HalfMono = 3
        End Enum

        <Flags()> Public Enum BEATDRAWTYPE As Integer
            None = 0
        End Enum

        Public Class WaveBuffer
            Public bpf As Integer         ' bytes per frame
            Public data As Short()        ' peak level of each frame
        End Class

        Public ReadOnly FileName As String
        Private ReadOnly Callback As WAVEFORMPROC
        Private ReadOnly WinControl As Control
        Private ReadOnly Markers As New Dictionary(Of String, Long)

        Public DrawMarker As MARKERDRAWTYPE = MARKERDRAWTYPE.Line Or MARKERDRAWTYPE.Name
        Public CallbackFrequency As Integer = 250
        Public DrawGradient As Boolean
        Public ColorBackground As Color = SystemColors.Control
        Public DrawWaveForm As WAVEFORMDRAWTYPE = WAVEFORMDRAWTYPE.Stereo
        Public ColorLeft As Color = Color.Green
        Public ColorLeft2 As Color = Color.Green
        Public ColorRight As Color = Color.Green
        Public ColorRight2 As Color = Color.Green
        Public ColorLeftEnvelope As Color = Color.Gray
        Public ColorRightEnvelope As Color = Color.Gray
        Public ColorMarker As Color = Color.Black
        Public ColorBeat As Color = Color.Red
        Public MarkerFont As New Font("Arial", 7.5F)
        Public MarkerLength As Single = 0.1F
        Public DrawBeat As BEATDRAWTYPE
        Public FrameResolution As Double = 0.02
        Public GainFactor As Single = 1
        Public Wave As WaveBuffer
        Private Rendered, Rendering As Boolean
        Private LengthBytes As Long

        Public Sub New(ByVal fileName As String, ByVal proc As WAVEFORMPROC, ByVal win As Control)
            Me.FileName = fileName
            Callback = proc
            WinControl = win
        End Sub

        Public ReadOnly Property IsRendered As Boolean
            Get
                Return Rendered
            End Get
        End Property

        Public ReadOnly Property IsRenderingInProgress As Boolean
            Get
                Return Rendering
            End Get
        End Property

        ' Measures the file (a decoding stream in the given sample format) and reports it finished through the
        ' callback, on the window's thread as a background render does.
        Public Function RenderStart(ByVal background As Boolean, ByVal flags As BASSFlag) As Boolean
            Dim stream As Integer = Bass.BASS_StreamCreateFile(FileName, 0, 0, flags Or BASSFlag.BASS_STREAM_DECODE)
            If stream = 0 Then Return False
            Dim bpf As Long = Bass.BASS_ChannelSeconds2Bytes(stream, FrameResolution)
            LengthBytes = Bass.BASS_ChannelGetLength(stream)
            Dim frames As Long = Math.Max(1, CLng(Math.Ceiling(LengthBytes / Math.Max(1, bpf))))
            Bass.BASS_StreamFree(stream)
            Wave = New WaveBuffer With {.bpf = CInt(bpf), .data = New Short(CInt(frames) - 1) {}}
            Rendered = True
            If Callback Is Nothing Then Return True
            If background AndAlso WinControl IsNot Nothing AndAlso WinControl.IsHandleCreated Then
                Rendering = True
                WinControl.BeginInvoke(New MethodInvoker(AddressOf RenderDone))
            Else
                RenderDone()
            End If
            Return True
        End Function

        Private Sub RenderDone()
            Rendering = False
            Callback.Invoke(Wave.data.Length, Wave.data.Length, TimeSpan.Zero, True)
        End Sub

        Public Sub Reset()
            Wave = Nothing
            Rendered = False
            Markers.Clear()
        End Sub

        ' Positions follow the playing channel's sample format.
        Public Function SyncPlayback(ByVal channel As Integer) As Boolean
            Dim bpf As Long = Bass.BASS_ChannelSeconds2Bytes(channel, FrameResolution)
            If bpf <= 0 OrElse Wave Is Nothing Then Return False
            Wave.bpf = CInt(bpf)
            LengthBytes = Bass.BASS_ChannelGetLength(channel)
            Return True
        End Function

        ' The own format of this stand-in: resolution, bytes per frame, frame count, length, then "name=position" lines.
        Public Function WaveFormSaveToFile(ByVal fileName As String) As Boolean
            If Wave Is Nothing Then Return False
            Try
                Dim lines As New List(Of String)
                lines.Add("WaveForm " & FrameResolution.ToString(Globalization.CultureInfo.InvariantCulture) & " " & Wave.bpf & " " & Wave.data.Length & " " & LengthBytes)
                For Each marker As KeyValuePair(Of String, Long) In Markers
                    lines.Add(marker.Key & "=" & marker.Value)
                Next
                IO.File.WriteAllLines(fileName, lines.ToArray())
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Only the text layout that WaveFormSaveToFile writes is understood, so any other file, a
        ''' missing file, or a malformed header or marker line gives False. A failure partway
        ''' through can leave FrameResolution or Wave already replaced.
        ''' </summary>
        Public Function WaveFormLoadFromFile(ByVal fileName As String) As Boolean
            Try
                Dim lines As String() = IO.File.ReadAllLines(fileName)
                Dim head As String() = lines(0).Split(" "c)
                If head.Length <> 5 OrElse head(0) <> "WaveForm" Then Return False
                FrameResolution = Double.Parse(head(1), Globalization.CultureInfo.InvariantCulture)
                Wave = New WaveBuffer With {.bpf = Integer.Parse(head(2)), .data = New Short(Integer.Parse(head(3)) - 1) {}}
                LengthBytes = Long.Parse(head(4))
                Markers.Clear()
                For i As Integer = 1 To lines.Length - 1
                    Dim cut As Integer = lines(i).LastIndexOf("="c)
                    If cut > 0 Then Markers(lines(i).Substring(0, cut)) = Long.Parse(lines(i).Substring(cut + 1))
                Next
                Rendered = True
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ' Marker names in the order of their positions.
        Public Function GetMarkers() As String()
            Dim names As New List(Of String)(Markers.Keys)
            names.Sort(Function(a, b) Markers(a).CompareTo(Markers(b)))
            Return names.ToArray()
        End Function

        Public Function GetMarker(ByVal name As String) As Long
            Dim pos As Long
            If Markers.TryGetValue(name, pos) Then Return pos
            Return -1
        End Function

        Public Function AddMarker(ByVal name As String, ByVal position As Long) As Boolean
            Markers(name) = position
            Return True
        End Function

        Public Function RemoveMarker(ByVal name As String) As Boolean
            Return Markers.Remove(name)
        End Function

        ' Sound begins and ends where the level crosses the thresholds (dB); silence everywhere gives the
        ' whole file.
        Public Function GetCuePoints(ByRef startpos As Long, ByRef endpos As Long, ByVal threshold As Double) As Boolean
            Return GetCuePoints(startpos, endpos, threshold, threshold, False)
        End Function

        Public Function GetCuePoints(ByRef startpos As Long, ByRef endpos As Long, ByVal thresholdIn As Double, ByVal thresholdOut As Double, ByVal findZeroCrossing As Boolean) As Boolean
            If Wave Is Nothing Then Return False
            Dim levelIn As Double = 32768 * Math.Pow(10, thresholdIn / 20)
            Dim levelOut As Double = 32768 * Math.Pow(10, thresholdOut / 20)
            Dim first As Integer = Array.FindIndex(Wave.data, Function(level) Math.Abs(level * GainFactor) >= levelIn)
            Dim last As Integer = Array.FindLastIndex(Wave.data, Function(level) Math.Abs(level * GainFactor) >= levelOut)
            startpos = If(first < 0, 0, Frame2Bytes(first))
            endpos = Math.Min(LengthBytes, If(last < 0, Frame2Bytes(Wave.data.Length), Frame2Bytes(last + 1)))
            Return True
        End Function

        ' Gain that brings the loudest frame to full scale; 1 where all is silent.
        Public Function GetNormalizationGain(ByVal startFrame As Integer, ByVal endFrame As Integer, ByRef peak As Single) As Single
            If Wave Is Nothing Then Return -1
            If startFrame < 0 Then startFrame = 0
            If endFrame < 0 OrElse endFrame >= Wave.data.Length Then endFrame = Wave.data.Length - 1
            peak = 0
            For i As Integer = startFrame To endFrame
                peak = Math.Max(peak, Math.Abs(CSng(Wave.data(i))))
            Next
            Return If(peak = 0, 1.0F, 32767.0F / peak)
        End Function

        Public Function Frame2Bytes(ByVal frame As Integer) As Long
            If Wave Is Nothing Then Return -1
            Return CLng(frame) * Wave.bpf
        End Function

        Public Function Position2Frames(ByVal position As Long) As Integer
            If Wave Is Nothing OrElse Wave.bpf <= 0 Then Return -1
            Return CInt(position \ Wave.bpf)
        End Function

        Public Function Position2Frames(ByVal seconds As Double) As Integer
            Return CInt(Math.Floor(seconds / FrameResolution))
        End Function

        Private Sub FrameRange(ByRef frameStart As Integer, ByRef frameEnd As Integer)
            If frameStart < 0 Then frameStart = 0
            If frameEnd < 0 OrElse frameEnd >= Wave.data.Length Then frameEnd = Wave.data.Length - 1
            If frameEnd < frameStart Then frameEnd = frameStart
        End Sub

        Public Function GetBytePositionFromX(ByVal x As Integer, ByVal graphicsWidth As Integer, ByVal frameStart As Integer, ByVal frameEnd As Integer) As Long
            If Wave Is Nothing OrElse graphicsWidth <= 0 Then Return -1
            FrameRange(frameStart, frameEnd)
            Return Frame2Bytes(frameStart + CInt(Math.Floor(CDbl(x) * (frameEnd - frameStart + 1) / graphicsWidth)))
        End Function

        ' The picture of frames frameStart..frameEnd (-1: from the start / to the end): each channel's level
        ' about its middle line, the envelope line at the peaks, and the markers with their names.
        Public Function CreateBitmap(ByVal width As Integer, ByVal height As Integer, ByVal frameStart As Integer, ByVal frameEnd As Integer, ByVal highQuality As Boolean) As Bitmap
            If Wave Is Nothing OrElse width <= 0 OrElse height <= 0 Then Return Nothing
            FrameRange(frameStart, frameEnd)
            Dim picture As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(ColorBackground)
                Dim frames As Double = frameEnd - frameStart + 1
                Dim halves As Integer = If(DrawWaveForm = WAVEFORMDRAWTYPE.Stereo, 2, 1)
                For half As Integer = 0 To halves - 1
                    Dim middle As Single = If(halves = 2, height * (half * 2 + 1) / 4.0F, height - 1)
                    Dim scale As Single = CSng(If(halves = 2, height / 4.0, height - 1) * GainFactor / 32768)
                    Using wavePen As New Pen(If(half = 0, ColorLeft, ColorRight)), envelopePen As New Pen(If(half = 0, ColorLeftEnvelope, ColorRightEnvelope))
                        For x As Integer = 0 To width - 1
                            Dim level As Single = Math.Min(Math.Abs(Wave.data(frameStart + CInt(Math.Floor(x * frames / width)))) * scale, middle)
                            g.DrawLine(wavePen, x, middle - level, x, middle + If(halves = 2, level, 0))
                            g.DrawRectangle(envelopePen, x, middle - level, 1, 0)
                        Next
                    End Using
                Next
                Using markerPen As New Pen(ColorMarker), markerBrush As New SolidBrush(ColorMarker)
                    For Each name As String In GetMarkers()
                        Dim x As Single = CSng((Position2Frames(Markers(name)) - frameStart) * width / frames)
                        If x < 0 OrElse x >= width Then Continue For
                        If (DrawMarker And MARKERDRAWTYPE.Line) <> 0 Then g.DrawLine(markerPen, x, 0, x, height * MarkerLength)
                        If (DrawMarker And (MARKERDRAWTYPE.Name Or MARKERDRAWTYPE.Text)) <> 0 Then g.DrawString(name, MarkerFont, markerBrush, x + 1, 0)
                    Next
                End Using
            End Using
            Return picture
        End Function

    End Class

    ' Tapped tempo: the average time between the last taps (up to ten); a pause of two seconds starts anew.
    Public Class BPMCounter
        Private ReadOnly Taps As New List(Of Date)

        ''' <summary>
        ''' timerfreq and samplerate are ignored, and so is the sample rate given to Reset. The real
        ''' BPMCounter uses them to detect tempo from audio, while this one only counts taps.
        ''' </summary>
        Public Sub New(ByVal timerfreq As Integer, ByVal samplerate As Integer)
        End Sub

        Public Sub Reset(ByVal samplerate As Integer)
            Taps.Clear()
        End Sub

        Public Sub TapBeat()
            Dim tap As Date = Date.Now
            If Taps.Count > 0 AndAlso (tap - Taps(Taps.Count - 1)).TotalSeconds > 2 Then Taps.Clear()
            Taps.Add(tap)
            If Taps.Count > 10 Then Taps.RemoveAt(0)
        End Sub

        Public ReadOnly Property TappedBPM As Double
            Get
                If Taps.Count < 2 Then Return 0
                Return 60 * (Taps.Count - 1) / (Taps(Taps.Count - 1) - Taps(0)).TotalSeconds
            End Get
        End Property
    End Class

    ' Peak levels of a channel: silence here.
    Public Class DSP_PeakLevelMeter
        Public ReadOnly Property LevelL As Integer
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property LevelR As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

    Public Class Visuals
        ' The spectrum of a silent channel: every line at zero, the peaks drawn on the bottom row.
        Public Function CreateSpectrumLinePeak(ByVal channel As Integer, ByVal width As Integer, ByVal height As Integer, ByVal color1 As Color, ByVal color2 As Color, ByVal color3 As Color, ByVal background As Color, ByVal linewidth As Integer, ByVal peakwidth As Integer, ByVal distance As Integer, ByVal peakdelay As Integer, ByVal linear As Boolean, ByVal fullSpectrum As Boolean, ByVal highQuality As Boolean) As Bitmap
            If width <= 0 OrElse height <= 0 OrElse Global.Un4seen.Bass.Channel.Find(channel) Is Nothing Then Return Nothing
            Dim picture As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(picture), peakPen As New Pen(color3, peakwidth)
                g.Clear(background)
                For x As Integer = 0 To width - 1 Step linewidth + distance
                    g.DrawLine(peakPen, x, height - 1, x + linewidth - 1, height - 1)
                Next
            End Using
            Return picture
        End Function
    End Class

End Namespace
