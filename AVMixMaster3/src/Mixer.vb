#Region "Videos Declaration"

''' <summary>Callback function for Video Draw.</summary>
''' <param name="handle">The channel handle.</param>
''' <param name="dc">The device context.</param>
''' <param name="user">The user instance data.</param>
Public Delegate Sub VIDEODRAWPROC(ByVal handle As Integer, ByVal dc As IntPtr, ByVal user As IntPtr)

'''<summary>user-defined function to receive notifcations about events</summary>
'''<param name="handle">The Stream/Channel handle.</param>
'''<param name="action">A BASSVIDEOAction constant.</param>
'''<param name="param1">The activity paramater 1 (depends on action).</param>
'''<param name="param2">Ther activity parameter 2 (depends on action).</param>
'''<param name="user">The user instance data.</param>
Public Delegate Sub VIDEOPROC(ByVal handle As Integer, ByVal action As BASSVIDEOAction, ByVal param1 As Integer, ByVal param2 As Integer, ByVal user As IntPtr)

''' <summary>
''' filterName and filterGuid arrive as raw pointers, not strings, so a handler must read them from
''' unmanaged memory itself. If an instance of this or any delegate here is handed to native code, a
''' managed reference must be kept for as long as it may be called, since the garbage collector does
''' not see native references.
''' </summary>
Public Delegate Function FILTERENCODERPROC(ByVal filter As IntPtr, ByVal filterName As IntPtr, ByVal filterGuid As IntPtr, ByVal user As IntPtr) As Boolean
Public Delegate Function FILTERPROC(ByVal handle As Integer, ByVal filterName As IntPtr, ByVal filter As IntPtr, ByVal user As IntPtr) As Boolean

''' <summary>
''' Values run 1 to 12 with no zero member, so a default-initialised BASSVIDEOAction variable holds
''' 0, which matches no name.
''' </summary>
Public Enum BASSVIDEOAction As Integer
    BassVideo_OpenDone = 1
    BassVideo_Buffering = 2
    BassVideo_FoundVideo = 3
    BassVideo_EndStream = 4
    BassVideo_DShow_Event = 5
    BassVideo_WM_Move = 6
    BassVideo_WM_Size = 7
    BassVideo_WM_Paint = 8
    BassVideo_WM_Mouse_Click = 9
    BassVideo_WM_Mouse_Move = 10
    BassVideo_PlayEvent = 11
    BassVideo_Select_Filter = 12
End Enum

Public Enum BASSVIDEOColor As Integer
    COLOR_Brightness = 1
    COLOR_Contrast = 2
    COLOR_Hue = 3
    COLOR_Saturation = 4
End Enum

