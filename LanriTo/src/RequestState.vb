' Groups a WebRequest, its response Stream and a read buffer; the constructor allocates only the
' buffer.
Imports System.Net
Imports System.IO

Public Class RequestState
    Public BufferRead As Byte()
    Public Request As WebRequest
    Public ResponseStream As Stream

    Sub New()
        BufferRead = New Byte(4096) {}
        Request = Nothing
        ResponseStream = Nothing
    End Sub

End Class
