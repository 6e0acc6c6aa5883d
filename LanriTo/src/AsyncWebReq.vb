Imports System.Net
Public Class AsyncWebReq
    Delegate Sub DownloadCompleteEventHandler(ByVal stream As System.IO.MemoryStream)
    Delegate Sub AsyncErrorEventHandler(ByVal ex As Exception)

    Public Event AsyncError As AsyncErrorEventHandler
    Public Event DownloadComplete As DownloadCompleteEventHandler

    Public Sub New()
        'Defualt constructor
    End Sub

    Public Sub New(ByVal Url As String)
        ' Okay "initialize" you url to download
        _Url = Url
    End Sub

    ' Downloaded memory stream object
    Private ms As System.IO.MemoryStream

    ' Url to download
    Private _Url As String
    Public Property Url() As String
        Get
            Return _Url
        End Get
        Set(ByVal Value As String)
            ' If we set the URL, start the download [of the request]
            _Url = Value
            ' Every assignment starts a new request, even when the value is unchanged; overlapping
            ' downloads share the one ms field.
            GetImage()
        End Set
    End Property

    ' Begin a Get Image method
    Public Sub GetImage()
        ' Start the process by creating a request object
        Dim Request As WebRequest = WebRequest.Create(_Url)

        ' Set the method to GET
        Request.Method = "GET"

        ' Create an instance of the RequestState and assign the previous _
        '     Request object to it's Request property
        Dim rs As New RequestState()
        rs.Request = Request

        ' Start the Asynchronous request. _
        '     The RespCallback will be called when the request completes
        Request.BeginGetResponse(AddressOf RespCallback, rs)
    End Sub

    ' Handles the remote request response
    Private Sub RespCallback(ByVal ar As IAsyncResult)
        ' Clear the memory stream object
        ms = Nothing

        Dim responseStream As System.IO.Stream = Nothing

        Try
            ' This callback runs on a thread-pool thread, so both events are raised there and
            ' Windows Forms handlers must marshal to the UI thread.
            Dim myRequestState As RequestState = DirectCast(ar.AsyncState, RequestState)
            Dim myHttpWebRequest As WebRequest = myRequestState.Request
            Dim myHttpWebResponse As WebResponse = myHttpWebRequest.EndGetResponse(ar)
            responseStream = myHttpWebResponse.GetResponseStream()
            ms = CopyStream(responseStream)
            OnDownloadComplete()
        Catch e As Exception
            ' Failures from EndGetResponse, reading, or a DownloadComplete handler all arrive
            ' here, so AsyncError can follow a completed download.
            OnError(e)
        Finally
            ' Stays Nothing when the failure happens before the response stream was obtained.
            If responseStream IsNot Nothing Then
                responseStream.Close()
            End If
        End Try
    End Sub

    Private Function CopyStream(ByVal FromStream As System.IO.Stream) As System.IO.Stream
        Dim xStream As System.IO.Stream = New System.IO.MemoryStream()
        Dim count As Integer
        ' VB bounds are upper bounds, so this holds 4097 bytes; reads fill at most 4096.
        Dim buffer(BUFFER_SIZE) As Byte
        count = FromStream.Read(buffer, 0, BUFFER_SIZE)
        While count > 0
            xStream.Write(buffer, 0, count)
            count = FromStream.Read(buffer, 0, BUFFER_SIZE)
        End While

        ' Rewound so the handlers read the picture from its first byte.
        xStream.Position = 0
        Return xStream
    End Function

    Private Const BUFFER_SIZE As Integer = 4096

    Protected Overridable Sub OnDownloadComplete()
        ' Threading comes in to play here
        RaiseEvent DownloadComplete(ms)
    End Sub

    Protected Overridable Sub OnError(ByVal ex As Exception)
        RaiseEvent AsyncError(ex)
    End Sub

End Class
