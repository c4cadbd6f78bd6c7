' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0, Access databases) behind System.Data.OleDb, which
' can't be had here (Mono's own System.Data.OleDb throws NotImplementedException in every member). The database files
' keep their names (medialibrary.mdb, users.mdb) but hold SQLite databases; the work is handed to Mono.Data.Sqlite,
' and the Jet SQL the programs send is turned into SQLite's dialect (JetSql.vb). Only the members the programs call.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private mConnectionString As String = ""
        Private mFile As String = ""
        Friend Inner As SqliteConnection

        Shared Sub New()
            JetFunctions.Register()
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' "Provider=...;Data Source=<file>": the file, with \ turned into / (SQLite opens files itself, past MONO_IOMAP);
        ' a relative name stays relative to the current directory.
        Public Property ConnectionString() As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                If Inner IsNot Nothing Then Inner.Dispose()
                mConnectionString = If(value, "")
                mFile = ""
                For Each Part As String In mConnectionString.Split(";"c)
                    Dim At As Integer = Part.IndexOf("="c)
                    If At > 0 AndAlso String.Equals(Part.Substring(0, At).Trim, "Data Source", StringComparison.OrdinalIgnoreCase) Then
                        mFile = Part.Substring(At + 1).Trim.Trim(""""c).Replace("\"c, "/"c)
                    End If
                Next
                ' Jet opens only an existing file, where SQLite would make a new empty one.
                Inner = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = mFile, .FailIfMissing = True}.ConnectionString)
            End Set
        End Property

        Public Sub Open()
            If Inner Is Nothing Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            If Not IO.File.Exists(mFile) Then Throw New OleDbException("Could not find file '" & mFile & "'.")
            Try
                Inner.Open()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
        End Sub

        ' OLE DB's restrictions for "Tables" (catalog, schema, table name, table type) are laid out as SQLite's.
        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues() As String) As DataTable
            Return Inner.GetSchema(collectionName, restrictionValues)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Inner IsNot Nothing Then Inner.Dispose()
        End Sub

    End Class

    ' Errors of the database engine.
    Public Class OleDbException
        Inherits Global.System.Data.Common.DbException

        Public Sub New(ByVal message As String, Optional ByVal innerException As Exception = Nothing)
            MyBase.New(message, innerException)
        End Sub

    End Class

End Namespace
