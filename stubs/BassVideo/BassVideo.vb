' Stand-in for the BassVideo add-on's wrapper class (bassvideo.dll plays video files through DirectShow, which
' can't be had here). Compiled into AV Mix Master beside its enums and delegates (Mixer.vb). A video stream is
' a BASS stream over the file (see stubs/Bass.Net): a clock whose length is the file's duration; there is no
' picture, so the windows it is given stay as they are. Opening is reported to the stream's VIDEOPROC on a
' thread of its own, as the add-on does.
Imports Un4seen.Bass

Public NotInheritable Class BassVideo

    Private Sub New()
    End Sub

    Public Shared Function BASS_Video_StreamCreateFile(ByVal file As String, ByVal flags As BASSFlag, ByVal proc As VIDEOPROC, ByVal user As IntPtr) As Integer
        Dim handle As Integer = Bass.BASS_StreamCreateFile(file, 0, 0, flags)
        If handle <> 0 AndAlso proc IsNot Nothing Then
            Threading.ThreadPool.QueueUserWorkItem(Sub(state) proc(handle, BASSVIDEOAction.BassVideo_OpenDone, 0, 0, user))
        End If
        Return handle
    End Function

    Public Shared Function BASS_Video_AddVideo(ByVal handle As Integer, ByVal hWnd As IntPtr, ByVal rect As Rectangle, ByVal flags As BASSFlag) As Boolean
        Return Bass.BASS_ChannelGetLength(handle) >= 0
    End Function

    Public Shared Function BASS_Video_SetVideoWindow(ByVal handle As Integer, ByVal hWnd As IntPtr, ByVal rect As Rectangle, ByVal flags As Integer) As Boolean
        Return Bass.BASS_ChannelGetLength(handle) >= 0
    End Function

    Public Shared Function BASS_Video_WindowResize(ByVal handle As Integer, ByVal rect As Rectangle, ByVal flags As Integer) As Boolean
        Return Bass.BASS_ChannelGetLength(handle) >= 0
    End Function

    Public Shared Function BASS_Video_SetRatio(ByVal handle As Integer, ByVal ratio As BASSVIDEORatio, ByVal x As Integer, ByVal y As Integer) As Boolean
        Return Bass.BASS_ChannelGetLength(handle) >= 0
    End Function

    Public Shared Function BASS_Video_GetLength(ByVal handle As Integer) As Long
        Return Bass.BASS_ChannelGetLength(handle)
    End Function

    Public Shared Function BASS_Video_GetPosition(ByVal handle As Integer) As Long
        Return Bass.BASS_ChannelGetPosition(handle)
    End Function

    Public Shared Function BASS_Video_SetPosition(ByVal handle As Integer, ByVal pos As Long) As Boolean
        Return Bass.BASS_ChannelSetPosition(handle, pos)
    End Function

    Public Shared Function BASS_Video_Stop(ByVal handle As Integer) As Boolean
        Return Bass.BASS_ChannelStop(handle)
    End Function

    Public Shared Function BASS_Video_StreamFree(ByVal handle As Integer) As Boolean
        Return Bass.BASS_StreamFree(handle)
    End Function

    Public Shared Function BASS_Video_Free() As Boolean
        Return True
    End Function

End Class
