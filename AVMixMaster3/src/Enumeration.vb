''' <summary>
''' Named values of the settings that hold the Options dialog's combo box indexes.
''' </summary>
Public Class Enumeration

    ''' <summary>
    ''' Player1DynamicGainMode / Player2DynamicGainMode: Off, Soft, Medium, Hard.
    ''' </summary>
    Public Enum GainMode As Integer
        off = 0
        soft = 1
        medium = 2
        hard = 3
    End Enum

    ''' <summary>
    ''' Player1Compressor / Player2Compressor: Off, Very Soft, Soft, Medium, Hard.
    ''' </summary>
    Public Enum Compressor As Integer
        Off = 0
        SoftHigh = 1
        Soft = 2
        Medium = 3
        Hard = 4
    End Enum

End Class
