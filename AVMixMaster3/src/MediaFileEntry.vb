''' <summary>
''' Holds one queued media-library change: a file path, an optional second path, and the operation
''' to apply. For Rename the second path is the destination, while Add, Remove and Update read only
''' FileName. The am property returns the same value as FileName. The constructor sets all three
''' values, and the properties can change them later.
''' </summary>
Public Class MediaFileEntry
    Private _URL As String = ""
    Private _NewURL As String = ""

    Public Enum Operations
        Update
        Add
        Remove
        Rename
    End Enum
    Private _operation As Operations

    Public Sub New(ByVal URLOld As String, ByVal URLNew As String, ByVal Operatator As Operations)
        Me.FileName = URLOld
        Me.FileNameNew = URLNew
        Me.Operation = Operatator
    End Sub
    Public ReadOnly Property am() As Object
        Get
            Return _URL
        End Get
    End Property
    Public Property FileName() As String
        Get
            Return _URL
        End Get
        Set(value As String)
            _URL = value
        End Set
    End Property
    Public Property FileNameNew() As String
        Get
            Return _NewURL
        End Get
        Set(value As String)
            _NewURL = value
        End Set
    End Property
    Public Property Operation() As Operations
        Get
            Return _operation
        End Get
        Set(value As Operations)
            _operation = value
        End Set
    End Property
End Class
