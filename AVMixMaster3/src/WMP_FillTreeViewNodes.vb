' Lists the Windows Media Player library's playlists as TreeNodes and hands them, with the parent
' node given at construction, to the TreeViewExpandCallBack. The sSQL field acts as a mode switch
' here. "NORMAL" keeps playlists whose MediaClassSecondaryID equals one fixed value, and any other
' text keeps those whose ID differs.
Imports WMPLib
Public Class WMP_FillTreeViewNodes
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
        Dim NodeNames() As System.Windows.Forms.TreeNode
        Dim sPlayListName As String
        Dim pPlayList As IWMPPlaylist
        ' A new player object is created on each call, so the library is queried afresh every
        ' time.
        Dim m_WMP As New WindowsMediaPlayer
        Dim iTotal As Integer
        iTotal = 0


        Try

            pPlayList = CType(m_WMP.mediaCollection.getByAttribute("MediaType", "playlist"), IWMPPlaylist)
            ' Sorting the collection by Name before the loop makes the node array come out in name
            ' order.
            pPlayList.setItemInfo("SortAttribute", "Name")
            If pPlayList.count > 0 Then


                For iCount As Integer = 0 To pPlayList.count - 1
                    sPlayListName = pPlayList.Item(iCount).name
                    If sSQL = "NORMAL" Then
                        If pPlayList.Item(iCount).getItemInfo("MediaClassSecondaryID") = "{D0E20D5C-CAD6-4F66-9FA1-6018830F1DCC}" Then
                            ' The array grows by one for each kept playlist, so with five
                            ' playlists of which two match, NodeNames ends with two nodes.
                            ReDim Preserve NodeNames(iTotal)
                            NodeNames(iTotal) = New System.Windows.Forms.TreeNode(sPlayListName)
                            iTotal = iTotal + 1
                        End If
                    Else
                        If pPlayList.Item(iCount).getItemInfo("MediaClassSecondaryID") <> "{D0E20D5C-CAD6-4F66-9FA1-6018830F1DCC}" Then
                            ReDim Preserve NodeNames(iTotal)
                            NodeNames(iTotal) = New System.Windows.Forms.TreeNode(sPlayListName)
                            iTotal = iTotal + 1
                        End If
                    End If


                Next
                ' The callback runs only when the library has playlists. If none match, NodeNames
                ' is Nothing. Exceptions are traced without a callback.
                pCallBackMethod.Invoke(NodeNames, sNode)
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError(ex.ToString())
        End Try
    End Sub
End Class
