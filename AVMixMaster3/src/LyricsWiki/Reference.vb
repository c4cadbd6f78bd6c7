' Defines the result shapes and completion wrappers for a SOAP lyrics client. The three result
' classes are plain mutable property bags. Their SoapType attribute places them in the namespace
' it names, so the XML serializer can map SOAP-encoded responses onto their public properties.
' Each CompletedEventArgs class keeps the raw Object array a finished call produced, and passes
' the error, cancellation flag and user state to AsyncCompletedEventArgs. Its getters call
' RaiseExceptionIfNecessary before casting one array slot, so a failed or cancelled call surfaces
' as an exception rather than a bad cast. In every class, slot 0 feeds Result and any further
' slots feed the named extras in order.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace LyricsWiki
    
    ''' <summary>
    ''' Holds the artist and song pair that searchSongsCompletedEventArgs.Result casts to. Both
    ''' values stay Nothing until the serializer or a caller assigns them, and the setters store
    ''' whatever they get, Nothing and empty strings included.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:LyricWiki")>  _
    Public Class SongResult
        
        ''' <summary>
        ''' Backing store for artist. The serializer reads and writes public members, so renaming
        ''' the property rather than this field is what changes the XML element it matches.
        ''' </summary>
        Private artistField As String
        
        Private songField As String
        
        ''' <summary>
        ''' No validation or trimming happens here, so a value arrives exactly as deserialized.
        ''' </summary>
        Public Property artist() As String
            Get
                Return Me.artistField
            End Get
            Set(ByVal value As String)
                Me.artistField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with artist. Neither property checks the other, so a result may carry one without
        ''' the other.
        ''' </summary>
        Public Property song() As String
            Get
                Return Me.songField
            End Get
            Set(ByVal value As String)
                Me.songField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the artist, song, lyrics text and url of one lyrics lookup. Both
    ''' getSongCompletedEventArgs and getSongResultCompletedEventArgs cast slot 0 to this type, so a
    ''' change to its members affects both completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:LyricWiki")>  _
    Public Class LyricsResult
        
        Private artistField As String
        
        Private songField As String
        
        ''' <summary>
        ''' Lyrics text kept as deserialized, with no normalisation of line breaks or whitespace.
        ''' Callers must handle Nothing as well as an empty string.
        ''' </summary>
        Private lyricsField As String
        
        ''' <summary>
        ''' Kept as a plain String, not a Uri, so nothing checks that it parses.
        ''' </summary>
        Private urlField As String
        
        Public Property artist() As String
            Get
                Return Me.artistField
            End Get
            Set(ByVal value As String)
                Me.artistField = value
            End Set
        End Property
        
        Public Property song() As String
            Get
                Return Me.songField
            End Get
            Set(ByVal value As String)
                Me.songField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored reference without copying or trimming.
        ''' </summary>
        Public Property lyrics() As String
            Get
                Return Me.lyricsField
            End Get
            Set(ByVal value As String)
                Me.lyricsField = value
            End Set
        End Property
        
        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set(ByVal value As String)
                Me.urlField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Result type for getSOTD. Besides artist, song and lyrics it carries nominatedBy and reason
    ''' strings. It has no url member, unlike LyricsResult, so code that treats both types alike
    ''' cannot rely on one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:LyricWiki")>  _
    Public Class SOTDResult
        
        Private artistField As String
        
        Private songField As String
        
        ''' <summary>
        ''' Backing store for nominatedBy, settable like every other field here, with no check
        ''' against the other members.
        ''' </summary>
        Private nominatedByField As String
        
        Private reasonField As String
        
        Private lyricsField As String
        
        Public Property artist() As String
            Get
                Return Me.artistField
            End Get
            Set(ByVal value As String)
                Me.artistField = value
            End Set
        End Property
        
        Public Property song() As String
            Get
                Return Me.songField
            End Get
            Set(ByVal value As String)
                Me.songField = value
            End Set
        End Property
        
        Public Property nominatedBy() As String
            Get
                Return Me.nominatedByField
            End Get
            Set(ByVal value As String)
                Me.nominatedByField = value
            End Set
        End Property
        
        Public Property reason() As String
            Get
                Return Me.reasonField
            End Get
            Set(ByVal value As String)
                Me.reasonField = value
            End Set
        End Property
        
        Public Property lyrics() As String
            Get
                Return Me.lyricsField
            End Get
            Set(ByVal value As String)
                Me.lyricsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for checkSongExists. Its only value is the Boolean in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class checkSongExistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw values of the finished call, held by reference as passed in and never copied. Slot 0
        ''' is the value Result reads.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can build it.
        ''' RequestService.OnGetOpenRequestsOperationCompleted shows the pattern: it passes
        ''' InvokeCompletedEventArgs Results, Error, Cancelled and UserState straight through.
        ''' Whatever Results holds after a failure is never indexed, because every getter checks the
        ''' error first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, and an InvalidOperationException when it was cancelled. Reading
                ' Result from a failed completion therefore throws instead of returning False.
                Me.RaiseExceptionIfNecessary
                ' CType from Object follows VB conversion rules. A Nothing slot yields False
                ' rather than throwing, and a value that cannot convert to Boolean throws
                ' InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchArtists. Its only value is a String array in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchArtistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot comes back as Nothing, not as an empty array, so callers must
                ' check for both before indexing.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as searchArtistsCompletedEventArgs: one String array in slot 0, read only after
    ''' the error check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchAlbumsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the array held in the slot itself, not a copy, so a handler that
                ' modifies its elements changes what any later reader of Result sees.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchSongs. Unlike the other searches, slot 0 holds a single SongResult
    ''' rather than an array, so at most one match is delivered.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchSongsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SongResult
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast hands back the same SongResult instance held in the array. Changes made
                ' by one event handler are visible to every other handler that reads Result.
                Return CType(Me.results(0),SongResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getSOTD. Slot 0 is cast to SOTDResult, and a Nothing slot gives Nothing
    ''' rather than an empty result object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getSOTDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SOTDResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SOTDResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getSong, with a LyricsResult in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getSongCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As LyricsResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),LyricsResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Shares LyricsResult with getSongCompletedEventArgs. The two classes differ only in which
    ''' operation's completion builds them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getSongResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As LyricsResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),LyricsResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getArtist, with two slots. For results = {arr, s}, Result returns arr as
    ''' a String array and artist returns s.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getArtistCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        ''' <summary>
        ''' Each extra getter repeats the error check, so reading artist alone on a failed call also
        ''' throws.
        ''' </summary>
        Public ReadOnly Property artist() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Five slots in fixed order: 0 Result, 1 artist, 2 album, 3 year, 4 songs. The indices must
    ''' stay in step with the order the call's values were packed into the array. Shifting one
    ''' misreads every later property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getAlbumCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Here Result is a single String, not an array as in getArtistCompletedEventArgs,
                ' even though both calls also report an artist.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property artist() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property album() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        Public ReadOnly Property year() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' The value is converted by VB rules. A boxed Integer returns as is, a numeric
                ' string such as "12" becomes 12, and a Nothing slot yields 0, which cannot be
                ' told apart from an explicit zero.
                Return CType(Me.results(3),Integer)
            End Get
        End Property
        
        Public ReadOnly Property songs() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Track list from slot 4. A Nothing slot gives Nothing rather than an empty array.
                Return CType(Me.results(4),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three String slots: Result from 0, state from 1, hometown from 2. Each is read and cast
    ''' independently, so any of them may be Nothing while the others are set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getHometownCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property state() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property hometown() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for postArtist. Slot 0 is the Boolean outcome, slot 1 an artist string and
    ''' slot 2 a message string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class postArtistCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot converts to False, so a missing outcome reads the same as a
                ' reported False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property artist() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property message() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Five slots: Boolean outcome, artist, album, year and then message at index 4. Message sits
    ''' at a different index here than in postArtistCompletedEventArgs or
    ''' postSongCompletedEventArgs, so slot numbers are not interchangeable between these classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class postAlbumCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property artist() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property album() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        Public ReadOnly Property year() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Same conversion as getAlbumCompletedEventArgs.year: a Nothing slot gives 0.
                Return CType(Me.results(3),Integer)
            End Get
        End Property
        
        Public ReadOnly Property message() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for postSong, with four slots: outcome, artist, song, message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class postSongCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property artist() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property song() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        Public ReadOnly Property message() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Reads the same four slots in the same order as postSongCompletedEventArgs, so one routine
    ''' can read Result, artist, song and message from either.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class postSong_flagsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property artist() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property song() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        Public ReadOnly Property message() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Last slot of this array. An array shorter than four elements makes this getter
                ' throw IndexOutOfRangeException even after a successful call.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
End Namespace
