''' <summary>
''' One slot of the sampler (frmSamples). A class, so a slot taken from Samples is changed in place.
''' </summary>
Public Class SampleRecord
    Public Title As String
    Public URL As String
    ''' <summary>
    ''' Byte positions in the sample's stream; -1 means unset.
    ''' </summary>
    Public CuePos As Long
    Public EndPos As Long
    Public AutoStop As Boolean
    Public LoopEnabled As Boolean
End Class

''' <summary>
''' The sampler's slots, indexed by the slot button's Tag.
''' </summary>
Public Class Samples
    Inherits List(Of SampleRecord)
End Class