''' <summary>
''' The VMR9 members reuse 1, 2 and 3, the same values as EFFECT_Position_X, EFFECT_Position_Y and
''' EFFECT_Text. A comparison cannot tell the two groups apart, and ToString on 1 may return either
''' name.
''' </summary>
Public Enum BASSVIDEOEffect As Integer
    EFFECT_Position_X = 1
    EFFECT_Position_Y = 2
    EFFECT_Text = 3
    EFFECT_Text_Color = 4
    EFFECT_Font = 5
    EFFECT_Picture_Handle = 6
    EFFECT_Picture_Alpha = 7
    EFFECT_Picture_Transparent = 8
    EFFECT_VMR9_ZORDER = 1
    EFFECT_VMR9_ALPHA = 2
    EFFECT_VMR9_BGRCOLOR = 3
End Enum

''' <summary>
''' The first three values are encoder kinds and the last two are capture device kinds, all in one 0
''' to 4 range.
''' </summary>
Public Enum BASSVIDEOEncoderType As Integer
    EncoderType_Video = 0
    EncoderType_Audio = 1
    EncoderType_WMASF = 2
    Device_Video_Capture = 3
    Device_Audio_Capture = 4
End Enum

''' <summary>
''' The numbering has gaps, for example nothing at 15, 32 to 35 or 38 to 47. Casting an arbitrary
''' Integer to this type can yield a value with no name, and ToString then returns just the number.
''' </summary>
Public Enum BASSVIDEOEvent As Integer
    EC_OK = 0
    EC_COMPLETE = 1
    EC_USERABORT = 2
    EC_ERRORABORT = 3
    EC_TIME = 4
    EC_REPAINT = 5
    EC_STREAM_ERROR_STOPPED = 6
    EC_STREAM_ERROR_STILLPLAYING = 7
    EC_ERROR_STILLPLAYING = 8
    EC_PALETTE_CHANGED = 9
    EC_VIDEO_SIZE_CHANGED = 10
    EC_QUALITY_CHANGE = 11
    EC_SHUTTING_DOWN = 12
    EC_CLOCK_CHANGED = 13
    EC_PAUSED = 14
    EC_OPENING_FILE = 16
    EC_BUFFERING_DATA = 17
    EC_FULLSCREEN_LOST = 18
    EC_ACTIVATE = 19
    EC_NEED_RESTART = 20
    EC_WINDOW_DESTROYED = 21
    EC_DISPLAY_CHANGED = 22
    EC_STARVATION = 23
    EC_OLE_EVENT = 24
    EC_NOTIFY_WINDOW = 25
    EC_STREAM_CONTROL_STOPPED = 26
    EC_STREAM_CONTROL_STARTED = 27
    EC_END_OF_SEGMENT = 28
    EC_SEGMENT_STARTED = 29
    EC_LENGTH_CHANGED = 30
    EC_DEVICE_LOST = 31
    EC_STEP_COMPLETE = 36
    EC_SKIP_FRAMES = 37
    EC_TIMECODE_AVAILABLE = 48
    EC_EXTDEVICE_MODE_CHANGE = 49
    EC_STATE_CHANGE = 50
    EC_GRAPH_CHANGED = 80
    EC_CLOCK_UNSET = 81
    EC_VMR_RENDERDEVICE_SET = 83
    ''' <summary>
    ''' These three are powers of two and collide with EC_COMPLETE (1), EC_USERABORT (2) and EC_TIME
    ''' (4). A value of 4 compares equal to both VMR_RENDER_DEVICE_SYSMEM and EC_TIME.
    ''' </summary>
    VMR_RENDER_DEVICE_OVERLAY = 1
    VMR_RENDER_DEVICE_VIDMEM = 2
    VMR_RENDER_DEVICE_SYSMEM = 4
    EC_VMR_SURFACE_FLIPPED = 84
    EC_VMR_RECONNECTION_FAILED = 85
    EC_PREPROCESS_COMPLETE = 86
    EC_CODECAPI_EVENT = 87
End Enum

''' <summary>
''' VIDEOTYPE_UNKNOW is 0 and so is the default. The remaining members count up by one from 1 to 81
''' without gaps.
''' </summary>
Public Enum BASSVIDEOFormat As Integer
    VIDEOTYPE_UNKNOW = 0
    VIDEOTYPE_RGB1 = 1
    VIDEOTYPE_RGB4 = 2
    VIDEOTYPE_RGB8 = 3
    VIDEOTYPE_RGB555 = 4
    VIDEOTYPE_RGB565 = 5
    VIDEOTYPE_RGB24 = 6
    VIDEOTYPE_RGB32 = 7
    VIDEOTYPE_ARGB1555 = 8
    VIDEOTYPE_ARGB32 = 9
    VIDEOTYPE_ARGB4444 = 10
    VIDEOTYPE_A2R10G10B10 = 11
    VIDEOTYPE_A2B10G10R10 = 12
    VIDEOTYPE_AYUV = 13
    VIDEOTYPE_YUY2 = 14
    VIDEOTYPE_UYVY = 15
    VIDEOTYPE_IMC1 = 16
    VIDEOTYPE_IMC3 = 17
    VIDEOTYPE_IMC2 = 18
    VIDEOTYPE_IMC4 = 19
    VIDEOTYPE_YV12 = 20
    VIDEOTYPE_NV12 = 21
    VIDEOTYPE_Y411 = 22
    VIDEOTYPE_Y41P = 23
    VIDEOTYPE_Y211 = 24
    VIDEOTYPE_YVYU = 25
    VIDEOTYPE_YVU9 = 26
    VIDEOTYPE_IF09 = 27
    VIDEOTYPE_AnalogVideo_NTSC_M = 28
    VIDEOTYPE_AnalogVideo_PAL_B = 29
    VIDEOTYPE_AnalogVideo_PAL_D = 30
    VIDEOTYPE_AnalogVideo_PAL_G = 31
    VIDEOTYPE_AnalogVideo_PAL_H = 32
    VIDEOTYPE_AnalogVideo_PAL_I = 33
    VIDEOTYPE_AnalogVideo_PAL_M = 34
    VIDEOTYPE_AnalogVideo_PAL_N = 35
    VIDEOTYPE_AnalogVideo_SECAM_B = 36
    VIDEOTYPE_AnalogVideo_SECAM_D = 37
    VIDEOTYPE_AnalogVideo_SECAM_G = 38
    VIDEOTYPE_AnalogVideo_SECAM_H = 39
    VIDEOTYPE_AnalogVideo_SECAM_K = 40
    VIDEOTYPE_AnalogVideo_SECAM_K1 = 41
    VIDEOTYPE_AnalogVideo_SECAM_L = 42
    VIDEOTYPE_AI44 = 43
    VIDEOTYPE_IA44 = 44
    VIDEOTYPE_dvsl = 45
    VIDEOTYPE_dvsd = 46
    VIDEOTYPE_dvhd = 47
    VIDEOTYPE_dv25 = 48
    VIDEOTYPE_dv50 = 49
    VIDEOTYPE_dvh1 = 50
    VIDEOTYPE_DVCS = 51
    VIDEOTYPE_RGB32_D3D_DX7_RT = 52
    VIDEOTYPE_RGB16_D3D_DX7_RT = 53
    VIDEOTYPE_ARGB32_D3D_DX7_RT = 54
    VIDEOTYPE_ARGB4444_D3D_DX7_RT = 55
    VIDEOTYPE_ARGB1555_D3D_DX7_RT = 56
    VIDEOTYPE_RGB32_D3D_DX9_RT = 57
    VIDEOTYPE_RGB16_D3D_DX9_RT = 58
    VIDEOTYPE_ARGB32_D3D_DX9_RT = 59
    VIDEOTYPE_ARGB4444_D3D_DX9_RT = 60
    VIDEOTYPE_ARGB1555_D3D_DX9_RT = 61
    VIDEOTYPE_CFCC = 62
    VIDEOTYPE_CLJR = 63
    VIDEOTYPE_CPLA = 64
    VIDEOTYPE_CLPL = 65
    VIDEOTYPE_IJPG = 66
    VIDEOTYPE_MDVF = 67
    VIDEOTYPE_MJPG = 68
    VIDEOTYPE_MPEG1Packet = 69
    VIDEOTYPE_MPEG1Payload = 70
    VIDEOTYPE_Overlay = 71
    VIDEOTYPE_Plum = 72
    VIDEOTYPE_QTJpeg = 73
    VIDEOTYPE_QTMovie = 74
    VIDEOTYPE_QTRle = 75
    VIDEOTYPE_QTRpza = 76
    VIDEOTYPE_QTSmc = 77
    VIDEOTYPE_TVMJ = 78
    VIDEOTYPE_VPVBI = 79
    VIDEOTYPE_VPVideo = 80
    VIDEOTYPE_WAKE = 81
End Enum

''' <summary>
''' BassVideo_Default is 0, so an unset BASSVIDEOOption already selects it.
''' </summary>
Public Enum BASSVIDEOOption As Integer
    BassVideo_Default = 0
    BassVideo_VMR9 = 1
    BassVideo_VMR9_Windowless = 2
    BassVideo_EVR = 3
    BassVideo_Overlay = 4
    BassVideo_NoVideo = 5
    BassVideo_Use_Thread_Streaming = 6
