Imports System.Web.Services.Protocols
Imports System.Net
Imports System.IO
Imports System.Web

Public Class frmImages

    Private UrlAndImage As Dictionary(Of String, Image)

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, _
          ByVal e As System.ComponentModel.DoWorkEventArgs) _
          Handles BackgroundWorker1.DoWork
        Dim i As Integer = 0
        ' Fresh per search so earlier results are not carried over.
        UrlAndImage = New Dictionary(Of String, Image)
        Try
            Dim cc As New LiveSearch.MSNSearchService()

            ' // Build a request for sources : 

            Dim bcq1 As New LiveSearch.SearchRequest()
            Dim srq1 As LiveSearch.SourceRequest() = New LiveSearch.SourceRequest(0) {}
            srq1(0) = New LiveSearch.SourceRequest()
            srq1(0).Source = LiveSearch.SourceType.Image
            srq1(0).ResultFields = LiveSearch.ResultFieldMask.Image
            srq1(0).Count = 20

            ' // Assign the SourceRequest Array to 
            ' // the Requests property of teh bcq1 SearchRequest object : 
            bcq1.Query = e.Argument
            bcq1.Requests = srq1
            bcq1.AppID = "YOUR_LIVESEARCH_APPID"  ' // Set your LiveSearch Appid here. 
            bcq1.CultureInfo = "en-US"

            ' // Perform the LiveSearch Request.
            Dim bcr1 As LiveSearch.SearchResponse = cc.Search(bcq1)

            ' // Display Response :'

            For Each srp1 As LiveSearch.SourceResponse In bcr1.Responses
                Dim resp As LiveSearch.Result() = srp1.Results
                If srp1.Total > 0 Then
                    Console.WriteLine(srp1.Source.ToString() & " - Total Results: " & srp1.Total.ToString())
                    Console.WriteLine()
                    For Each srp As LiveSearch.Result In resp
                        If srp.Image Is Nothing = False Then
                            Try
                                Dim client As WebClient = New WebClient
                                ' Closing the response frees its connection; only two per host
                                ' are open at once, so a third thumbnail would wait for ever.
                                Using reader As Stream = client.OpenRead(srp.Image.ThumbnailURL)
                                    Dim pic As Image = Image.FromStream(reader)
                                    ' Key is the full-size URL; the value is only the thumbnail.
                                    UrlAndImage.Add(srp.Image.ImageURL, pic)
                                End Using
                            Finally

                            End Try

                        End If

                    Next
                End If
            Next

        Catch soapEx As SoapException
            ' // An error occurred. 
        Catch ex As WebException
            ' // This code example has failed because the web server cannot be reached. 
        End Try
        ' Returned even after a SOAP or web error, so the list shows whatever thumbnails arrived
        ' before the failure, possibly none.
        e.Result = UrlAndImage
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' After an uncaught error the thumbnails that arrived before it are listed.
        Dim ImagePathAndImage As Dictionary(Of String, Image) = If(e.Error Is Nothing, e.Result, UrlAndImage)
        For Each key As String In ImagePathAndImage.Keys
            lowresImageList.Images.Add(key, ImagePathAndImage(key))
            ' URL serves as both item text and image key, tying the item to its thumbnail.
            googlePicturesListView.Items.Add(key, key)
        Next
        tsProgress.Visible = False
        lblInfo.Text = CStr(ImagePathAndImage.Count) & " items found"
        tsSearchGo.Enabled = True
    End Sub

    Private Sub tsSearchGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchGo.Click
        ' Stays disabled until the completion handler re-enables it, so a second search cannot
        ' start while one runs.
        tsSearchGo.Enabled = False
        lblInfo.Text = "Please wait..."
        tsProgress.Visible = True
        ' Cleared together to keep item and image indices aligned.
        googlePicturesListView.Items.Clear()
        lowresImageList.Images.Clear()

        BackgroundWorker1.RunWorkerAsync(tsSearchText.Text)
    End Sub

    Private Sub tsSearchText_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tsSearchText.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            tsSearchGo.PerformClick()
        End If
    End Sub

    Private Sub googleBackGroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles googleBackGroundWorker.DoWork
        Dim pic As Image
        Dim url As String = e.Argument
        Try
            Dim client As WebClient = New WebClient()
            Using s As IO.Stream = client.OpenRead(url)
                pic = Image.FromStream(s)
            End Using
            ' On any failure Result stays Nothing, reported as "Image does not exist".
            e.Result = pic
        Catch ex As Exception

        End Try
        e.Cancel = googleBackGroundWorker.CancellationPending
    End Sub

    Private Sub googleBackGroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles googleBackGroundWorker.RunWorkerCompleted
        ' A download overtaken by a new selection is dropped, and the selected item's is started.
        If e.Cancelled Then
            If googlePicturesListView.SelectedItems.Count > 0 Then googleBackGroundWorker.RunWorkerAsync(googlePicturesListView.SelectedItems(0).Text)
            Exit Sub
        End If
        tsProgress.Visible = False
        If e.Result Is Nothing Then
            lblInfo.Text = "Image does not exist"
        Else
            picOrignal.Image = e.Result
            lblInfo.Text = "Image retrieved"
        End If
    End Sub

    Private Sub googlePicturesListView_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles googlePicturesListView.ItemSelectionChanged
        If e.IsSelected Then
            ' Item text is the full-size image URL set when the results were listed.
            Dim url As String = e.Item.Text
            ' Thumbnail index matches list item index only because both are added in the same loop
            ' and cleared together; it stays on screen until the full image arrives.
            picOrignal.Image = lowresImageList.Images(e.ItemIndex)
            tsProgress.Visible = True
            lblInfo.Text = "Retrieving image..."
            ' While a download runs, a new selection requests cancellation; the running download
            ' finishes, is dropped, and the completion handler starts the selected item's.
            If googleBackGroundWorker.IsBusy Then
                googleBackGroundWorker.CancelAsync()
            Else
                googleBackGroundWorker.RunWorkerAsync(url)
            End If
        End If

    End Sub
End Class
