''' <summary>
''' Shows a card picture for a URL. Setting CardUrl looks for a local file named after the URL's
''' last path segment under XmlSettings.Images, and starts an asynchronous download through webReq
''' only when that file is missing. On completion the handler switches to the UI thread, saves the
''' image to the same local path and displays it. Failures go to the status text. mbDownloading
''' blocks new lookups until the download completes or fails, and F5 closes the form.
''' </summary>
Public Class CardPic
    Inherits System.Windows.Forms.Form

#Region "Form Controls"
    Private WithEvents webReq As New AsyncWebReq
#End Region

#Region "Properites"
    Public Property CardUrl() As String
        Get
            Return _CardUrl
        End Get
        Set(ByVal Value As String)
            _CardUrl = Value
            ' While a download is running, the new URL is stored but GetImage returns at once, so
            ' the picture does not change.
            GetImage(Value)
        End Set
    End Property
#End Region

#Region "Public Methods"
    Public Sub SetImage(ByVal CardPic As Image)
        picCard.Image = CardPic
    End Sub
#End Region

#Region "Private Methods"
    Private Function GetImage(ByVal url As String) As Boolean
        If mbDownloading Then Exit Function

        stpMain.Text = ""
        picCard.Image = Nothing
        Try
            Dim img As Image
            Dim localImg As String
            ' The part kept includes the slash, so ".../cards/12.jpg" becomes "/12.jpg" and then
            ' "\12.jpg" on Windows. A URL without "/" makes Substring throw, and that message is
            ' shown in the status text.
            localImg = url.Substring(url.LastIndexOf("/"))
            localImg = localImg.Replace("/", System.IO.Path.DirectorySeparatorChar)
            _ImgLocalPath = XmlSettings.Images + localImg
            img = Drawing.Image.FromFile(_ImgLocalPath)
            picCard.Image = img
        Catch ex As System.IO.FileNotFoundException
            stpMain.Text = "Downloading..."
            mbDownloading = True
            webReq.Url = url
        Catch ex As Exception
            stpMain.Text = ex.Message
        End Try

    End Function

#End Region

#Region "Event Handlers"
    Private Sub webReq_DownloadComplete(ByVal stream As System.IO.MemoryStream) Handles webReq.DownloadComplete

        ' Controls may only be touched on the UI thread, so the handler calls itself again there
        ' with the same stream.
        If Me.InvokeRequired Then
            Me.Invoke(New DownloadCompleteHandler(AddressOf webReq_DownloadComplete), New Object() {stream})
            Exit Sub
        End If

        Try
            Dim img As Image = System.Drawing.Image.FromStream(stream)
            ' Saving here lets the next lookup of this URL load the picture from disk.
            img.Save(_ImgLocalPath)

            ' A copy, since a picture read from a stream needs the stream, which is closed below.
            picCard.Image = New Bitmap(img)
            stpMain.Text = "Download Complete"
        Catch ex As Exception
            stpMain.Text = ex.Message
        Finally
            stream.Close()
            mbDownloading = False
        End Try

    End Sub

    Private Sub webReq_AsyncError(ByVal ex As System.Exception) Handles webReq.AsyncError
        If Me.InvokeRequired Then
            Me.Invoke(New AsyncWebReq.AsyncErrorEventHandler(AddressOf webReq_AsyncError), New Object() {ex})
            Exit Sub
        End If
        stpMain.Text = ex.Message
        mbDownloading = False
    End Sub

    Private Sub PicKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F5
                Me.Close()
        End Select
    End Sub
#End Region

#Region "private vars"
    Private _CardUrl As String
    Private _ImgLocalPath As String
    Private mbDownloading As Boolean
    Private _image As Image
#End Region

End Class
