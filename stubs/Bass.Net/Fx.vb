' Stand-in for the BASS_FX add-on (bass_fx.dll) as Bass.Net wraps it: tempo streams over a decoding stream, BPM
' callbacks and the effect parameter classes. There is no sound here: effects keep their parameters and do
' nothing audible, and no BPM or beat is detected, so the callbacks are kept but never called.
Namespace Global.Un4seen.Bass.AddOn.Fx

    Public Delegate Sub BPMPROC(ByVal chan As Integer, ByVal bpm As Single, ByVal user As IntPtr)
    Public Delegate Sub BPMBEATPROC(ByVal chan As Integer, ByVal beatpos As Double, ByVal user As IntPtr)

    <Flags()> Public Enum BASSFXBpm As Integer
        BASS_FX_BPM_DEFAULT = 0
    End Enum

    <Flags()> Public Enum BASSFXChan As Integer
        BASS_BFX_CHANALL = -1
        BASS_BFX_CHANNONE = 0
        BASS_BFX_CHAN1 = 1
        BASS_BFX_CHAN2 = 2
    End Enum

    Public NotInheritable Class BassFx

        Private Sub New()
        End Sub

        ' The tempo stream plays the decoding stream channel at the speed of its BASS_ATTRIB_TEMPO.
        Public Shared Function BASS_FX_TempoCreate(ByVal channel As Integer, ByVal flags As BASSFlag) As Integer
            Dim source As Global.Un4seen.Bass.Channel = Global.Un4seen.Bass.Channel.Find(channel)
            If source Is Nothing OrElse Not source.Decode Then Return 0
            Return Global.Un4seen.Bass.Channel.Add(New Global.Un4seen.Bass.Channel(source, flags))
        End Function

        ''' <summary>
        ''' Only the handle is checked here and proc, period, minMaxBPM, flags and user are all
        ''' ignored, whereas the real add-on uses period and the BPM range to detect tempo; the Free
        ''' calls below likewise release nothing and only report whether the handle exists.
        ''' </summary>
        Public Shared Function BASS_FX_BPM_CallbackSet(ByVal handle As Integer, ByVal proc As BPMPROC, ByVal period As Double, ByVal minMaxBPM As Integer, ByVal flags As BASSFXBpm, ByVal user As IntPtr) As Boolean
            Return Channel.Find(handle) IsNot Nothing
        End Function

        Public Shared Function BASS_FX_BPM_BeatCallbackSet(ByVal handle As Integer, ByVal proc As BPMBEATPROC, ByVal user As IntPtr) As Boolean
            Return Channel.Find(handle) IsNot Nothing
        End Function

        Public Shared Function BASS_FX_BPM_BeatFree(ByVal handle As Integer) As Boolean
            Return Channel.Find(handle) IsNot Nothing
        End Function

        Public Shared Function BASS_FX_BPM_Free(ByVal handle As Integer) As Boolean
            Return Channel.Find(handle) IsNot Nothing
        End Function

    End Class

    ' Dynamic amplification: target level, quiet level, rate, gain and delay.
    Public Class BASS_BFX_DAMP
        Public fTarget As Single = 1
        Public fQuiet As Single
        Public fRate As Single
        Public fGain As Single = 1
        Public fDelay As Single
        Public lChannel As BASSFXChan = BASSFXChan.BASS_BFX_CHANALL

        Private Sub Preset(ByVal target As Single, ByVal quiet As Single, ByVal rate As Single, ByVal delay As Single)
            fTarget = target : fQuiet = quiet : fRate = rate : fGain = 1 : fDelay = delay
        End Sub

        Public Sub Preset_Soft()
            Preset(0.92F, 0.02F, 0.01F, 0.5F)
        End Sub

        Public Sub Preset_Medium()
            Preset(0.94F, 0.03F, 0.02F, 0.35F)
        End Sub

        Public Sub Preset_Hard()
            Preset(0.98F, 0.04F, 0.04F, 0.2F)
        End Sub
    End Class

    ' Compressor: threshold, attack and release times.
    Public Class BASS_BFX_COMPRESSOR
        Public fThreshold As Single = 1
        Public fAttacktime As Single
        Public fReleasetime As Single
        Public lChannel As BASSFXChan = BASSFXChan.BASS_BFX_CHANALL

        Private Sub Preset(ByVal threshold As Single, ByVal attack As Single, ByVal release As Single)
            fThreshold = threshold : fAttacktime = attack : fReleasetime = release
        End Sub

        Public Sub Preset_SoftHigh()
            Preset(0.89F, 20, 350)
        End Sub

        Public Sub Preset_Soft()
            Preset(0.7F, 20, 300)
        End Sub

        Public Sub Preset_Medium()
            Preset(0.5F, 15, 250)
        End Sub

        Public Sub Preset_Hard()
            Preset(0.25F, 10, 200)
        End Sub
    End Class

    Public Class BASS_BFX_FLANGER
        Public fWetDry As Single
        Public fSpeed As Single
        Public lChannel As BASSFXChan

        Public Sub New(ByVal wetDry As Single, ByVal speed As Single, ByVal chans As BASSFXChan)
            fWetDry = wetDry : fSpeed = speed : lChannel = chans
        End Sub
    End Class

    ' Rotation between the channels: its rate in Hz, on every channel unless set.
    Public Class BASS_BFX_ROTATE
        Public fRate As Single = 1.0F
        Public lChannel As BASSFXChan = BASSFXChan.BASS_BFX_CHANALL
    End Class

    Public Class BASS_BFX_MIX
        Public lChannel As BASSFXChan()

        Public Sub New(ByVal channels As BASSFXChan())
            lChannel = channels
        End Sub
    End Class

    Public Class BASS_BFX_VOLUME
        Public fVolume As Single
        Public lChannel As BASSFXChan

        Public Sub New(ByVal volume As Single, ByVal chans As BASSFXChan)
            fVolume = volume : lChannel = chans
        End Sub
    End Class

    Public Class BASS_BFX_ECHO
        Public fLevel As Single
        Public lDelay As Integer

        Public Sub New(ByVal level As Single, ByVal delay As Integer)
            fLevel = level : lDelay = delay
        End Sub
    End Class

End Namespace
