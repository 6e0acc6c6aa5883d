Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Threading
Imports Connect
Imports LanriTo
Imports Xunit

''' <summary>
''' Tests the chat link between ConnServer and ConnClient over loopback, and the main window's host,
''' connect and disconnect menus built on it. Heard records what one end raises as kind:text lines
''' in a thread-safe queue. Has polls until a given line appears, because events arrive on
''' connection threads after the call that caused them returns. StartServer runs the listener on a
''' background thread, and tests stop it in Finally so it does not outlive the test.
''' </summary>
Public Class NetworkTests

    ''' <summary>Everything one connection end reports, as "kind:text" lines.</summary>
    Friend Class Heard
        ''' <summary>
        ''' A ConcurrentQueue, because handlers run on connection threads while the test thread
        ''' reads.
        ''' </summary>
        Public ReadOnly Lines As New ConcurrentQueue(Of String)
        Public Sub New(ByVal c As IConnect)
            AddHandler c.GotMessage, Sub(m) Lines.Enqueue("msg:" & m)
            AddHandler c.GotSysMessage, Sub(m) Lines.Enqueue("sys:" & m)
            AddHandler c.GotAction, Sub(m) Lines.Enqueue("act:" & m)
            ' The connected and disconnected events are hooked only when the end is a ConnClient.
            Dim client = TryCast(c, ConnClient)
            If client IsNot Nothing Then
                AddHandler client.GotConnected, Sub() Lines.Enqueue("connected")
                AddHandler client.ServerDisconnected, Sub() Lines.Enqueue("disconnected")
            End If
        End Sub
        Public Function Has(ByVal line As String) As Boolean
            Return Ui.WaitFor(Function() Lines.Contains(line))
        End Function
    End Class

    Friend Shared Function StartServer(ByVal name As String) As ConnServer
        Dim server As New ConnServer With {.UserName = name}
        ' DoListen blocks, so it runs on a background thread that does not keep the test process
        ' alive.
        Dim t As New Thread(AddressOf server.DoListen) With {.IsBackground = True}
        t.Start()
        ' Gives the listener time to start, so a Connect right after this finds a server.
        Thread.Sleep(300)
        Return server
    End Function

    <Fact>
    Public Sub ServerAndClientJoinRefuseADuplicateRelayEveryKindAndStop()
        Dim server = StartServer("Host")
        Try
            Dim atHost As New Heard(server)
            Dim client As New ConnClient
            Dim atClient As New Heard(client)
            client.Connect("127.0.0.1", "Guest")
            Assert.True(atClient.Has("connected"))
            Assert.True(atClient.Has("sys:You have joined the chat"))
            Assert.True(atHost.Has("sys:Guest has joined the chat."))

            ' Both a name already used by a client and the host's own name are refused: the twin
            ' gets the rename message and never the connected event.
            For Each name In {"Guest", "Host"}
                Dim twin As New ConnClient
                Dim atTwin As New Heard(twin)
                twin.Connect("127.0.0.1", name)
                Assert.True(atTwin.Has("sys:Please change your UserName and try again"))
                Assert.DoesNotContain("connected", atTwin.Lines)
            Next

            ' CHAT and SYSMSG arrive prefixed with the sender's name, CHAT as a message and SYSMSG
            ' as a system line. ACTION text arrives as it was sent.
            client.BroadCast("CHAT", "hello")
            Assert.True(atHost.Has("msg:Guest:hello"))
            server.BroadCast("CHAT", "hi")
            Assert.True(atClient.Has("msg:Host:hi"))
            ' Greek letters and a check mark must come through unchanged in both directions.
            client.BroadCast("CHAT", "Ωμέγα ✓")
            Assert.True(atHost.Has("msg:Guest:Ωμέγα ✓"))
            server.BroadCast("CHAT", "Ωμέγα ✓")
            Assert.True(atClient.Has("msg:Host:Ωμέγα ✓"))
            client.BroadCast("SYSMSG", "Coin Flip is Tails")
            Assert.True(atHost.Has("sys:Guest:Coin Flip is Tails"))
            server.BroadCast("SYSMSG", "Coin Flip is Heads")
            Assert.True(atClient.Has("sys:Host:Coin Flip is Heads"))
            client.BroadCast("ACTION", "TWICHANGE@3")
            Assert.True(atHost.Has("act:TWICHANGE@3"))
            server.BroadCast("ACTION", "TWIRESET")
            Assert.True(atClient.Has("act:TWIRESET"))

            ' DISC makes the host announce that the user left.
            client.BroadCast("DISC", " Disconnected")
            Assert.True(atHost.Has("sys:Guest has left the chat."))
            ' A user whose connection closes leaves too.
            Using raw As New Sockets.TcpClient("127.0.0.1", 10000)
                ' The join is sent by hand: CONNECT|name ended by a carriage return, encoded as
                ' UTF-16, on port 10000. Disposing the socket without sending DISC must still be
                ' announced.
                Dim hello = Text.Encoding.Unicode.GetBytes("CONNECT|Raw" & ChrW(13))
                raw.GetStream().Write(hello, 0, hello.Length)
                Assert.True(atHost.Has("sys:Raw has joined the chat."))
            End Using
            Assert.True(atHost.Has("sys:Raw has left the chat."))

            Dim second As New ConnClient
            Dim atSecond As New Heard(second)
            second.Connect("127.0.0.1", "Guest")
            Assert.True(atSecond.Has("connected"))
            ' The log is deleted first, so the wait below sees only what stopping the server
            ' writes: an entry naming ConnServer.DoListen.
            File.Delete("MelvoLinErrors.log")
            server.StopServer()
            ' Stopping sends connected clients a Host-prefixed system line and then drops them.
            Assert.True(atSecond.Has("sys:Host:You left the chat. Server stopped"))
            Assert.True(atSecond.Has("disconnected"))
            Assert.True(Ui.WaitFor(Function() File.Exists("MelvoLinErrors.log") AndAlso
                                       File.ReadAllText("MelvoLinErrors.log", Text.Encoding.Unicode).Contains("ConnServer.DoListen")))
            ' Threads that log at the same time each write their entry.
            Tasks.Parallel.For(0, 100, Sub(i) Call New ErrorLog().Log("Parallel", New InvalidOperationException()))
            ' Splitting on Parallel gives one more piece than there are entries, so 100 entries
            ' give 101 pieces.
            Assert.Equal(100, File.ReadAllText("MelvoLinErrors.log", Text.Encoding.Unicode).Split({"Parallel"}, StringSplitOptions.None).Length - 1)
        Finally
            server.StopServer()
        End Try
    End Sub

    <Fact>
    Public Sub ConnectingWindowWithNoHostSaysSoAndKeepsNoClient()
        Dim main = StartupTests.OpenMain()
        Try
            ' The first Connect dialog is closed. The second is confirmed with Connect, and the
            ' failure message that follows is closed.
            Dim ui As New Ui(Ui.Close, Ui.Press("Connect"), Ui.Close)
            Using ui
                main.mnuConn.PerformClick()
                ' Closing the dialog makes no attempt.
                Assert.Single(ui.Texts)
                Assert.DoesNotContain("Could not connect to Server", main.ctrlChat.rtfChat.Text)
                main.mnuConn.PerformClick()
            End Using
            Assert.Equal("Server is not active. Try again.", ui.Texts(2))
            Assert.Contains("Could not connect to Server", main.ctrlChat.rtfChat.Text)
            ' A failed attempt leaves no Client and no Client suffix in the title.
            Assert.Null(main.Client)
            Assert.DoesNotContain(" Client", main.Text)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HostingWindowChatsFlipsCoinsAndMirrorsTwilightWithItsPeer()
        Dim main = StartupTests.OpenMain()
        ' Hosting adds Server to the title, and Disconnect is the only one of the three connection
        ' menus left enabled.
        main.mnuHost.PerformClick()
        Try
            Assert.EndsWith(" Server", main.Text)
            Assert.False(main.mnuHost.Enabled OrElse main.mnuConn.Enabled)
            Assert.True(main.mnuDisc.Enabled)
            ' Gives the window's listener time to start before the peer connects.
            Thread.Sleep(300)
            Dim peer As New ConnClient
            Dim atPeer As New Heard(peer)
            peer.Connect("127.0.0.1", "Peer")
            Assert.True(atPeer.Has("connected"))

            peer.BroadCast("CHAT", "hello")
            Assert.True(Ui.WaitFor(Function() main.ctrlChat.rtfChat.Text.Contains("Peer:hello")))
            main.ctrlChat.txtInput.Text = "hi there"
            main.ctrlChat.btnSend.PerformClick()
            Assert.True(atPeer.Has("msg:" & main.UserName & ":hi there"))
            Assert.Contains("You: hi there", main.ctrlChat.rtfChat.Text)
            main.btnFlipCoin.PerformClick()
            Assert.True(Ui.WaitFor(Function() atPeer.Lines.Any(Function(l) l.StartsWith("sys:" & main.UserName & ":Coin Flip is "))))

            peer.BroadCast("ACTION", "TWICHANGE@3")
            ' TWICHANGE carries a change rather than a total. The peer's 3, then this window's +5
            ' and -3, gives 5.
            Assert.True(Ui.WaitFor(Function() main.TwiManager.lblCurTwi.Text = "3"))
            peer.BroadCast("ACTION", "THREATCHANGE@2")
            Assert.True(Ui.WaitFor(Function() main.TwiManager.lblThreatsOpp.Text = "Threats Opp: 2"))
            main.TwiManager.btnPlus5.PerformClick()
            Assert.True(atPeer.Has("act:TWICHANGE@5"))
            main.TwiManager.btnLess3.PerformClick()
            Assert.True(atPeer.Has("act:TWICHANGE@-3"))
            Assert.Equal("5", main.TwiManager.lblCurTwi.Text)
            main.TwiManager.btnThreatAdd.PerformClick()
            main.TwiManager.btnThreatAdd.PerformClick()
            main.TwiManager.btnThreatRemove.PerformClick()
            ' Threat messages carry the new total, so add, add and remove send 1, 2 and 1. With
            ' changes, 2 would never be sent.
            Assert.True(atPeer.Has("act:THREATCHANGE@2"))
            Assert.True(atPeer.Has("act:THREATCHANGE@1"))
            main.TwiManager.btnReset.PerformClick()
            Assert.True(atPeer.Has("act:TWIRESET"))

            ' Disconnect drops the peer, takes Server out of the title and enables Host again.
            main.mnuDisc.PerformClick()
            Assert.True(atPeer.Has("disconnected"))
            Assert.False(main.Text.Contains("Server"))
            Assert.True(main.mnuHost.Enabled)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ConnectingWindowIsDroppedWithATakenNameAndOtherwiseJoinsTheHostAndLeavesIt()
        Dim server = StartServer("Host")
        Dim atHost As New Heard(server)
        Dim main = StartupTests.OpenMain()
        Try
            ' Giving the server the window's own user name makes the join a duplicate, so the
            ' window is dropped and its Client goes back to Nothing.
            server.UserName = main.UserName
            Using New Ui(Ui.Press("Connect"))
                main.mnuConn.PerformClick()
            End Using
            Assert.True(Ui.WaitFor(Function() main.Client Is Nothing))
            Assert.Contains("Please change your UserName and try again", main.ctrlChat.rtfChat.Text)
            Assert.DoesNotContain(" Client", main.Text)
            server.UserName = "Host"
            Using New Ui(Ui.Press("Connect"))
                main.mnuConn.PerformClick()
            End Using
            Assert.True(atHost.Has("sys:" & main.UserName & " has joined the chat."))
            Assert.True(Ui.WaitFor(Function() main.Connected))
            Assert.EndsWith(" Client", main.Text)
            Assert.True(main.mnuDisc.Enabled)
            Assert.True(Ui.WaitFor(Function() main.ctrlChat.rtfChat.Text.Contains("You have joined the chat")))
            main.mnuDisc.PerformClick()
            Assert.True(atHost.Has("sys:" & main.UserName & " has left the chat."))
            Assert.True(main.mnuConn.Enabled)
            ' A game started alone after leaving must send nothing to the old host. The line count
            ' taken here is compared again after a pause.
            Dim heard = atHost.Lines.Count
            GameTests.StartAlone(main:=main)
            Assert.True(main.playMain.InGame)
            Thread.Sleep(500)
            Assert.Equal(heard, atHost.Lines.Count)
        Finally
            server.StopServer()
            main.Close()
        End Try
    End Sub
End Class
