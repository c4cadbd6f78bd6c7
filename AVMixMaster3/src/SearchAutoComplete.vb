''' <summary>
''' Reads recent History entries into an AutoCompleteStringCollection, which is always passed to the
''' callback, empty or partly filled if the query fails.
''' </summary>
Public Class SearchAutoComplete
    Private sSQL As String
    Private sMediaType As String
    Private iImageIndex As Integer
    Private pCallBackMethod As SearchAutoCompleteCallback

    Public Sub New(cb As SearchAutoCompleteCallback)
        pCallBackMethod = cb
    End Sub

    Public Sub GetAutoCompleteEntries()
        Dim Results As String = ""
        Dim iMax As Integer = 0
        Dim iReturned(0) As Integer
        Dim autoComp As New AutoCompleteStringCollection()
        Dim counter As Integer = 0

        Try

            Using conn As New OleDb.OleDbConnection()
            conn.ConnectionString = GeneralFunctions.strConn
            Dim sSQL As New OleDb.OleDbCommand()
            sSQL.Connection = conn
            sSQL.CommandType = CommandType.Text
            ' The inner query takes the 500 most recent plays by PlayDate; DISTINCT then drops
            ' repeated artist and title pairs.
            sSQL.CommandText = "SELECT DISTINCT [Artist],[Title] FROM (SELECT TOP 500 [Artist],[Title] FROM [History] ORDER BY [PlayDate] DESC)"
            conn.Open()

            Dim Reader As OleDb.OleDbDataReader
            Reader = sSQL.ExecuteReader()
            If Reader.HasRows Then
                ' Each row adds three entries, so row ("A", "B") adds "A B", "A" and "B"; reading
                ' stops after 1000 rows.
                While Reader.Read() = True And counter < 1000
                    autoComp.Add(Reader("Artist").ToString & " " & Reader("Title").ToString)
                    autoComp.Add(Reader("Artist").ToString)
                    autoComp.Add(Reader("Title").ToString)
                    counter += 1
                End While
            End If
            Reader.Close()
            End Using

        Catch ex As Exception
            Results = ex.Message
        End Try

        pCallBackMethod.Invoke(autoComp)

    End Sub
End Class
