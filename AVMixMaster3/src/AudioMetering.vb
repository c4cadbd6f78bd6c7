Imports Un4seen.Bass
''' <summary>
''' Scans a file for leading and trailing silence. It reports byte positions through the callback
''' instead of returning them.
''' </summary>
Public Class AudioMetering

    Private sFile As String
    Private threshold As Integer
    Private pCallback As AudioMeteringCallBack

    ''' <summary>
    ''' iThreshold is compared with the absolute 16-bit sample value, so its useful range is 0 to
    ''' 32767.
    ''' </summary>
    Public Sub New(ByVal sFileName As String, ByVal iThreshold As Integer, ByVal cb As AudioMeteringCallBack)
        sFile = sFileName
        threshold = iThreshold
        pCallback = cb

    End Sub

    Public Sub GetSilenceLength()

        ' 50001 shorts hold 100002 bytes, enough for the largest read of 100000 bytes below.
        Dim buffer(50000) As Short
        Dim len, n As Integer
        Dim i, ii As Integer
        Dim start As Integer = 0
        Dim iSoundEnd As Integer
        Dim st As Integer

        Try
            'Create stream
            st = Bass.BASS_StreamCreateFile(sFile, 0, 0, BASSFlag.BASS_STREAM_DECODE)
            If st = 0 Then pCallback.Invoke(0, 0, 0) : Exit Sub


            ' Get start silence
            Do
                'read a chunk of data
                len = Bass.BASS_ChannelGetData(st, buffer, 20000) / 2
                'loop through the buffer
                n = 0
                ' n starts at 1, so the first sample of each chunk is never tested.
                Do
                    n += 1
                Loop While n < len And Math.Abs(CInt(buffer(n))) <= threshold
                ' Get bytes position
                start += n * 2

                If n < len Then
                    ' found sound -> search again
                    Do
                        n -= 1
                        start -= 2
                    Loop While n And Math.Abs(CInt(buffer(n))) > (threshold / 4)

                    Exit Do
                End If
            Loop While Bass.BASS_ChannelIsActive(st) <> 0

            Dim blank As Integer
            ' iSoundStart keeps the leading point because start is reused for the trailing search.
            Dim iSoundStart As Integer = start

            'get file length
            ii = Bass.BASS_ChannelGetLength(st)
            Dim llen As Long = ii
            Do
                'set position
                'put some checks in happens
                ii = IIf(ii < 100000, 0, ii - 100000)
                Bass.BASS_ChannelSetPosition(st, ii)

                'read a chunk of data
                len = Bass.BASS_ChannelGetData(st, buffer, 100000) / 2
                'loop through the buffer
                i = len
                Do
                    i -= 1
                Loop While i >= 0 AndAlso Math.Abs(CInt(buffer(i))) <= (threshold / 2)

                If i > 0 Then
                    ' found sound -> search again
                    blank = (i * 2)
                    ' Absolute byte position of the last sound found.
                    start = ii + blank
                    Exit Do
                End If

            Loop While ii > start

            iSoundEnd = start

            'add up the silence time
            Bass.BASS_StreamFree(st)
            'put some overflow logic here just in case we don't calculate properly
            If iSoundEnd < (llen * 0.75) Then iSoundEnd = llen

            ' The arguments are the leading end, the trailing start and the total length, all in
            ' bytes.
            pCallback.Invoke(iSoundStart, iSoundEnd, llen)


        Catch ex As Exception
            Console.WriteLine("DEBUG: Silence Detection: " & ex.Message)
            If st <> 0 Then Bass.BASS_StreamFree(st)

            ' Any exception reports 0, 0, 0 so the caller can tell detection did not succeed.
            pCallback.Invoke(0, 0, 0)

        End Try

    End Sub

    Public Sub VideoGetSilenceLength()

        Dim buffer(50000) As Short
        Dim len, n As Integer
        Dim i, ii As Integer
        Dim start As Integer = 0
        Dim iSoundEnd As Integer
        Dim st As Integer

        st = BassVideo.BASS_Video_StreamCreateFile(sFile, BASSFlag.BASS_STREAM_DECODE, Nothing, IntPtr.Zero)
        If st = 0 Then pCallback.Invoke(0, 0, 0) : Exit Sub


        ' Get start silence
        Do
            'read a chunk of data
            len = Bass.BASS_ChannelGetData(st, buffer, 20000) / 2
            'loop through the buffer
            n = 0
            Do
                n += 1
            Loop While n < len And Math.Abs(CInt(buffer(n))) <= threshold
            ' Get bytes position
            start += n * 2

            If n < len Then
                ' found sound -> search again
                Do
                    n -= 1
                    start -= 2
                Loop While n And Math.Abs(CInt(buffer(n))) > (threshold / 4)

                Exit Do
            End If
        Loop While Bass.BASS_ChannelIsActive(st) <> 0

        Dim blank As Integer
        Dim iSoundStart As Integer = start

        'get file length
        ii = BassVideo.BASS_Video_GetLength(st)
        Dim llen As Long = ii
        Do
            'set position
            'put some checks in happens
            ii = IIf(ii < 100000, 0, ii - 100000)
            BassVideo.BASS_Video_SetPosition(st, ii)

            'read a chunk of data
            len = Bass.BASS_ChannelGetData(st, buffer, 100000) / 2
            'loop through the buffer
            i = len
            Do
                i -= 1
            Loop While i >= 0 AndAlso Math.Abs(CInt(buffer(i))) <= (threshold / 2)

            If i > 0 Then
                ' found sound -> search again
                blank = (i * 2)
                start = ii + blank
                Exit Do
            End If

        Loop While ii > start

        iSoundEnd = start

        'add up the silence time
        BassVideo.BASS_Video_StreamFree(st)
        'put some overflow logic here just in case we don't calculate properly
        If iSoundEnd < (llen * 0.75) Then iSoundEnd = llen

        pCallback.Invoke(iSoundStart, iSoundEnd, llen)


    End Sub

End Class
