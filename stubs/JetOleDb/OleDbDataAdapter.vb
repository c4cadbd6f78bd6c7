' Stand-in for the Jet OLE DB provider's data adapter and command builder (see OleDbConnection.vb): Fill, FillSchema
' and Update are Mono.Data.Sqlite's data adapter's, run with the commands turned into SQLite's; the command builder is
' SQLite's, which makes the INSERT, UPDATE and DELETE from the select command and the table's primary key.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteDataAdapter
        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand
        Public Property UpdateCommand As OleDbCommand
        Public Property DeleteCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Property ContinueUpdateOnError As Boolean
            Get
                Return Inner.ContinueUpdateOnError
            End Get
            Set(ByVal value As Boolean)
                Inner.ContinueUpdateOnError = value
            End Set
        End Property

        Public ReadOnly Property TableMappings As Common.DataTableMappingCollection
            Get
                Return Inner.TableMappings
            End Get
        End Property

        ' Hands the commands, as SQLite runs them, to the inner adapter, runs the job and turns SQLite's errors into Jet's.
        Private Function Run(Of T)(ByVal job As Func(Of T)) As T
            ReleaseCommands()
            Inner.SelectCommand = If(SelectCommand Is Nothing, Nothing, SelectCommand.ToSqlite())
            Inner.InsertCommand = If(InsertCommand Is Nothing, Nothing, InsertCommand.ToSqlite())
            Inner.UpdateCommand = If(UpdateCommand Is Nothing, Nothing, UpdateCommand.ToSqlite())
            Inner.DeleteCommand = If(DeleteCommand Is Nothing, Nothing, DeleteCommand.ToSqlite())
            Try
                Return job()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Run(Function() Inner.Fill(dataSet, srcTable))
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal startRecord As Integer, ByVal maxRecords As Integer, ByVal srcTable As String) As Integer
            Return Run(Function() Inner.Fill(dataSet, startRecord, maxRecords, srcTable))
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Run(Function() Inner.Fill(dataTable))
        End Function

        Public Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType, ByVal srcTable As String) As DataTable()
            Return Run(Function() Inner.FillSchema(dataSet, schemaType, srcTable))
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Run(Function() Inner.Update(dataSet, srcTable))
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return Run(Function() Inner.Update(dataTable))
        End Function

        Private Sub ReleaseCommands()
            For Each Command As SqliteCommand In {Inner.SelectCommand, Inner.InsertCommand, Inner.UpdateCommand, Inner.DeleteCommand}
                If Command IsNot Nothing Then Command.Dispose()
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ReleaseCommands()
            Inner.Dispose()
        End Sub

    End Class

    ' Makes the INSERT, UPDATE and DELETE commands of an adapter whose own are not set, as its Update needs them.
    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly mBuilder As New SqliteCommandBuilder
        Private mAdapter As OleDbDataAdapter

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            DataAdapter = adapter
        End Sub

        Public Property DataAdapter As OleDbDataAdapter
            Get
                Return mAdapter
            End Get
            Set(ByVal value As OleDbDataAdapter)
                mAdapter = value
                mBuilder.DataAdapter = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            mBuilder.Dispose()
        End Sub

    End Class

End Namespace
