''' <summary>
''' Runs the stored SQL text against the database in GeneralFunctions.strConn and turns the first
''' column of each returned row into a new TreeNode. The node array and the TreeNode given at
''' construction go together to the TreeViewExpandCallBack, so the receiver knows which parent the
''' new children belong under.
''' </summary>
Public Class FillTreeViewNodes
    Private sNode As TreeNode
    Private sSQL As String
    Private sMediaType As String
    Private iImageIndex As Integer
    Private pCallBackMethod As TreeViewExpandCallBack

    Public Sub New(sNodeName As TreeNode, sAttr As String, sMediaT As String, imgIndex As Integer, cb As TreeViewExpandCallBack)
        sNode = sNodeName
        sSQL = sAttr
        sMediaType = sMediaT
        iImageIndex = imgIndex
        pCallBackMethod = cb
    End Sub

    Public Sub GetNodes()
        Dim con As OleDb.OleDbConnection
        Dim dset As DataSet
        Dim daAdapter As OleDb.OleDbDataAdapter
        Try
            dset = New DataSet("Tracks")
            con = New OleDb.OleDbConnection(GeneralFunctions.strConn)
            daAdapter = New OleDb.OleDbDataAdapter(sSQL, con)
            ' Fill opens the closed connection itself and closes it again when done, so no Open
            ' call is needed before it.
            daAdapter.Fill(dset, "Tracks")
            con.Close()
            con.Dispose()
            Dim sPlayListName As String
            Dim NodeNames() As System.Windows.Forms.TreeNode
            ' When the query returns no rows, the callback is not invoked. Errors are traced
            ' without a callback.
            If dset.Tables("Tracks").Rows.Count > 0 Then

                ReDim NodeNames(dset.Tables("Tracks").Rows.Count - 1)
                For iCount As Integer = 0 To dset.Tables("Tracks").Rows.Count - 1
                    ' A NULL first column gives a node with empty text instead of skipping the
                    ' row, so the array length equals the row count.
                    If dset.Tables("Tracks").Rows(iCount)(0) IsNot DBNull.Value Then
                        sPlayListName = dset.Tables("Tracks").Rows(iCount)(0)
                    Else
                        sPlayListName = ""
                    End If

                    NodeNames(iCount) = New System.Windows.Forms.TreeNode(sPlayListName)
                Next
                pCallBackMethod.Invoke(NodeNames, sNode)

                daAdapter.Dispose()
            End If

        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("FillTreeViewNodes.GetNodes failed: " & ex.ToString())
        End Try

    End Sub


End Class
