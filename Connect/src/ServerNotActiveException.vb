''' <summary>
''' Thrown by ConnClient.Connect when it cannot reach the server, with a fixed message.
''' </summary>
Public Class ServerNotActiveException
    Inherits Exception

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property Message() As String
        Get
            Return "Server is not active. Try again."
        End Get
    End Property

End Class
