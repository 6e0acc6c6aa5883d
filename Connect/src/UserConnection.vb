Imports System
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class UserConnection
    Const READ_BUFFER_SIZE As Integer = 512
    Private client As TcpClient
    Private readBuffer(READ_BUFFER_SIZE) As Byte
    Private strName As String
    Private CmdTxt As New StringBuilder
    ' Keeps a character's first byte when a read ends between its two bytes.
    Private decoder As Decoder = Encoding.Unicode.GetDecoder()
    Public Event LineReceived(ByVal sender As UserConnection, ByVal Data As String)

    Public Sub New(ByVal client As TcpClient, ByVal onLine As LineReceivedEventHandler)
        ' The handler is attached before the first read, so a line that is already waiting is not lost.
        AddHandler LineReceived, onLine
        Me.client = client
        Me.client.GetStream.BeginRead(readBuffer, 0, READ_BUFFER_SIZE, AddressOf StreamReceiver, Nothing)
    End Sub
    Public Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal Value As String)
            strName = Value
        End Set
    End Property
    Public Sub SendData(ByVal Data As String)
        Try
            '-- Ensure that only one thread sends data at a time
            SyncLock client.GetStream
                Dim dataBytes() As Byte = Encoding.Unicode.GetBytes(Data & vbLf)
                Dim networkStream As NetworkStream = client.GetStream
                networkStream.Write(dataBytes, 0, dataBytes.Length)
                networkStream.Flush()
            End SyncLock
        Catch ex As Exception
            Dim objEr As New ErrorLog
            objEr.Log("UserConn.SendData", ex)
        End Try

    End Sub
    Private Sub StreamReceiver(ByVal ar As IAsyncResult)
        Try
            Dim bytesIn As Integer
            SyncLock client.GetStream
                bytesIn = client.GetStream.EndRead(ar)
            End SyncLock
            If bytesIn < 1 Then
                ' The user closed the connection: it is closed here too and the user leaves.
                client.Close()
                RaiseEvent LineReceived(Me, Commands.DISCONNECT)
                Exit Sub
            End If
            BuildData(readBuffer, bytesIn)
            ' relaunch another asyncread
            SyncLock client.GetStream
                client.GetStream.BeginRead(readBuffer, 0, READ_BUFFER_SIZE, _
                AddressOf StreamReceiver, Nothing)
            End SyncLock
        Catch ex As Exception
            Dim objEr As New ErrorLog
            objEr.Log("UserConn.StreamReceiver", ex)
            client.Close()
            RaiseEvent LineReceived(Me, Commands.DISCONNECT)
        End Try
    End Sub

    Private Sub BuildData(ByVal bytes() As Byte, ByVal count As Integer)
        ' The text arrives as UTF-16, two bytes a character.
        Dim chars(decoder.GetCharCount(bytes, 0, count) - 1) As Char
        decoder.GetChars(bytes, 0, count, chars, 0)
        For Each ch As Char In chars
            If ch = ControlChars.Cr Then
                RaiseEvent LineReceived(Me, CmdTxt.ToString)
                CmdTxt = New StringBuilder
            Else
                CmdTxt.Append(ch)
            End If
        Next
    End Sub
End Class
