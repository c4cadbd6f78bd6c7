''' <summary>
''' Holds one video's metadata as plain read/write properties, each backed by its own private field
''' with no validation, conversion or link between fields. No constructor is declared, so Visual
''' Basic supplies a parameterless one and an instance starts empty, to be filled one property at a
''' time. Until set, the strings are Nothing, Rating, PlayCount and Importance are 0, and
''' LastPlayDate is Date.MinValue. Duration is kept as a String, so any parsing into a time value is
''' up to callers. Nothing limits the ranges of Rating or Importance, so any bounds must be enforced
''' by whoever assigns them.
''' </summary>
Public Class YoutubeTrack
    Private _Artist As String
    Private _Title As String
    Private _Rating As Integer
    Private _Duration As String
    Private _PlayCount As Integer
    Private _Comments As String
    Private _VideoID As String
    Private _videoURL As String
    Private _LastPlayDate As Date
    Private _ThumbnailURL As String
    Private _Importance As Integer


#Region "Properties"
    Public Property VideoID() As String
        Get
            Return _VideoID
        End Get

        Set(ByVal Value As String)
            _VideoID = Value
        End Set
    End Property

    Public Property ThumbnailURL() As String
        Get
            Return _ThumbnailURL
        End Get

        Set(ByVal Value As String)
            _ThumbnailURL = Value
        End Set
    End Property

    Public Property VideoURL() As String
        Get
            Return _videoURL
        End Get

        Set(ByVal Value As String)
            _videoURL = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return _Title
        End Get

        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property

    Public Property Artist() As String
        Get
            Return _Artist
        End Get

        Set(ByVal Value As String)
            _Artist = Value
        End Set
    End Property
    Public Property LastPlayDate() As Date
        Get
            Return _LastPlayDate
        End Get

        Set(ByVal Value As Date)
            _LastPlayDate = Value
        End Set
    End Property

    Public Property Rating() As Integer
        Get
            Return _Rating
        End Get

        Set(ByVal value As Integer)
            _Rating = value
        End Set
    End Property

    Public Property Importance() As Integer
        Get
            Return _Importance
        End Get

        Set(ByVal value As Integer)
            _Importance = value
        End Set
    End Property
    Public Property Duration() As String
        Get
            Return _Duration
        End Get

        Set(ByVal value As String)
            _Duration = value
        End Set
    End Property

    Public Property PlayCount() As Integer
        Get
            Return _PlayCount
        End Get

        Set(ByVal value As Integer)
            _PlayCount = value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return _Comments
        End Get

        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property
#End Region

End Class
