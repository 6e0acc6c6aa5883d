' Main window of a two-player networked card game: it joins the local play area (playMain,
' TwiManager, ctrlChat) to one peer, reached through either the hosted Server or the Client
' connection. Text from either connection arrives through GotMessage, GotSysMessage and GotAction,
' and GotAction hands it to the CommandParser. The parser's events are handled here, and most
' handlers move onto the UI thread with Invoke and then forward to playMain or TwiManager. Local
' changes go the other way: each is built into an Actions code, joined to its argument with
' CMDSEP, and broadcast over whichever connection is set. _Parser is created only during Load, so
' parser events reach this form only from then on.
#Region "MelvoLinMain"

Public Class fMain

    Public Sub New()
        MyBase.New()
        ' The culture is set before any control exists. Integers joined into action strings and
        ' Convert.ToInt32 on received values then follow en-US rules on this thread, whatever the
        ' machine's regional settings are.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        InitializeComponent()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Server and Client each raise the same message and action events, and one handler serves
    ''' both. Throughout this form, a Nothing value means that role is not in use, and broadcasts
    ''' are sent only over the ones that are set.
    ''' </summary>
    Friend WithEvents Server As Connect.ConnServer

    Friend WithEvents Client As Connect.ConnClient

    ''' <summary>
    ''' Declared WithEvents, so every Handles _Parser handler below is attached when SetInitState
    ''' assigns a new CommandParser.
    ''' </summary>
    Dim WithEvents _Parser As CommandParser

    Dim _ShowPic As Boolean

    ''' <summary>
    ''' The setter passes the new value straight to playMain.ShowImage, so the play area follows
    ''' every assignment.
    ''' </summary>
    Friend Property ShowCard() As Boolean
        Get
            Return _ShowPic
        End Get
        Set(ByVal Value As Boolean)
            _ShowPic = Value
            Me.playMain.ShowImage(_ShowPic)
        End Set
    End Property

    Private mbConn As Boolean = False

    ''' <summary>
    ''' Keeps the menus consistent with the link state. Host and Connect are enabled only while
    ''' disconnected, and Disconnect only while connected.
    ''' </summary>
    Friend Property Connected() As Boolean
        Get
            Return mbConn
        End Get
        Set(ByVal Value As Boolean)
            mbConn = Value
            Me.mnuHost.Enabled = Not mbConn
            Me.mnuConn.Enabled = Not mbConn
            Me.mnuDisc.Enabled = mbConn
        End Set
    End Property

    Dim _UserName As String

    Friend Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            _UserName = Value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Field initializers run right after MyBase.New, so the handler receives this form before
    ''' InitializeComponent has created its controls.
    ''' </summary>
    Dim oMenuHandler As New MainMenuHandler(Me)

    ''' <summary>
    ''' Walks the menu tree recursively, so every item at every depth, parent items included, gets
    ''' MenuControl on its Click. Items that MenuControl does not match are simply ignored there.
    ''' </summary>
    Private Sub AddMenuHandlers(ByVal ParentMenu As Menu)
        Dim child As MenuItem
        For Each child In ParentMenu.MenuItems
            AddHandler child.Click, AddressOf MenuControl
            If child.MenuItems.Count > 0 Then
                AddMenuHandlers(child)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Disconnect starts disabled because no link exists yet. The name is read before SetText
    ''' builds the title, and the parser is created last.
    ''' </summary>
    Private Sub SetInitState()
        Me.mnuDisc.Enabled = False
        GetSettings()
        SetText()
        _Parser = New CommandParser
    End Sub

    ''' <summary>
    ''' Resolves the local host name and returns the first address in the list. On a machine with
    ''' several adapters, the title shows whichever address is listed first.
    ''' </summary>
    Private Function GetIPAddress() As String
        Dim oHost As System.Net.IPHostEntry

        oHost = System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName())

        Return oHost.AddressList(0).ToString
    End Function

    Private Sub GetSettings()
        _UserName = XmlSettings.UserName
    End Sub

    ''' <summary>
    ''' Connection events can arrive on a network thread. Invoke re-enters this same method on the
    ''' UI thread with the same message, and only then is ctrlChat touched. FlipCoin also calls this
    ''' directly from the UI thread.
    ''' </summary>
    Friend Sub GotMessage(ByVal Message As String) Handles Server.GotMessage, Client.GotMessage
        If Me.InvokeRequired Then
            Me.Invoke(New MessageAddedHandler(AddressOf GotMessage), New Object() {Message})
        Else
            ctrlChat.AddMessage(Message)
        End If
    End Sub

    ''' <summary>
    ''' Same marshalling pattern as GotMessage, but the text goes to the chat's system-message
    ''' display.
    ''' </summary>
    Friend Sub GotSysMessage(ByVal Message As String) Handles Server.GotSysMessage, Client.GotSysMessage
        If Me.InvokeRequired Then
            Me.Invoke(New SysMessageAddedHandler(AddressOf GotSysMessage), New Object() {Message})
        Else
            ctrlChat.AddSysMessage(Message)
        End If
    End Sub

    ''' <summary>
    ''' The parser is called on the connection's thread without marshalling, which is why each
    ''' parser event handler below checks InvokeRequired itself.
    ''' </summary>
    Private Sub GotAction(ByVal Action As String) Handles Server.GotAction, Client.GotAction
        _Parser.Parse(Action)
    End Sub

    ''' <summary>
    ''' The title is rebuilt from scratch each time: the local IP address, then " Server" if hosting
    ''' and " Client" if connected as a client. Both suffixes appear if both roles are set.
    ''' </summary>
    Private Sub SetText()
        Me.Text = "MelvoLin by Jane Doe - IP:" & GetIPAddress()
        If Not Me.Server Is Nothing Then
            Me.Text &= " Server"
        End If
        If Not Me.Client Is Nothing Then
            Me.Text &= " Client"
        End If
    End Sub

    ''' <summary>
    ''' Runs only on the UI thread. Cancelling the deck dialog sends nothing. On OK it tells the
    ''' peer to wait, loads the deck, starts the local board, asks for a bid, and then broadcasts
    ''' the bid and the acceptance.
    ''' </summary>
    Private Sub StartGame()
        If Me.InvokeRequired Then
            Me.Invoke(New GameHandler(AddressOf StartGame))
        Else
            Dim sActn As String
            Dim Res As DialogResult
            Res = dlgOpen.ShowDialog(Me)
            If Res = DialogResult.OK Then
                If Not Me.playMain.Comm Is Nothing Then
                    Me.playMain.Comm.BroadCast(Commands.SYSMSG, "Game Accepted. Please wait.")
                End If
                playMain.Game.DeckPath = dlgOpen.FileName
                Me.Cursor = Cursors.WaitCursor
                playMain.Game.StartGame(Me)
                ' A deck that could not be read ends here, as a cancelled deck dialog does.
                If playMain.Game.Deck Is Nothing Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                playMain.Deck = playMain.Game.Deck
                ' The save record shares the game's deck, so a later save includes the deck that
                ' was just loaded.
                playMain.SaveGame = New SaveGame
                playMain.SaveGame.Deck = playMain.Game.Deck
                Me.Cursor = Cursors.Default
                Me.mnuCardView.Enabled = True
                Me.playMain.StartGame()
                Dim oBid As New Count
                oBid.SetLabel("Bid")
                Res = oBid.ShowDialog(Me)
                playMain.Game.Bid = oBid.Count
                ' With a bid of 3, this builds Actions.BID, then CMDSEP, then "3". BID is
                ' broadcast before ACCEPT, so the peer's parser handles the bid before the
                ' acceptance.
                sActn = Actions.BID & Actions.CMDSEP & playMain.Game.Bid
                If Not Me.playMain.Comm Is Nothing Then
                    Me.playMain.Comm.BroadCast(Commands.ACTION, sActn)
                End If
                sActn = Actions.ACCEPT
                If Not Me.playMain.Comm Is Nothing Then
                    Me.playMain.Comm.BroadCast(Commands.ACTION, sActn)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Random.Next(2) returns 0 or 1, which maps 0 to heads and 1 to tails. The result is shown
    ''' locally as a chat message and sent to the peer as a system message.
    ''' </summary>
    Private Sub FlipCoin()
        Dim i As Integer
        Dim sMessage As String
        Dim oRandom As New Random
        i = oRandom.Next(2)
        If i = 0 Then
            sMessage = "Coin Flip is Heads"
        Else
            sMessage = "Coin Flip is Tails"
        End If

        GotMessage(sMessage)
        If Not Me.Server Is Nothing Then
            Me.Server.Broadcast(Commands.SYSMSG, sMessage)
        End If
        If Not Me.Client Is Nothing Then
            Me.Client.BroadCast(Commands.SYSMSG, sMessage)
        End If
    End Sub

#End Region

#Region "Event Handlers"
    Friend listenerThread As System.Threading.Thread

    ''' <summary>
    ''' Order matters here. Menus are wired and state is initialised before the display settings are
    ''' applied. The form is made visible before any prompt, so the message boxes appear over a
    ''' shown window.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oDisp As DisplaySettings
        AddMenuHandlers(Me.mnuMain)
        SetInitState()
        oDisp = New DisplaySettings
        oDisp.setPlayArea(True, Me.playMain, Me.TwiManager, Me.ctrlChat)
        Me.Visible = True
        If XmlSettings.UserName = "" Then
            MessageBox.Show("This is your first time using this version of MELVOLIN" & vbCr & "Please enter the name you wish to play as", "Enter your name")
        End If
        ' The loop cannot be left without a non-empty name. Each empty answer shows a reminder and
        ' asks again, and the accepted name is copied into _UserName.
        Do While XmlSettings.UserName = ""
            XmlSettings.UserName = oMenuHandler.GetPlayerName
            _UserName = XmlSettings.UserName
            If XmlSettings.UserName = "" Then
                MessageBox.Show("You must enter a name before playing")
            End If
        Loop
        ' The welcome screen appears only when the stored Welcome setting is exactly "Y".
        If XmlSettings.Welcome = "Y" Then
            Dim oW As New SplashScreen(Me)
            oW.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' The connection is dropped before the settings are written, on every close path that raises
    ''' Closing.
    ''' </summary>
    Private Sub Main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.oMenuHandler.Disconnect()
        XmlSettings.SaveAllSettings()
    End Sub

    ''' <summary>
    ''' Text entered in the local chat control is broadcast as CHAT over each connection that is
    ''' set.
    ''' </summary>
    Private Sub ctrlChat_MessageAdded(ByVal sender As Object, ByVal Message As String) Handles ctrlChat.MessageAdded
        If Not Me.Server Is Nothing Then
            Me.Server.Broadcast(Commands.CHAT, Message)
        End If
        If Not Me.Client Is Nothing Then
            Me.Client.BroadCast(Commands.CHAT, Message)
        End If
    End Sub

    ''' <summary>
    ''' Setting Connected to True switches the menus to their connected state; the title is then
    ''' refreshed.
    ''' </summary>
    Private Sub CLient_GotConnected() Handles Client.GotConnected
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf CLient_GotConnected))
        Else
            Me.Connected = True
            SetText()
        End If
    End Sub

    Private Sub ServerDisconnected() Handles Client.ServerDisconnected
        ' A refusal or a disconnect arrives on the connection's thread.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ServerDisconnected))
        Else
            ' Clearing Client and playMain.Comm makes later broadcasts skip this connection, and
            ' SetText drops " Client" from the title.
            Me.Connected = False
            Me.Client = Nothing
            Me.playMain.Comm = Nothing
            SetText()
        End If
    End Sub

    ''' <summary>
    ''' Items are matched by reference against the form's menu fields, in a chain of independent
    ''' Ifs. Any one item can match at most one branch.
    ''' </summary>
    Private Sub MenuControl(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnuControl As MenuItem = CType(sender, MenuItem)
        If mnuControl Is mnuHost Then
            oMenuHandler.Host()
            ' This reads Server straight after Host, so Host must leave Server set. The stored
            ' user name is then pushed to it.
            Me.Server.UserName = _UserName
            SetText()
        End If
        If mnuControl Is mnuConn Then
            oMenuHandler.Connect()
            SetText()
        End If
        If mnuControl Is mnuDisc Then
            oMenuHandler.Disconnect()
            SetText()
        End If
        If mnuControl Is mnuExit Then
            oMenuHandler.Disconnect()
            Application.Exit()
        End If
        If mnuControl Is mnuDeck Then
            oMenuHandler.ShowDeckBuilder()
        End If
        If mnuControl Is mnuGame Then
            ' InGame is cleared before the request, so the peer's later ACCEPT makes GameAccepted
            ' run StartGame on this side.
            playMain.InGame = False
            oMenuHandler.RequestGame()
        End If
        If mnuControl Is mnuCardView Then
            ' The check mark is flipped first, and the viewer is told its new state.
            mnuControl.Checked = Not mnuControl.Checked
            oMenuHandler.ShowCardViewer(mnuControl.Checked)
        End If
        If mnuControl Is mnuName Then
            XmlSettings.UserName = oMenuHandler.GetPlayerName
            _UserName = XmlSettings.UserName
        End If
        If mnuControl Is mnuDisplay Then
            oMenuHandler.ShowDisplaySettings()
        End If
        If mnuControl Is mnuChatMacros Then
            oMenuHandler.ShowChatMacros()
        End If
        If mnuControl Is mnuCoin Then
            FlipCoin()
        End If
        If mnuControl Is mnuAbout Then
            Dim oAbout As New About
            oAbout.ShowDialog(Me)
        End If
        If mnuControl Is mnuSave Then
            ' With no connection, the game is saved under the fixed name "saveGame". When
            ' connected, saving needs an active game and asks for a file name.
            If Me.Server Is Nothing And Me.Client Is Nothing Then
                oMenuHandler.SaveGame("saveGame", False)
            Else
                If playMain.InGame = False Then
                    MessageBox.Show("You are not in a game so it cannot be saved")
                Else
                    Dim oName As New FileName(Me)
                    oName.ShowDialog(Me)
                End If
            End If
        End If
        If mnuControl Is mnuLoad Then
            Dim sFile As String
            Dim sShortFile As String
            Dim sActn As String
            Dim res As DialogResult
            res = dlgLoadGame.ShowDialog(Me)
            If res = DialogResult.OK Then
                Try
                    sFile = dlgLoadGame.FileName
                    ' Takes the text between the last path separator and the last dot, e.g.
                    ' "C:\save\match1.sds" -> "match1". Only this base name is sent; the peer
                    ' resolves it to its own file.
                    Dim i As Integer = sFile.LastIndexOf(System.IO.Path.DirectorySeparatorChar) + 1
                    ' If there is no dot after the last separator, the length is negative and
                    ' Substring throws. The Catch below then reports an invalid path.
                    sShortFile = sFile.Substring(i, sFile.LastIndexOf(".") - i)
                    ' For "match1", this builds Actions.LOADGAMEME, then CMDSEP, then "match1".
                    ' The server connection is used first when both connections are set.
                    sActn = Actions.LOADGAMEME & Actions.CMDSEP & sShortFile
                    If Not Me.Server Is Nothing Then
                        Me.Server.Broadcast(Commands.ACTION, sActn)
                    ElseIf Not Me.Client Is Nothing Then
                        Me.Client.BroadCast(Commands.ACTION, sActn)
                    Else
                        MessageBox.Show("You cant load a game until you are connected with another player")
                    End If
                Catch ex As Exception
                    MessageBox.Show("Invalid Path or Filename", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub ManagerTwilightChanged(ByVal Value As Integer) Handles TwiManager.TwilightChanged
        Dim sActn As String
        ' A value of 4 is sent as TWICHANGED, then CMDSEP, then "4", over every connection that is
        ' set.
        sActn = Actions.TWICHANGED & Actions.CMDSEP & Value
        If Not Me.Server Is Nothing Then
            Me.Server.Broadcast(Commands.ACTION, sActn)
        End If
        If Not Me.Client Is Nothing Then
            Me.Client.BroadCast(Commands.ACTION, sActn)
        End If
    End Sub

    Private Sub ManagerThreatsChanged(ByVal Value As Integer) Handles TwiManager.ThreatsChanged
        Dim sActn As String
        ' Same format as the twilight message, using the THREATSCHANGED code.
        sActn = Actions.THREATSCHANGED & Actions.CMDSEP & Value
        If Not Me.Server Is Nothing Then
            Me.Server.Broadcast(Commands.ACTION, sActn)
        End If
        If Not Me.Client Is Nothing Then
            Me.Client.BroadCast(Commands.ACTION, sActn)
        End If
    End Sub

    Private Sub ManagerTwilightReset() Handles TwiManager.TwilightReset
        Dim sActn As String
        ' A reset carries no argument, so only the TWIRESET code is sent.
        sActn = Actions.TWIRESET
        If Not Me.Server Is Nothing Then
            Me.Server.Broadcast(Commands.ACTION, sActn)
        End If
        If Not Me.Client Is Nothing Then
            Me.Client.BroadCast(Commands.ACTION, sActn)
        End If
    End Sub

    ''' <summary>
    ''' The request comes from the connection's thread. Invoke repeats the call on the UI thread,
    ''' and Exit Sub stops the first call from showing a second prompt.
    ''' </summary>
    Private Sub GameRequested(ByVal Challenger As String) Handles _Parser.GameRequested
        Dim Res As DialogResult

        If Me.InvokeRequired Then
            Me.Invoke(New CommandParser.GameRequestedEventHandler(AddressOf GameRequested), New Object() {Challenger})
            Exit Sub
        End If
        Res = MessageBox.Show(Me, Challenger & " " & "requests a Game." & vbCr & "Accept?", Me.Text, MessageBoxButtons.YesNo)
        If Res = DialogResult.Yes Then
            ' On acceptance, the local game state is rebuilt before StartGame runs. Setting InGame
            ' to True means the peer's later ACCEPT does not start a second game through
            ' GameAccepted.
            playMain.Game = New MelvoLinGame
            playMain.InGame = True
            playMain.BearerPlayed = False
            Me.TwiManager.ResetTwilight()
            playMain.ClearGameTable()
            StartGame()
        ElseIf Not Me.playMain.Comm Is Nothing Then
            Me.playMain.Comm.BroadCast(Commands.ACTION, Actions.REFUSE)
        End If
    End Sub

    ''' <summary>
    ''' Starts a game only on the side that sent the request, which cleared InGame when it did so.
    ''' StartGame does its own marshalling to the UI thread.
    ''' </summary>
    Friend Sub GameAccepted() Handles _Parser.GameAccepted
        If Not playMain.InGame Then
            StartGame()
        End If
    End Sub

    Private Sub TwilightChanged(ByVal value As Integer) Handles _Parser.TwilightChanged
        If Me.InvokeRequired Then
            Me.Invoke(New TwilightChangedHandler(AddressOf TwilightChanged), New Object() {value})
        Else
            Me.TwiManager.ChangeTwilight(value)
        End If
    End Sub

    Private Sub ThreatsChanged(ByVal value As Integer) Handles _Parser.ThreatsChanged
        If Me.InvokeRequired Then
            Me.Invoke(New ThreatsChangedHandler(AddressOf ThreatsChanged), New Object() {value})
        Else
            Me.TwiManager.UpdateThreatsOpp(value)
        End If
    End Sub

    Private Sub TwilightReset() Handles _Parser.TwilightReset
        If Me.InvokeRequired Then
            Me.Invoke(New TwilightResetHandler(AddressOf TwilightReset))
        Else
            Me.TwiManager.ResetTwilight()
        End If
    End Sub

    ''' <summary>
    ''' The card is taken from the game by its ID and tagged with the peer's UniqueID, so later
    ''' moves, wounds and discards can find it. Cards whose Side is "Frodo" or "R" go to the
    ''' opponent's Frodo-and-ring area; all others go to the opponent's table.
    ''' </summary>
    Private Sub CardPlayed(ByVal CardId As String, ByVal UniqueID As String) Handles _Parser.CardPlayed
        If Me.InvokeRequired Then
            Me.Invoke(New CardPlayedHandler(AddressOf CardPlayed), New Object() {CardId, UniqueID})
        Else
            Dim oCard As PlayCard
            oCard = playMain.Game.GetCard(CardId)
            oCard.UniqueID = UniqueID
            Dim oCtrCard As New ctrlCard(oCard)
            If oCard.Side = "Frodo" Or oCard.Side = "R" Then
                Me.playMain.AddOppFrodoAndRing(oCtrCard)
            Else
                playMain.AddCardToTable(oCtrCard, eLocation.TableOpp)
            End If
        End If
    End Sub

    Private Sub CardMoved(ByVal UniqueID As String, ByVal Location As String) Handles _Parser.CardMoved
        If Me.InvokeRequired Then
            Me.Invoke(New CardMovedHandler(AddressOf CardMoved), New Object() {UniqueID, Location})
        Else
            Me.playMain.MoveCard(UniqueID, Location)
        End If
    End Sub

    Private Sub SitePlayed(ByVal SiteNumber As String, ByVal SiteID As String) Handles _Parser.SitePlayed
        If Me.InvokeRequired Then
            Me.Invoke(New SitePlayedHandler(AddressOf SitePlayed), New Object() {SiteNumber, SiteID})
        Else
            Me.playMain.SitePlayed(SiteNumber, SiteID)
        End If
    End Sub

    Private Sub CardAttached(ByVal AttachingTo As String, ByVal ToAttach As String) Handles _Parser.CardAttached
        If Me.InvokeRequired Then
            Me.Invoke(New CommandParser.CardAttachedEventHandler(AddressOf CardAttached), New Object() {AttachingTo, ToAttach})
        Else
            playMain.AttachCard(AttachingTo, ToAttach)
        End If
    End Sub

    Private Sub AddBurden() Handles _Parser.AddBurden
        If Me.InvokeRequired Then
            Me.Invoke(New AddBurdenHandler(AddressOf AddBurden))
        Else
            playMain.AddBurden()
        End If
    End Sub

    Private Sub AddWound(ByVal UniqueID As String) Handles _Parser.AddWound
        If Me.InvokeRequired Then
            Me.Invoke(New AddWoundHandler(AddressOf AddWound), New Object() {UniqueID})
        Else
            playMain.AddWound(UniqueID)
        End If
    End Sub

    Private Sub Discard(ByVal CardID As String, ByVal UniqueID As String) Handles _Parser.Discard
        If Me.InvokeRequired Then
            Me.Invoke(New DiscardHandler(AddressOf Discard), New Object() {CardID, UniqueID})
        Else
            playMain.Discard(CardID, UniqueID)
        End If
    End Sub

    Private Sub Heal(ByVal UniqueID As String) Handles _Parser.Heal
        If Me.InvokeRequired Then
            Me.Invoke(New HealHandler(AddressOf Heal), New Object() {UniqueID})
        Else
            playMain.Heal(UniqueID)
        End If
    End Sub

    Private Sub RemoveBurden() Handles _Parser.RemoveBurden
        If Me.InvokeRequired Then
            Me.Invoke(New RemoveBurdenHandler(AddressOf RemoveBurden))
        Else
            playMain.RemoveBurden()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the connection's thread and touches only the game object. Convert.ToInt32 throws a
    ''' FormatException for non-numeric text, for example "3" becomes 3 but "x" throws.
    ''' </summary>
    Private Sub OppBid(ByVal Bid As String) Handles _Parser.OppBid
        Dim iBid As Integer
        iBid = Convert.ToInt32(Bid)
        playMain.Game.OppBid = iBid

    End Sub
    Private Sub CardRemoved(ByVal Location As String, ByVal UniqueID As String) Handles _Parser.CardRemove
        Dim enLocation As eCardLocation
        If Me.InvokeRequired Then
            Me.Invoke(New CardRemovedHandler(AddressOf CardRemoved), New Object() {Location, UniqueID})
        Else
            ' The location arrives as the number of an eCardLocation member, so "2" selects the
            ' member whose value is 2. Non-numeric text makes CInt throw.
            enLocation = CInt(Location)
            playMain.RemoveCard(enLocation, UniqueID)
        End If
    End Sub

    Private Sub ShowCards(ByVal CardList As String) Handles _Parser.ShowCards
        If Me.InvokeRequired Then
            Me.Invoke(New CommandParser.ShowCardsEventHandler(AddressOf ShowCards), New Object() {CardList})
        Else
            playMain.ShowCards(CardList)
        End If
    End Sub

    Private Sub UnAttach(ByVal ToUnattach As String) Handles _Parser.UnAttach
        If Me.InvokeRequired Then
            Me.Invoke(New CommandParser.UnAttachEventHandler(AddressOf UnAttach), New Object() {ToUnattach})
        Else
            playMain.UnattachCard(ToUnattach)
        End If

    End Sub

    Private Sub SendToDead(ByVal CardID As String, ByVal UniqueId As String) Handles _Parser.SendToDead
        If Me.InvokeRequired Then
            Me.Invoke(New SendToDeadHandler(AddressOf SendToDead), New Object() {CardID, UniqueId})
        Else
            playMain.SendToDead(CardID, UniqueId)
        End If

    End Sub

    Private Sub TokenAdded(ByVal UniqueID As String) Handles _Parser.TokenAdded
        If Me.InvokeRequired Then
            Me.Invoke(New AddTokenHandler(AddressOf TokenAdded), New Object() {UniqueID})
        Else
            playMain.CardToken(UniqueID, True)
        End If
    End Sub

    Private Sub TokenRemoved(ByVal UniqueID As String) Handles _Parser.TokenRemoved
        If Me.InvokeRequired Then
            Me.Invoke(New RemoveTokenHandler(AddressOf TokenRemoved), New Object() {UniqueID})
        Else
            playMain.CardToken(UniqueID, False)
        End If
    End Sub

    ''' <summary>
    ''' Each site change received from the peer (move, control, liberate, remove) is passed to
    ''' playMain with False as its second argument.
    ''' </summary>
    Private Sub SiteMove(ByVal SiteNumber As Integer) Handles _Parser.SiteMove
        If Me.InvokeRequired Then
            Me.Invoke(New SiteMoveHandler(AddressOf SiteMove), New Object() {SiteNumber})
        Else
            playMain.MoveTo(SiteNumber, False)
        End If
    End Sub

    Private Sub SiteControl(ByVal SiteNumber As Integer) Handles _Parser.SiteControl
        If Me.InvokeRequired Then
            Me.Invoke(New SiteControlHandler(AddressOf SiteControl), New Object() {SiteNumber})
        Else
            playMain.ControlSite(SiteNumber, False)
        End If
    End Sub

    Private Sub SiteLiberate(ByVal SiteNumber As Integer) Handles _Parser.SiteLiberate
        If Me.InvokeRequired Then
            Me.Invoke(New SiteLiberateHandler(AddressOf SiteLiberate), New Object() {SiteNumber})
        Else
            playMain.LiberateSite(SiteNumber, False)
        End If
    End Sub

    Private Sub SiteRemove(ByVal PanelName As String) Handles _Parser.SiteRemove
        If Me.InvokeRequired Then
            Me.Invoke(New SiteRemoveHandler(AddressOf SiteRemove), New Object() {PanelName})
        Else
            playMain.RemoveSite(PanelName, False)
        End If
    End Sub

    ''' <summary>
    ''' The opponent's hand size is shown on TwiManager; the opponent's deck size is shown on
    ''' playMain.
    ''' </summary>
    Private Sub ChangeCards(ByVal Cards As Integer) Handles _Parser.CardsInHandChanged
        If Me.InvokeRequired Then
            Me.Invoke(New CardsInHandChangedHandler(AddressOf ChangeCards), New Object() {Cards})
        Else
            Me.TwiManager.SetOppCards(Cards)
        End If
    End Sub

    Private Sub ChangeDeck(ByVal Cards As Integer) Handles _Parser.CardsInDeckChanged
        If Me.InvokeRequired Then
            Me.Invoke(New CardsInDeckChangedHandler(AddressOf ChangeDeck), New Object() {Cards})
        Else
            Me.playMain.SetCardsInOppDeck(Cards)
        End If
    End Sub

    ''' <summary>
    ''' Accepts only a bare file name: Nothing, any character from GetInvalidFileNameChars (which
    ''' includes the directory separators), and "." or ".." are rejected. For example, "match1"
    ''' passes and "..\match1" fails. An empty string passes.
    ''' </summary>
    Private Shared Function IsPlainFileName(ByVal fileName As String) As Boolean
        If fileName Is Nothing Then Return False
        If fileName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then Return False
        Return fileName <> "." AndAlso fileName <> ".."
    End Function

    Private Sub SaveGame(ByVal fileName As String) Handles _Parser.SaveGame
        If Me.InvokeRequired Then
            Me.Invoke(New SaveGameHandler(AddressOf SaveGame), New Object() {fileName})
        Else
            ' Names come from the peer, so anything that is not a bare file name is ignored before
            ' reaching oMenuHandler.
            If Not IsPlainFileName(fileName) Then Return
            oMenuHandler.SaveGame(fileName, False)
        End If
    End Sub

    Private Sub LoadGame(ByVal fileName As String) Handles _Parser.LoadGame
        If Me.InvokeRequired Then
            Me.Invoke(New LoadGameHandler(AddressOf LoadGame), New Object() {fileName})
        Else
            If Not IsPlainFileName(fileName) Then Return
            oMenuHandler.LoadGame(fileName, False)
        End If

    End Sub

    ''' <summary>
    ''' The Me variants differ from SaveGame and LoadGame only in passing True as the second
    ''' argument to oMenuHandler.
    ''' </summary>
    Private Sub SaveGameMe(ByVal fileName As String) Handles _Parser.SaveGameMe
        If Me.InvokeRequired Then
            Me.Invoke(New SaveGameMeHandler(AddressOf SaveGameMe), New Object() {fileName})
        Else
            If Not IsPlainFileName(fileName) Then Return
            oMenuHandler.SaveGame(fileName, True)
        End If
    End Sub

    Private Sub LoadGameMe(ByVal fileName As String) Handles _Parser.LoadGameMe
        If Me.InvokeRequired Then
            Me.Invoke(New LoadGameMeHandler(AddressOf LoadGameMe), New Object() {fileName})
        Else
            If Not IsPlainFileName(fileName) Then Return
            oMenuHandler.LoadGame(fileName, True)
        End If

    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this handler calls playMain without marshalling onto the UI thread.
    ''' </summary>
    Private Sub OppTurnSet() Handles _Parser.OppTurnSet
        playMain.oppTurnSet()
    End Sub

#End Region

    ''' <summary>
    ''' Same coin flip as the menu item, so both share one message format.
    ''' </summary>
    Private Sub btnFlipCoin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFlipCoin.Click
        FlipCoin()
    End Sub

    ''' <summary>
    ''' The display dialog is given the same three panels that DisplaySettings arranges at load.
    ''' </summary>
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        Dim oDisp As Display
        oDisp = New Display(Me.playMain, Me.TwiManager, Me.ctrlChat)
        oDisp.ShowDialog(Me)
    End Sub

    Private Sub btnDeckBuilder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeckBuilder.Click
        Dim oBuilder As DeckBuilder
        oBuilder = New DeckBuilder
        oBuilder.ShowDialog(Me)
    End Sub

    Private Sub btnChat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChat.Click
        Dim oChat As ChatMacros
        oChat = New ChatMacros
        oChat.ShowDialog(Me)
    End Sub

    Private Sub mnuWhatsNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWhatsNew.Click
        Dim oWhat As New fWhatsNew
        oWhat.ShowDialog(Me)
    End Sub


End Class

#End Region
