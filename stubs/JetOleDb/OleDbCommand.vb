' Stand-in for the Jet OLE DB provider's commands, parameters and data reader (see OleDbConnection.vb): each run hands
' the SQL, turned into SQLite's dialect, and the parameters, bound by position to the ? marks, to Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        ''' <summary>
        ''' The value is stored but never read, so every command runs as plain SQL text, unlike
        ''' System.Data.OleDb, where StoredProcedure and TableDirect change what is run.
        ''' </summary>
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, Optional ByVal connection As OleDbConnection = Nothing)
            Me.CommandText = cmdText
            Me.Connection = connection
        End Sub

        ' The command as SQLite runs it: Jet SQL turned into SQLite's, the parameters in order and unnamed.
        Friend Function ToSqlite() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Inner Is Nothing Then Throw New InvalidOperationException("The Connection property has not been initialized.")
            Dim Command As New SqliteCommand(JetSql.ToSqlite(CommandText), Connection.Inner)
            For Each Parameter As OleDbParameter In Parameters
                ' Only the value and the source mapping reach SQLite; the name, type, size and
                ' direction are dropped, so an output parameter is never filled, unlike
                ' System.Data.OleDb.
                Command.Parameters.Add(New SqliteParameter With {.Value = If(Parameter.Value, DBNull.Value), .SourceColumn = Parameter.SourceColumn,
                                       .SourceVersion = Parameter.SourceVersion, .SourceColumnNullMapping = Parameter.SourceColumnNullMapping})
            Next
            Return Command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using Command As SqliteCommand = ToSqlite()
                    Return Command.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ' Nothing when no row comes back, DBNull.Value for a Null, as Jet gives.
        Public Function ExecuteScalar() As Object
            Try
                Using Command As SqliteCommand = ToSqlite()
                    Return Command.ExecuteScalar()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Return New OleDbDataReader(ToSqlite())
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ''' <summary>
        ''' This does nothing in this stub, since each run creates and disposes its own SQLite
        ''' command (a reader's command is disposed by its Close).
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
        Public Property OleDbType As OleDbType
        Public Property Size As Integer
        Public Property Direction As ParameterDirection = ParameterDirection.Input
        Public Property IsNullable As Boolean
        Public Property SourceColumn As String = ""
        Public Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Property SourceColumnNullMapping As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        ' The form a data set designer's table adapter uses.
        Public Sub New(ByVal parameterName As String, ByVal dbType As OleDbType, ByVal size As Integer, ByVal direction As ParameterDirection,
                       ByVal precision As Byte, ByVal scale As Byte, ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion,
                       ByVal sourceColumnNullMapping As Boolean, ByVal value As Object)
            ' The precision and scale arguments are ignored here, whereas System.Data.OleDb keeps
            ' them in the parameter's Precision and Scale.
            Me.ParameterName = parameterName
            OleDbType = dbType
            Me.Size = size
            Me.Direction = direction
            Me.SourceColumn = sourceColumn
            Me.SourceVersion = sourceVersion
            Me.SourceColumnNullMapping = sourceColumnNullMapping
            Me.Value = value
        End Sub
    End Class

    ' Jet binds parameters by position; their names are not used.
    Public Class OleDbParameterCollection
        Inherits Collections.Generic.List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim Parameter As New OleDbParameter(parameterName, value)
            Add(Parameter)
            Return Parameter
        End Function
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly mCommand As SqliteCommand
        Private ReadOnly mReader As SqliteDataReader

        Friend Sub New(ByVal command As SqliteCommand)
            mCommand = command
            mReader = command.ExecuteReader()
        End Sub

        Public Function Read() As Boolean
            Try
                Return mReader.Read()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return mReader.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mReader(name)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return mReader(ordinal)
            End Get
        End Property

        Public Sub Close()
            mReader.Close()
            mCommand.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

End Namespace
