Imports System
Imports System.Threading
Imports System.Text
Imports System.Net.Sockets
Imports System.Globalization
Public Class ConnClient
    Implements IConnect
    Const READ_BUFFER_SIZE As Integer = 512
    Const PORT_NUM As Integer = 10000
    Const SEPARATOR As String = "|"
    Private client As TcpClient
    ''' <summary>
    ''' VB array bounds make this 513 bytes, and each read asks for at most READ_BUFFER_SIZE of
    ''' them.
    ''' </summary>
    Private readBuffer(READ_BUFFER_SIZE) As Byte
    Private CmdTxt As New StringBuilder
    ' Keeps a character's first byte when a read ends between its two bytes.
    Private decoder As Decoder = Encoding.Unicode.GetDecoder()
    ''' <summary>
    ''' Set while MarkAsDisconnected is sending DISC, so a failed send that calls it again returns
    ''' at once.
    ''' </summary>
    Private disconnecting As Boolean

    Public Event ServerDisconnected()
    Public Event GotMessage(ByVal Message As String) Implements IConnect.GotMessage
    Public Event GotConnected()
    Public Event GotAction(ByVal Action As String) Implements IConnect.GotAction
    Public Event GotSysMessage(ByVal Message As String) Implements IConnect.GotSysMessage

    Public Sub New()
        ' Sets the culture only of the thread that creates this object.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
    End Sub
    ''' <summary>
    ''' Callback for each async read: it ends the read, turns the bytes into lines through
    ''' BuildData, then starts the next read, so one read is pending at a time until the stream ends
    ''' or fails.
    ''' </summary>
    Public Sub DoRead(ByVal ar As IAsyncResult)
        Try
            Dim bytesIn As Integer
            SyncLock client.GetStream
                bytesIn = client.GetStream.EndRead(ar)
            End SyncLock
            ' Zero bytes means the server closed its side.
            If bytesIn < 1 Then
                MarkAsDisconnected()
                client.Close()
                Exit Sub
            End If
            BuildData(readBuffer, bytesIn)
            ' relaunch another asyncread
            SyncLock client.GetStream
                client.GetStream.BeginRead(readBuffer, 0, READ_BUFFER_SIZE, AddressOf DoRead, Nothing)
            End SyncLock
        Catch ex As Exception
            Dim objEr As New ErrorLog
            objEr.Log("ConnClient.DoRead", ex)
            MarkAsDisconnected()
            client.Close()
        End Try
    End Sub

    Public Sub BroadCast(ByVal Command As String, ByVal Message As String) Implements IConnect.BroadCast
        SendData(Command & SEPARATOR & Message)
    End Sub

    ''' <summary>
    ''' The read is started before CONNECT is sent, so the server's JOIN or REFUSE reply is caught;
    ''' any failure becomes a GotSysMessage plus a ServerNotActiveException, and the original error
    ''' is not passed on.
    ''' </summary>
    Public Sub Connect(ByVal sServer As String, ByVal sUser As String)
        Try
            client = New TcpClient(sServer, PORT_NUM)
            client.GetStream.BeginRead(readBuffer, 0, READ_BUFFER_SIZE, AddressOf DoRead, Nothing)
            SendData(Commands.CONNECT & SEPARATOR & sUser)
        Catch ex As Exception
            OnGotSysMessage("Could not connect to Server")
            Throw New ServerNotActiveException
        End Try
    End Sub
    ''' <summary>
    ''' Handles one complete line from the server, and unknown commands are ignored. For example
    ''' "CHAT|bob: a|b" gives SetMessage("bob: a|b"), while "DISC" alone has no second part and
    ''' needs none.
    ''' </summary>
    Private Sub ProcessCommands(ByVal strMessage As String)
        ' Only the first separator splits, so a message may hold the separator itself.
        Dim msg As String() = strMessage.Split(New Char() {Convert.ToChar(SEPARATOR)}, 2)
        Select Case msg(0)
            Case Commands.CHAT
                SetMessage(msg(1))
            Case Commands.SYSMSG
                OnGotSysMessage(msg(1))
            Case Commands.REFUSE
                OnGotSysMessage("Please change your UserName and try again")
                OnServerDisconnected()
            Case Commands.JOIN
                OnGotConnected()
                OnGotSysMessage("You have joined the chat")
            Case Commands.DISCONNECT
                OnServerDisconnected()
            Case Commands.ACTION
                OnGotAction(msg(1))
        End Select
    End Sub

    ''' <summary>
    ''' Lines to the server end in a carriage return, which UserConnection on the server splits on;
    ''' the lock keeps writes from interleaving and from overlapping the EndRead and BeginRead in
    ''' DoRead.
    ''' </summary>
    Private Sub SendData(ByVal data As String)
        Try
            SyncLock client.GetStream
                Dim dataBytes() As Byte = Encoding.Unicode.GetBytes(data & vbCr)
                Dim networkStream As NetworkStream = client.GetStream
                networkStream.Write(dataBytes, 0, dataBytes.Length)
                networkStream.Flush()
            End SyncLock
        Catch ex As Exception
            Dim objEr As New ErrorLog
            objEr.Log("ConnClient.SendData", ex)
            MarkAsDisconnected()
        End Try
    End Sub
    ''' <summary>
    ''' Tries to tell the server with DISC, then always raises the disconnect events; the flag is
    ''' cleared afterwards, so a later call runs again.
    ''' </summary>
    Private Sub MarkAsDisconnected()
        If disconnecting Then Exit Sub
        disconnecting = True
        Try
            SendData(Commands.DISCONNECT)
        Catch ex As Exception

        Finally
            disconnecting = False
            OnGotSysMessage("You disconnected from the server")
            OnServerDisconnected()
        End Try
    End Sub
    Private Sub SetMessage(ByVal Message As String)
        RaiseEvent GotMessage(Message)
    End Sub

    Private Sub OnGotSysMessage(ByVal Message As String)
        RaiseEvent GotSysMessage(Message)
    End Sub

    Private Sub OnGotAction(ByVal Action As String)
        RaiseEvent GotAction(Action)
    End Sub

    Private Sub OnGotConnected()
        RaiseEvent GotConnected()
    End Sub
    Private Sub OnServerDisconnected()
        RaiseEvent ServerDisconnected()
    End Sub

    ''' <summary>
    ''' Lines from the server end in a line feed, and text after the last one stays in CmdTxt for
    ''' the next read. A read of 7 bytes yields 3 chars, with the decoder holding the seventh byte.
    ''' </summary>
    Private Sub BuildData(ByVal bytes() As Byte, ByVal count As Integer)
        ' The text arrives as UTF-16, two bytes a character.
        Dim chars(decoder.GetCharCount(bytes, 0, count) - 1) As Char
        decoder.GetChars(bytes, 0, count, chars, 0)
        For Each ch As Char In chars
            If ch = ControlChars.Lf Then
                ProcessCommands(CmdTxt.ToString)
                CmdTxt = New StringBuilder
            Else
                CmdTxt.Append(ch)
            End If
        Next
    End Sub
End Class
