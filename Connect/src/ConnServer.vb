Imports System
Imports System.Net
Imports System.Net.Sockets
Imports System.Collections
Imports System.Threading
Imports System.Globalization

Public Class ConnServer
    Implements IConnect

    ''' <summary>
    ''' The same port ConnClient connects to.
    ''' </summary>
    Const PORT_NUM As Integer = 10000
    Const SEPARATOR As String = "|"
    ''' <summary>
    ''' Name of the user at the server: a client may not take it, and it prefixes the CHAT and
    ''' SYSMSG lines sent by BroadCast.
    ''' </summary>
    Dim _UserName As String
    ' Connection threads add and remove users while other threads walk the table, so each
    ' of those holds a lock on it.
    Private clients As New Hashtable
    Private listener As TcpListener
    ''' <summary>
    ''' Set on the first StopServer call so later calls return.
    ''' </summary>
    Private stopped As Boolean
    Public Event GotMessage(ByVal Message As String) Implements IConnect.GotMessage
    Public Event GotSysMessage(ByVal Message As String) Implements IConnect.GotSysMessage
    Public Event GotAction(ByVal Action As String) Implements IConnect.GotAction

    Public Sub New()
        ' Sets the culture only of the thread that creates the server.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
    End Sub
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            _UserName = Value
        End Set
    End Property
    ''' <summary>
    ''' Blocks the calling thread, accepting clients until the listener fails or is stopped, which
    ''' lands in the Catch and calls StopServer.
    ''' </summary>
    Public Sub DoListen()
        Try
            listener = New TcpListener(IPAddress.Any, PORT_NUM)
            listener.Start()
            Do While True
                ' Each connection starts reading by itself and reports its lines to
                ' OnLineReceived; it enters clients only after it sends CONNECT.
                Dim client As New UserConnection(listener.AcceptTcpClient, AddressOf OnLineReceived)
            Loop

        Catch ex As Exception
            Dim objEr As New ErrorLog
            objEr.Log("ConnServer.DoListen", ex)
            StopServer()
        End Try
    End Sub

    ''' <summary>
    ''' Sends to every user in clients while holding the lock. With UserName "host", BroadCast(CHAT,
    ''' "hi") sends "CHAT|host:hi", while other commands go without a name, as "DISC|".
    ''' </summary>
    Public Sub BroadCast(ByVal Command As String, ByVal Message As String) Implements IConnect.BroadCast
        Dim c As UserConnection
        Dim de As DictionaryEntry

        SyncLock clients
            Dim en As IDictionaryEnumerator = clients.GetEnumerator
            While en.MoveNext
                de = CType(en.Current, DictionaryEntry)
                c = CType(de.Value, UserConnection)
                If Command = Commands.CHAT Or Command = Commands.SYSMSG Then
                    c.SendData(Command & SEPARATOR & _UserName & ":" & Message)
                Else
                    c.SendData(Command & SEPARATOR & Message)
                End If
            End While
        End SyncLock
    End Sub

    Public Sub StopServer()
        ' Stopping the listener ends DoListen with an error that calls this again.
        If stopped Then Exit Sub
        stopped = True
        Try
            ' Every user is told before DISC, and the Finally stops the listener even if a send
            ' throws.
            BroadCast(Commands.SYSMSG, "You left the chat. Server stopped")
            BroadCast(Commands.DISCONNECT, "")
        Catch
        Finally
            listener.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a connection's read thread for each line ended by a carriage return, including the
    ''' DISC that UserConnection raises when the link closes; unknown commands are ignored.
    ''' </summary>
    Private Sub OnLineReceived(ByVal sender As UserConnection, ByVal data As String)
        ' Only the first separator splits, so a message may hold the separator itself.
        Dim msg As String() = data.Split(New Char() {Convert.ToChar(SEPARATOR)}, 2)
        Select Case msg(0)
            Case Commands.CONNECT
                ConnectUser(msg(1), sender)
            Case Commands.CHAT
                GotChat(msg(1), sender)
            Case Commands.SYSMSG
                GotSysMsg(msg(1), sender)
            Case Commands.DISCONNECT
                DisconnectUser(sender)
            Case Commands.ACTION
                OnGotAction(msg(1))
        End Select
    End Sub
    Private Sub ReplyToSender(ByVal strMessage As String, ByVal sender As UserConnection)
        sender.SendData(strMessage)
    End Sub
    ''' <summary>
    ''' A name already in clients, or equal to the server user's name, gets "REFUSE|". Otherwise the
    ''' user is added, then told JOIN, then the others are told, with the newcomer skipped by
    ''' SendToClients.
    ''' </summary>
    Private Sub ConnectUser(ByVal UserName As String, ByVal sender As UserConnection)
        If clients.ContainsKey(UserName) Or _UserName = UserName Then
            ' The trailing separator gives the client's split an empty second part.
            ReplyToSender(Commands.REFUSE & SEPARATOR, sender)
        Else
            sender.Name = UserName
            SyncLock clients
                clients.Add(sender.Name, sender)
            End SyncLock
            OnGotSysMessage(UserName & " has joined the chat.")
            ReplyToSender(Commands.JOIN & SEPARATOR, sender)
            SendToClients(Commands.SYSMSG & SEPARATOR & sender.Name & " has joined the chat.", sender)
        End If
    End Sub
    ''' <summary>
    ''' Sends to each registered user whose name differs from the sender's, holding the lock for the
    ''' whole walk.
    ''' </summary>
    Private Sub SendToClients(ByVal Message As String, ByVal sender As UserConnection)
        Dim c As UserConnection
        Dim de As DictionaryEntry
        SyncLock clients
            Dim en As IDictionaryEnumerator = clients.GetEnumerator
            While en.MoveNext
                de = CType(en.Current, DictionaryEntry)
                c = CType(de.Value, UserConnection)
                If c.Name <> sender.Name Then
                    c.SendData(Message)
                End If
            End While
        End SyncLock
    End Sub

    Private Sub DisconnectUser(ByVal sender As UserConnection)
        ' A refused connection has no name, and one that has already left is not in the table.
        ' It leaves the table before anyone is told, so a failure while telling cannot repeat it.
        If sender.Name Is Nothing OrElse clients(sender.Name) IsNot sender Then Exit Sub
        SyncLock clients
            clients.Remove(sender.Name)
        End SyncLock
        OnGotSysMessage(sender.Name & " has left the chat.")
        SendToClients(Commands.SYSMSG & SEPARATOR & sender.Name & " has Disconnected.", sender)
    End Sub

    Private Sub OnGotMessage(ByVal Message As String)
        RaiseEvent GotMessage(Message)
    End Sub

    Private Sub OnGotSysMessage(ByVal Message As String)
        RaiseEvent GotSysMessage(Message)
    End Sub

    Private Sub OnGotAction(ByVal Action As String)
        RaiseEvent GotAction(Action)
    End Sub

    ''' <summary>
    ''' The server's own display gets "name:message" and the other users get "CHAT|name: message";
    ''' the sender is not sent its line back.
    ''' </summary>
    Private Sub GotChat(ByVal message As String, ByVal sender As UserConnection)
        OnGotMessage(sender.Name & ":" & message)
        SendToClients(Commands.CHAT & SEPARATOR & sender.Name & ": " & message, sender)
    End Sub

    ''' <summary>
    ''' Same as GotChat, but for SYSMSG lines.
    ''' </summary>
    Private Sub GotSysMsg(ByVal message As String, ByVal sender As UserConnection)
        OnGotSysMessage(sender.Name & ":" & message)
        SendToClients(Commands.SYSMSG & SEPARATOR & sender.Name & ": " & message, sender)
    End Sub
End Class
