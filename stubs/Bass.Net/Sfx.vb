' Stand-in for the BASS_SFX visualisation add-on (bass_sfx.dll): there are no visualisation plugins nor
' Windows Media Player here and no sound to show, so a plugin made from an existing file (or from the one plain
' visualisation listed in place of Windows Media Player's) starts, stops and resizes, and its rendering leaves
' the window as it is.
Namespace Global.Un4seen.Bass.AddOn.Sfx

    Public Enum BASSSFXFlag As Integer
        BASS_SFX_DEFAULT = 0
    End Enum

    Public Class BASS_SFX_PLUGININFO
        Public clsid As String = ""
    End Class

    Public NotInheritable Class BassSfx

        Private Shared ReadOnly Plugins As New Dictionary(Of Integer, String)
        Private Shared NextHandle As Integer
        Private Const PlainVisualisation As String = "{5F3C7C2A-2E4B-4C43-9B7E-6A0C1D2E3F40}"

        Private Sub New()
        End Sub

        Public Shared Function BASS_SFX_Init(ByVal hInstance As IntPtr, ByVal hWnd As IntPtr) As Boolean
            Return True
        End Function

        Public Shared Function BASS_SFX_PluginCreate(ByVal file As String, ByVal hPluginWnd As IntPtr, ByVal width As Integer, ByVal height As Integer, ByVal flags As BASSSFXFlag) As Integer
            If Not IO.File.Exists(file) AndAlso file <> PlainVisualisation Then Return 0
            SyncLock Plugins
                NextHandle += 1
                Plugins(NextHandle) = file
                Return NextHandle
            End SyncLock
        End Function

        Private Shared Function IsPlugin(ByVal handle As Integer) As Boolean
            SyncLock Plugins
                Return Plugins.ContainsKey(handle)
            End SyncLock
        End Function

        Public Shared Function BASS_SFX_PluginStart(ByVal handle As Integer) As Boolean
            Return IsPlugin(handle)
        End Function

        Public Shared Function BASS_SFX_PluginStop(ByVal handle As Integer) As Boolean
            Return IsPlugin(handle)
        End Function

        Public Shared Function BASS_SFX_PluginSetStream(ByVal handle As Integer, ByVal stream As Integer) As Boolean
            Return IsPlugin(handle) AndAlso Channel.Find(stream) IsNot Nothing
        End Function

        Public Shared Function BASS_SFX_PluginResize(ByVal handle As Integer, ByVal width As Integer, ByVal height As Integer) As Boolean
            Return IsPlugin(handle)
        End Function

        Public Shared Function BASS_SFX_PluginRender(ByVal handle As Integer, ByVal stream As Integer, ByVal hDC As IntPtr) As Boolean
            Return IsPlugin(handle) AndAlso Channel.Find(stream) IsNot Nothing
        End Function

        Public Shared Function BASS_SFX_WMP_GetPluginCount() As Integer
            Return 1
        End Function

        Public Shared Function BASS_SFX_WMP_GetPlugin(ByVal index As Integer) As BASS_SFX_PLUGININFO
            If index <> 0 Then Return Nothing
            Return New BASS_SFX_PLUGININFO With {.clsid = PlainVisualisation}
        End Function

    End Class

End Namespace
