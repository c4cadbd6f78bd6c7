Imports Microsoft.Win32

''' <summary>
''' SMSMessage holds one received text: who sent it, its body and when it arrived.
''' </summary>
Public Class SMSMessage
    Public FromAddress As String
    Public SMS As String
    Public TimeReceived As Date
End Class

Module General

    Public sAppLoc As String = "AV Mix Master.exe"
    Public sPortName As String = "COM3"
    Public iInterval As Integer = 60
    Public bMaskPhone As Boolean = True
    Public sDefaultText As String = "SMS Request. Text your request to"
    Public iIgnoreHours As Integer = 1

    Public bIsUserRegistered As Boolean = False

    ''' <summary>
    ''' The name, email and key come from one registry subkey. A missing subkey or value reads as
    ''' "", so an absent key sets the flag to False without attempting decryption.
    ''' </summary>
    Sub CheckIfRegistered()
        ' check if we are registered
        Dim sUserFullName As String
        Dim sUserEmail As String
        Dim sKey As String
        sUserFullName = ReadRegistryLocalMachine("Software\\AlbeNor\\AVMixMaster\\UserReg", "User")
        sUserEmail = ReadRegistryLocalMachine("Software\\AlbeNor\\AVMixMaster\\UserReg", "Email")
        sKey = ReadRegistryLocalMachine("Software\\AlbeNor\\AVMixMaster\\UserReg", "Key")
        ' check the key for veracity
        If sKey.Length > 0 Then
            bIsUserRegistered = EncryptionTools.CheckKey(sUserFullName, sUserEmail, sKey)
        Else
            bIsUserRegistered = False
        End If
    End Sub


    Public Function ReadRegistryLocalMachine(ByVal sKey As String, ByVal sValue As String) As String
        ' open sub key
        Dim key As RegistryKey
        ' OpenSubKey returns Nothing when the path does not exist, and the check below turns that
        ' into "".
        key = Registry.LocalMachine.OpenSubKey(sKey)
        If Not key Is Nothing Then
            ' GetValue returns the supplied default "" when the named value is absent.
            Dim s As String = CStr(key.GetValue(sValue, ""))
            Return s
        Else
            Return ""
        End If
    End Function

End Module