End Enum

Public Enum BASSVIDEOOutputType As Integer
    Video_AVI = 0
    Video_WMV = 1
End Enum

''' <summary>
''' Levels skip 2 and 5, so consecutive numbers do not map to consecutive ratings.
''' </summary>
Public Enum BASSVIDEOParentalLevel As Integer
    DVD_Level_G = 1
    DVD_Level_PG = 3
    DVD_Level_PG13 = 4
    DVD_Level_R = 6
    DVD_Level_NC17 = 7
    ''' <summary>
    ''' In Visual Basic a hex literal that fits 32 bits is read as a signed Integer. &amp;H80000000
    ''' is therefore -2147483648, the only negative member, and it sorts below every rating level.
    ''' </summary>
    DVD_Level_Disabled = &H80000000
End Enum

''' <summary>
''' R43 is 0 and is the default. RCustom at 4 is the highest value.
''' </summary>
Public Enum BASSVIDEORatio As Integer
    R43 = 0
    R169 = 1
    RSource = 2
    RFree = 3
    RCustom = 4
End Enum

''' <summary>
''' With Flags, ToString combines member names for OR-ed values. Because BASSVIDEO_MEDIA_UNKNOWN is
''' 0, HasFlag(BASSVIDEO_MEDIA_UNKNOWN) is true for every value and cannot be used as a test.
''' </summary>
<Flags()> _
Public Enum BASSVIDEOType As Integer
    BASSVIDEO_MEDIA_UNKNOWN = 0
    BASSVIDEO_MEDIA_AVI = 2
End Enum

''' <summary>
''' Profiles are numbered 0 to 26 consecutively, so WMP_V80_255VideoPDA is the default of an unset
''' variable.
''' </summary>
Public Enum BASSVIDEOWMProfile As Integer
    WMP_V80_255VideoPDA = 0
    WMP_V80_150VideoPDA = 1
    WMP_V80_28856VideoMBR = 2
    WMP_V80_100768VideoMBR = 3
    WMP_V80_288100VideoMBR = 4
    WMP_V80_288Video = 5
    WMP_V80_56Video = 6
    WMP_V80_100Video = 7
    WMP_V80_256Video = 8
    WMP_V80_384Video = 9
    WMP_V80_768Video = 10
    WMP_V80_700NTSCVideo = 11
    WMP_V80_1400NTSCVideo = 12
    WMP_V80_384PALVideo = 13
    WMP_V80_700PALVideo = 14
    WMP_V80_288MonoAudio = 15
    WMP_V80_288StereoAudio = 16
    WMP_V80_32StereoAudio = 17
    WMP_V80_48StereoAudio = 18
    WMP_V80_64StereoAudio = 19
    WMP_V80_96StereoAudio = 20
    WMP_V80_128StereoAudio = 21
    WMP_V80_288VideoOnly = 22
    WMP_V80_56VideoOnly = 23
    WMP_V80_FAIRVBRVideo = 24
    WMP_V80_HIGHVBRVideo = 25
    WMP_V80_BESTVBRVideo = 26
End Enum

''' <summary>
''' Settings run 0 to 3, with WM_PROFILE as the default value.
''' </summary>
Public Enum BASSVIDEOWMSetting As Integer
    WM_PROFILE = 0
    WM_DONT_COMPRESS = 1
    WM_MULTI_PASS = 2
    WM_AUTOINDEX = 3
End Enum

#End Region
