' Hosts one player's side of a two-player card table: a shared table panel, the hand, own and
' opponent discard and dead piles, the draw decks and a column of nine site panels. Local actions
' come in through right-click menus and buttons and change the panels through AddCardToTable. They
' are then broadcast as command strings through SendMessage so the other side can replay them.
' Replayed actions arrive through the public methods, which find cards on pnlTable by UniqueID, or
' build new card controls from card data when the card was never on the table. The ArrayLists
' track pile membership alongside the panels' Controls collections, and _Game supplies card data,
' sites and the draw deck, so Game must be set before StartGame or any menu is used; while Comm is
' Nothing, outgoing messages are silently dropped.
#Region " Imports "
Imports System.Drawing.Drawing2D
#End Region

Public Class PlayArea
#Region " Declarations "
    ''' <summary>
    ''' Card size in pixels; the site constants describe the same rectangle turned sideways.
    ''' CardWidth is the value ArrangeCards uses to centre hand cards.
    ''' </summary>
    Private Const CardHeight As Integer = 105
    Private Const CardWidth As Integer = 70
    Private Const SiteHeight As Integer = 70
    Private Const SiteWidth As Integer = 105
    ''' <summary>
    ''' Bookkeeping lists that run alongside the panels. _CardsInTable holds cards of both players
    ''' placed on pnlTable, and the discard and dead lists hold both own and opponent cards, which
    ''' is why ClearGameTable removes each entry from both the own and the opponent panel.
    ''' </summary>
    Private _CardsInTable As New ArrayList
    Private _CardsInHand As New ArrayList
    Private _CardsInDiscard As New ArrayList
    Private _CardsInDead As New ArrayList
    Private _CardsInSiteStack As New ArrayList
    ''' <summary>
    ''' Floating preview window; it exists only between ShowImage(True) and ShowImage(False), and
    ''' CurrentCard pushes an image to it only while it exists.
    ''' </summary>
    Private _CardPic As CardPic
    Private _CurCard As ctrlCard
    ''' <summary>
    ''' The card and token waiting to be attached, together with the two flags below, are only
    ''' stored here and exposed through properties; the attach gesture itself is handled elsewhere.
    ''' </summary>
    Private _ToAttach As ctrlCard
    Private _AtchCard As Boolean
    Private _AtchToken As Boolean
    Private _InGame As Boolean
    Private _BearerPlayed As Boolean
    Private _ToAttachToken As Token
    ''' <summary>
    ''' Filled by CheckFrodoOrRing from the card's Side. PlayBearer links _Ring to _Frodo,
    ''' AddOppFrodoAndRing links the opponent pair, and AddBurden and RemoveBurden act on _OppFrodo,
    ''' so those two need the opponent's bearer to have arrived first.
    ''' </summary>
    Private _Frodo As ctrlCard
    Private _Ring As ctrlCard
    Private _OppFrodo As ctrlCard
    Private _OppRing As ctrlCard
    ''' <summary>
    ''' Location markers, black for this player and red for the opponent, created once in the
    ''' constructor and only re-parented by MoveTo, so each player has at most one marker on the
    ''' site column.
    ''' </summary>
    Private _MyLoc As Token
    Private _OppLoc As Token
    ''' <summary>
    ''' Connection for all outgoing messages; while it is Nothing, SendMessage, GotBid and
    ''' DeckValidate do nothing, so the control still works offline.
    ''' </summary>
    Private _comm As Connect.IConnect
    Private _SaveGame As SaveGame
    ''' <summary>
    ''' Site number, 1 to 9, of each player's marker as last set by MoveTo; 0 means not yet moved,
    ''' as reset by StartGame.
    ''' </summary>
    Private _MySite As Integer
    Private _OppSite As Integer
    Private _Deck As Deck

    ''' <summary>
    ''' WithEvents lets the Handles _Game clauses below attach to whatever MelvoLinGame is assigned
    ''' through Game; assigning another instance moves the handlers to it, and assigning Nothing
    ''' detaches them.
    ''' </summary>
    Private WithEvents _Game As MelvoLinGame

#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        _MyLoc = New Token(eTokenColor.Black)
        _OppLoc = New Token(eTokenColor.Red)
    End Sub

    ''' <summary>
    ''' Echoes the bid into this player's own system log with a "You: " prefix and sends the
    ''' unprefixed text to the opponent. The parent must be an fMain or the cast throws. Offline,
    ''' nothing is shown at all.
    ''' </summary>
    Private Sub GotBid(ByVal Message As String) Handles _Game.GotBid
        If Not _comm Is Nothing Then
            CType(Me.Parent, fMain).GotSysMessage("You: " & Message)
            _comm.BroadCast(Commands.SYSMSG, Message)
        End If
    End Sub

    ''' <summary>
    ''' Same as GotBid but without the prefix, so both players see identical deck-check text.
    ''' </summary>
    Private Sub DeckValidate(ByVal Message As String) Handles _Game.DeckValidate
        If Not _comm Is Nothing Then
            CType(Me.Parent, fMain).GotSysMessage(Message)
            _comm.BroadCast(Commands.SYSMSG, Message)
        End If
    End Sub

    ''' <summary>
    ''' Raised by the game when a deck file cannot be read; only the user is told, and no state
    ''' changes here.
    ''' </summary>
    Private Sub DeckError() Handles _Game.DeckError
        MessageBox.Show("The deck file could not be read.", "Invalid file")
    End Sub

#Region " Properties "

    Public Property Game() As MelvoLinGame
        Get
            Return _Game
        End Get
        Set(ByVal Value As MelvoLinGame)
            _Game = Value
        End Set
    End Property
    Public ReadOnly Property MySite() As Integer
        Get
            Return _MySite
        End Get
    End Property
    Public ReadOnly Property OppSite() As Integer
        Get
            Return _OppSite
        End Get
    End Property
    Public Property InGame() As Boolean
        Get
            Return _InGame
        End Get
        Set(ByVal Value As Boolean)
            _InGame = Value
        End Set
    End Property
    Public Property Deck() As Deck
        Get
            Return _Deck
        End Get
        Set(ByVal Value As Deck)
            _Deck = Value
        End Set
    End Property
    Public Property BearerPlayed() As Boolean
        Get
            Return _BearerPlayed
        End Get
        Set(ByVal Value As Boolean)
            _BearerPlayed = Value
        End Set
    End Property
    ''' <summary>
    ''' The list setters replace the list object only; nothing on the panels changes, and later
    ''' calls such as ClearGameTable work from whichever list is current.
    ''' </summary>
    Public Property CardsInTable() As ArrayList
        Get
            Return _CardsInTable
        End Get
        Set(ByVal Value As ArrayList)
            _CardsInTable = Value
        End Set
    End Property
    Public Property CardsInHand() As ArrayList
        Get
            Return _CardsInHand
        End Get
        Set(ByVal Value As ArrayList)
            _CardsInHand = Value
        End Set
    End Property
    Public Property CardsInDiscard() As ArrayList
        Get
            Return _CardsInDiscard
        End Get
        Set(ByVal Value As ArrayList)
            _CardsInDiscard = Value
        End Set
    End Property
    Public Property CardsInDead() As ArrayList
        Get
            Return _CardsInDead
        End Get
        Set(ByVal Value As ArrayList)
            _CardsInDead = Value
        End Set
    End Property
    Public Property Comm() As Connect.IConnect
        Get
            Return _comm
        End Get
        Set(ByVal Value As Connect.IConnect)
            _comm = Value
        End Set
    End Property
    ''' <summary>
    ''' GameTable hands out the panel itself, while Hand, DeadPile and DiscardPile hand out live
    ''' Controls collections, so callers adding or removing through them change the screen directly
    ''' without touching the tracking lists.
    ''' </summary>
    Public ReadOnly Property GameTable() As Control
        Get
            Return Me.pnlTable
        End Get
    End Property
    Public ReadOnly Property Hand() As Control.ControlCollection
        Get
            Return Me.pnlHand.Controls
        End Get
    End Property

    Public ReadOnly Property DeadPile() As Control.ControlCollection
        Get
            Return Me.pnlDead.Controls
        End Get
    End Property
    Public ReadOnly Property DiscardPile() As Control.ControlCollection
        Get
            Return Me.pnlDiscard.Controls
        End Get
    End Property
    Public Property AttachingCard() As Boolean
        Get
            Return _AtchCard
        End Get
        Set(ByVal Value As Boolean)
            _AtchCard = Value
        End Set
    End Property
    Public Property AttachingToken() As Boolean
        Get
            Return _AtchToken
        End Get
        Set(ByVal Value As Boolean)
            _AtchToken = Value
        End Set
    End Property
    Public Property ToAttachCard() As ctrlCard
        Get
            Return _ToAttach
        End Get
        Set(ByVal Value As ctrlCard)
            _ToAttach = Value
        End Set
    End Property
    Public Property SaveGame() As SaveGame
        Get
            Return _SaveGame
        End Get
        Set(ByVal Value As SaveGame)
            _SaveGame = Value
        End Set
    End Property
    Public Property ToAttachToken() As Token
        Get
            Return _ToAttachToken
        End Get
        Set(ByVal Value As Token)
            _ToAttachToken = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning also refreshes the preview window when it is open, which reads the new card's
    ''' Image, so the value must not be Nothing while the window exists.
    ''' </summary>
    Public Property CurrentCard() As ctrlCard
        Get
            Return _CurCard
        End Get
        Set(ByVal Value As ctrlCard)
            _CurCard = Value
            If Not _CardPic Is Nothing Then _CardPic.SetImage(_CurCard.Image)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Resets the board for a new game: empties the site panels and hand, then removes each tracked
    ''' table, discard and dead card from its panel and empties those lists. The pile labels are
    ''' raised so empty piles show their drop target again, and the one-time Play Bearer and Redraw
    ''' menus are enabled once more.
    ''' </summary>
    Public Sub ClearGameTable()

        Me.Site_1.Controls.Clear()
        Me.Site_2.Controls.Clear()
        Me.Site_3.Controls.Clear()
        Me.Site_4.Controls.Clear()
        Me.Site_5.Controls.Clear()
        Me.Site_6.Controls.Clear()
        Me.Site_7.Controls.Clear()
        Me.Site_8.Controls.Clear()
        Me.Site_9.Controls.Clear()

        Hand.Clear()

        Dim obj As Object
        For Each obj In _CardsInTable
            GameTable.Controls.Remove(obj)
        Next
        _CardsInTable.Clear()

        ' Each card sits in only one of the two pile panels; removing a control from a collection
        ' that does not hold it has no effect in WinForms.
        For Each obj In _CardsInDiscard
            DiscardPile.Remove(obj)
            Me.pnlOppDiscard.Controls.Remove(obj)
        Next
        _CardsInDiscard.Clear()
        lblDiscard.BringToFront()
        lblOppDiscard.BringToFront()

        For Each obj In _CardsInDead
            DeadPile.Remove(obj)
            Me.pnlOppDead.Controls.Remove(obj)
        Next
        _CardsInDead.Clear()
        lblDead.BringToFront()
        lblOppDead.BringToFront()

        mnuPlayBearer.Enabled = True
        mnuRedraw.Enabled = True

    End Sub
    ''' <summary>
    ''' Needs Game set first, since SetCardsInDeck reads the draw deck and announces its count.
    ''' _InGame gates the right-click menus, the site-stack button and the deck double-click.
    ''' </summary>
    Public Sub StartGame()

        _InGame = True

        _MySite = 0
        _OppSite = 0
        SetCardsInDeck()

    End Sub
    ''' <summary>
    ''' Replays a site played by the opponent. SiteNumber is a 1-based string used as an index into
    ''' pnlSites.Controls, so the panels' child order must match the site numbers: "3" selects
    ''' Controls(2). Any card already there is cleared and replaced by a new control built from the
    ''' card data.
    ''' </summary>
    Public Sub SitePlayed(ByVal SiteNumber As String, ByVal SiteID As String)

        Dim pnl As Control = pnlSites.Controls(Convert.ToInt32(SiteNumber) - 1)
        If pnl.Controls.Count > 0 Then
            pnl.Controls.Clear()
        End If

        Dim ctrl As New ctrlCard(_Game.GetCard(SiteID))
        ctrl.PlayArea = Me
        pnl.Controls.Add(ctrl)

    End Sub
    ''' <summary>
    ''' Central placement routine for both local and replayed cards. Each case picks the panel,
    ''' moves the card between tracking lists and sets GameLocation and MyCard. Only the three table
    ''' cases compute a position; for hand and piles ptControlLoc stays at Point(0,0), so pile cards
    ''' stack at the panel's top-left and hand cards wait for ArrangeCards. ArrayList.Remove does
    ''' nothing for a card not in the list, so fresh cards and cards leaving the table share the
    ''' same code.
    ''' </summary>
    Public Sub AddCardToTable(ByVal Card As ctrlCard, ByVal Location As eLocation)

        Dim ctrl As Control
        Dim ptControlLoc As Point
        Card.PlayArea = Me

        Select Case Location
            Case eLocation.Ring
                ctrl = Me.pnlTable
                _CardsInTable.Add(Card)
                Card.GameLocation = eCardLocation.Table
                Card.MyCard = True

                ptControlLoc = RingLoc()

            Case eLocation.Hand
                ctrl = Me.pnlHand
                _CardsInTable.Remove(Card)
                _CardsInHand.Add(Card)
                Card.GameLocation = eCardLocation.Hand
                Card.MyCard = True

            Case eLocation.TableMine
                ctrl = Me.pnlTable
                _CardsInTable.Add(Card)
                Card.GameLocation = eCardLocation.Table
                Card.MyCard = True

                ptControlLoc = AboveDeck()

            Case eLocation.TableOpp
                ctrl = Me.pnlTable
                _CardsInTable.Add(Card)
                Card.GameLocation = eCardLocation.Table
                Card.MyCard = False

                ptControlLoc = BelowOppDeck()

            Case eLocation.Discard
                ctrl = Me.pnlDiscard
                _CardsInTable.Remove(Card)
                _CardsInDiscard.Add(Card)
                Card.GameLocation = eCardLocation.Discard
                Card.MyCard = True

            Case eLocation.DeadPile
                ctrl = Me.pnlDead
                _CardsInTable.Remove(Card)
                _CardsInDead.Add(Card)
                Card.GameLocation = eCardLocation.Dead
                Card.MyCard = True

            Case eLocation.OppDiscard
                ctrl = Me.pnlOppDiscard
                _CardsInTable.Remove(Card)
                _CardsInDiscard.Add(Card)
                Card.GameLocation = eCardLocation.Discard
                Card.MyCard = False

            Case eLocation.OppDead
                ctrl = Me.pnlOppDead
                _CardsInTable.Remove(Card)
                _CardsInDead.Add(Card)
                Card.GameLocation = eCardLocation.Dead
                Card.MyCard = False

        End Select
        ' Adding to a new panel's Controls takes the card out of its previous parent, so this one
        ' call moves it. CheckFront then updates which pile panel or label is on top, and the card
        ' is raised inside its panel.
        ctrl.Controls.Add(Card)
        Card.Location = ptControlLoc
        CheckFront(ctrl)
        Card.BringToFront()

    End Sub
    ''' <summary>
    ''' Called for each of the opponent's bearer and ring cards. Both go to the same spot under the
    ''' opponent deck, and once both references are known the ring is attached to the bearer, so the
    ''' order in which the two cards arrive does not matter.
    ''' </summary>
    Public Sub AddOppFrodoAndRing(ByVal Card As ctrlCard)

        Card.PlayArea = Me
        CheckFrodoOrRing(Card, False)
        GameTable.Controls.Add(Card)
        _CardsInTable.Add(Card)
        Card.GameLocation = eCardLocation.Table
        Card.MyCard = False

        Card.Location = OppRingLoc()

        If Not _OppFrodo Is Nothing And Not _OppRing Is Nothing Then
            _OppRing.AttachedTo = _OppFrodo
        End If

    End Sub
    ''' <summary>
    ''' The preview window is created lazily on the first True and disposed on False; clearing the
    ''' field means the next True opens a fresh window instead of reusing a disposed one.
    ''' </summary>
    Public Sub ShowImage(ByVal Show As Boolean)

        If Show Then
            If _CardPic Is Nothing Then
                _CardPic = New CardPic()
                _CardPic.Show()
            End If
            If Not _CurCard Is Nothing Then _CardPic.SetImage(_CurCard.Image)
        Else
            If Not _CardPic Is Nothing Then
                _CardPic.Dispose()
            End If
            _CardPic = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Creates a loose token of the given colour on the table.
    ''' </summary>
    Public Sub CreateToken(ByVal Color As eTokenColor)
        Dim Tk As New Token(Color)
        AddTokenToTable(Tk)
    End Sub
    ''' <summary>
    ''' TokenLoc's Y is 50 pixels above the bottom of the whole play area, applied inside pnlTable's
    ''' coordinates.
    ''' </summary>
    Public Sub AddTokenToTable(ByVal Token As Token)
        Token.PlayArea = Me
        Token.Location = TokenLoc()
        GameTable.Controls.Add(Token)
        Token.BringToFront()
    End Sub
    ''' <summary>
    ''' Replays a card move. Location is "x;y", x being a fraction of the table width and y a
    ''' fraction of half the table height; on an 800 by 600 table "0.25;1.5" gives X 200 and Y 300 *
    ''' 1.5 = 450. The card then repositions what is attached to it. The loop does not stop at the
    ''' first match, so each table card with that UniqueID is moved.
    ''' </summary>
    Public Sub MoveCard(ByVal UniqueID As String, ByVal Location As String)

        Dim ctrl As Control
        For Each ctrl In GameTable.Controls
            If TypeOf ctrl Is ctrlCard Then
                Dim ctrlCard As ctrlCard = CType(ctrl, ctrlCard)
                If ctrlCard.MelvoLinCard.UniqueID = UniqueID Then
                    Dim strLoc As String() = Location.Split(Convert.ToChar(";"))
                    Dim ptNewLoc As New Point
                    ptNewLoc.X = pnlTable.Width * Convert.ToDouble(strLoc(0))
                    Dim dblY As Double = pnlTable.Height / 2
                    ptNewLoc.Y = dblY * Convert.ToDouble(strLoc(1))
                    ctrlCard.Location = ptNewLoc
                    ctrlCard.PlaceAttachedCards()
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Replays an attachment by UniqueID. Both cards must be on pnlTable; when no card matches
    ''' ToAttach, Inner stays Nothing and setting AttachedTo throws.
    ''' </summary>
    Public Sub AttachCard(ByVal AttachingTo As String, ByVal ToAttach As String)

        Dim Outer As ctrlCard
        Dim Inner As ctrlCard

        Dim ctrl As Control
        For Each ctrl In GameTable.Controls
            If TypeOf ctrl Is ctrlCard Then
                Dim ctrlCard As ctrlCard = CType(ctrl, ctrlCard)
                If ctrlCard.MelvoLinCard.UniqueID = AttachingTo Then Outer = ctrlCard
                If ctrlCard.MelvoLinCard.UniqueID = ToAttach Then Inner = ctrlCard
            End If
        Next
        Inner.AttachedTo = Outer

    End Sub
    ''' <summary>
    ''' Burden messages act on the opponent's bearer, so AddOppFrodoAndRing must have received it
    ''' first.
    ''' </summary>
    Public Sub AddBurden()
        _OppFrodo.AddBurden()
    End Sub
    Public Sub AddWound(ByVal UniqueID As String)

        Dim ctrl As Control
        For Each ctrl In GameTable.Controls
            If TypeOf ctrl Is ctrlCard Then
                Dim ctrlCard As ctrlCard = CType(ctrl, ctrlCard)
                If ctrlCard.MelvoLinCard.UniqueID = UniqueID Then ctrlCard.AddWound()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Replays an opponent discard. A card already on the table is asked to discard itself.
    ''' Otherwise the card came from the opponent's hand, so a new control is built from CardID,
    ''' given the sender's UniqueID so later messages about it still match, and placed in the
    ''' opponent discard pile.
    ''' </summary>
    Public Sub Discard(ByVal CardID As String, ByVal UniqueID As String)

        Dim ctrl As Control
        For Each ctrl In GameTable.Controls
            If TypeOf ctrl Is ctrlCard Then
                Dim ctrlCard As ctrlCard = CType(ctrl, ctrlCard)
                If ctrlCard.MelvoLinCard.UniqueID = UniqueID Then
                    ctrlCard.Discard(False)
                    Exit Sub
                End If
            End If
        Next

        ' Controls must be created and added on the thread that owns this control, so a call from
        ' another thread re-invokes the whole method there through DiscardHandler; that second
        ' call scans the table again before building the card.
        If Me.InvokeRequired Then
            Dim d As New DiscardHandler(AddressOf Discard)
            Me.Invoke(d, New Object() {CardID, UniqueID})
        Else
            Dim Card As PlayCard = _Game.GetCard(CardID)
            Card.UniqueID = UniqueID
            Dim ctrlPlayCard As New ctrlCard(Card)
            AddCardToTable(ctrlPlayCard, eLocation.OppDiscard)
        End If

    End Sub
    ''' <summary>
    ''' Same path as Discard, ending in the opponent dead pile.
    ''' </summary>
    Public Sub SendToDead(ByVal CardID As String, ByVal UniqueID As String)

        Dim ctrl As Control
        For Each ctrl In GameTable.Controls
            If TypeOf ctrl Is ctrlCard Then
                Dim ctrlCard As ctrlCard = CType(ctrl, ctrlCard)
                If ctrlCard.MelvoLinCard.UniqueID = UniqueID Then
                    ctrlCard.SendToDead(False)
                    Exit Sub
                End If
            End If
        Next

        If Me.InvokeRequired Then
            Dim d As New SendToDeadHandler(AddressOf SendToDead)
            Me.Invoke(d, New Object() {CardID, UniqueID})
        Else
            Dim Card As PlayCard = _Game.GetCard(CardID)
            Card.UniqueID = UniqueID
            Dim ctrlPlayCard As New ctrlCard(Card)
            AddCardToTable(ctrlPlayCard, eLocation.OppDead)
        End If

    End Sub
    ''' <summary>
    ''' Heals a wound on each table card with that UniqueID.
    ''' </summary>
    Public Sub Heal(ByVal UniqueId As String)

        Dim ctrl As Control
        For Each ctrl In GameTable.Controls
            If TypeOf ctrl Is ctrlCard Then
                Dim ctrlCard As ctrlCard = CType(ctrl, ctrlCard)
                If ctrlCard.MelvoLinCard.UniqueID = UniqueId Then ctrlCard.HealWound()
            End If
        Next

    End Sub
    Public Sub RemoveBurden()
        _OppFrodo.RemoveBurden()
    End Sub
    ''' <summary>
    ''' Removes and disposes a card found by UniqueID in the panel named by Location. It is dropped
    ''' from _CardsInTable whichever panel held it, and CheckFront restores a pile's label when that
    ''' panel empties.
    ''' </summary>
    Public Sub RemoveCard(ByVal Location As eCardLocation, ByVal UniqueID As String)

        Dim pnlOwner As Control
        Dim Card As ctrlCard

        Select Case Location
            Case eCardLocation.Dead
                pnlOwner = Me.pnlDead
            Case eCardLocation.Discard
                pnlOwner = Me.pnlDiscard
            Case eCardLocation.Table
                pnlOwner = Me.pnlTable
            Case eCardLocation.OppDiscard
                pnlOwner = Me.pnlOppDiscard
            Case eCardLocation.OppDead
                pnlOwner = Me.pnlOppDead
        End Select

        Dim ctrl As Control
        For Each ctrl In pnlOwner.Controls
            If TypeOf ctrl Is ctrlCard Then
                Card = CType(ctrl, ctrlCard)
                If Card.MelvoLinCard.UniqueID = UniqueID Then
                    pnlOwner.Controls.Remove(Card)
                    _CardsInTable.Remove(Card)
                    Card.Dispose()
                    CheckFront(pnlOwner)
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' The card must be on pnlTable, or Inner stays Nothing and the Unattach call throws.
    ''' </summary>
    Public Sub UnattachCard(ByVal ToUnattach As String)

        Dim Inner As ctrlCard

        Dim ctrl As Control
        For Each ctrl In GameTable.Controls
            If TypeOf ctrl Is ctrlCard Then
                Dim ctrlCard As ctrlCard = CType(ctrl, ctrlCard)
                If ctrlCard.MelvoLinCard.UniqueID = ToUnattach Then Inner = ctrlCard
            End If
        Next
        Inner.Unattach()

    End Sub
    Public Sub ShowCards(ByVal CardList As String)

        ' CardList holds card IDs separated by ";", as built by the SHOW messages, and is empty
        ' for an empty hand. The cards are shown read-only and cannot be shuffled.
        Dim Cards As String() = CardList.Split(New Char() {Convert.ToChar(";")}, StringSplitOptions.RemoveEmptyEntries)
        ' IDs are looked up one by one, so a repeated ID shows the card twice; the dialog is
        ' modal, so the chat line goes out only after it closes.
        Dim Search As New PlayCardCollection
        Dim i As Integer
        For i = 0 To Cards.GetUpperBound(0)
            Search.Add(_Game.GetCard(Cards(i)))
        Next i
        ShowSearch(Search, ePile.Draw, True, False)
        SendMessage(eType.Chat, "Stops viewing cards")

    End Sub
    ''' <summary>
    ''' Adds or removes a burden token on each table card with that UniqueID.
    ''' </summary>
    Public Sub CardToken(ByVal UniqueID As String, ByVal Add As Boolean)

        Dim ctrl As Control
        For Each ctrl In GameTable.Controls
            If TypeOf ctrl Is ctrlCard Then
                Dim ctrlCard As ctrlCard = CType(ctrl, ctrlCard)
                If ctrlCard.MelvoLinCard.UniqueID = UniqueID Then
                    If Add Then
                        ctrlCard.AddBurden()
                    Else
                        ctrlCard.RemoveBurden()
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Moves a player's marker onto a site. The marker is added to the site card, pnl.Controls(0),
    ''' so a site must already be played there or the index throws. Re-parenting takes the marker
    ''' off its old site. The opponent's marker is shifted to Left 80 so both markers stay visible
    ''' when they share a site.
    ''' </summary>
    Public Sub MoveTo(ByVal SiteNumber As Integer, ByVal Mine As Boolean)

        Dim pnl As Control = pnlSites.Controls(SiteNumber - 1)
        If Mine Then
            pnl.Controls(0).Controls.Add(_MyLoc)
            _MyLoc.BringToFront()
            _MySite = SiteNumber
        Else
            pnl.Controls(0).Controls.Add(_OppLoc)
            _OppLoc.Left = 80
            _OppLoc.BringToFront()
            _OppSite = SiteNumber
        End If

    End Sub
    ''' <summary>
    ''' The site panel must already hold a card, since Controls(0) is taken as that card.
    ''' </summary>
    Public Sub ControlSite(ByVal SiteNumber As Integer, ByVal Mine As Boolean)

        Dim pnl As Control = pnlSites.Controls(SiteNumber - 1)
        Dim ctrlcard As ctrlCard = CType(pnl.Controls(0), ctrlCard)
        ctrlcard.ControlSite(False)

    End Sub
    Public Sub LiberateSite(ByVal SiteNumber As Integer, ByVal Mine As Boolean)

        Dim pnl As Control = pnlSites.Controls(SiteNumber - 1)
        Dim ctrlcard As ctrlCard = CType(pnl.Controls(0), ctrlCard)
        ctrlcard.LiberateSite()

    End Sub
    ''' <summary>
    ''' Clears the site panel whose name, compared in lower case, is site_1 to site_9; "Site_4" maps
    ''' to pnlSites.Controls(3). An unknown name is reported in a message box.
    ''' </summary>
    Public Sub RemoveSite(ByVal panelName As String, ByVal Mine As Boolean)

        Dim pnlToClear As Control
        Dim found As Boolean = False

        If panelName.ToLower = "site_1" Then
            pnlToClear = pnlSites.Controls(0)
            found = True
        End If
        If panelName.ToLower = "site_2" Then
            pnlToClear = pnlSites.Controls(1)
            found = True
        End If
        If panelName.ToLower = "site_3" Then
            pnlToClear = pnlSites.Controls(2)
            found = True
        End If
        If panelName.ToLower = "site_4" Then
            pnlToClear = pnlSites.Controls(3)
            found = True
        End If
        If panelName.ToLower = "site_5" Then
            pnlToClear = pnlSites.Controls(4)
            found = True
        End If
        If panelName.ToLower = "site_6" Then
            pnlToClear = pnlSites.Controls(5)
            found = True
        End If
        If panelName.ToLower = "site_7" Then
            pnlToClear = pnlSites.Controls(6)
            found = True
        End If
        If panelName.ToLower = "site_8" Then
            pnlToClear = pnlSites.Controls(7)
            found = True
        End If
        If panelName.ToLower = "site_9" Then
            pnlToClear = pnlSites.Controls(8)
            found = True
        End If

        If Not found Then
            MessageBox.Show("cannot find panel to remove card from -" & panelName & "-")
        End If

        pnlToClear.Controls.Clear()

    End Sub
    ''' <summary>
    ''' Draws back up to eight cards. With 5 in hand and 10 in the deck, 3 are drawn; with 5 in hand
    ''' and 2 in the deck, 2; with 9 in hand the count is -1 and the loop does not run. Each card is
    ''' animated from the discard pile's position to (0,30) on the table, then moved into the hand,
    ''' and the hand is rearranged and repainted after each so the draws appear one at a time.
    ''' </summary>
    Private Sub ReconcileHand()

        Dim ptSource As New Point(0, 30)
        Dim ptDest As Point = pnlDiscard.Location

        ' Re-invokes itself on the owning thread when needed, since it creates and moves controls.
        If Me.InvokeRequired Then
            Dim d As New ReconcileHandHandler(AddressOf ReconcileHand)
            Me.Invoke(d)
        Else
            Dim intNumberToDraw As Integer = 8 - Hand.Count
            If intNumberToDraw >= _Game.DrawDeck.Count Then intNumberToDraw = _Game.DrawDeck.Count
            Dim i As Integer
            For i = 0 To intNumberToDraw - 1
                Dim _ctrlCard As ctrlCard = New ctrlCard(_Game.DrawDeck.GetTopCard)
                FlyCard(_ctrlCard, ptDest, ptSource)
                AddCardToTable(_ctrlCard, eLocation.Hand)
                ArrangeCards()
                pnlHand.Update()
            Next
            UpdateCardsInHand()
        End If
    End Sub
    ''' <summary>
    ''' Animates a card in five straight-line steps with no pause between them. Position = ptTo +
    ''' (ptFrom - ptTo) * steps / 5 for steps 4 down to 0; from (100,0) to (0,30) that gives (80,6),
    ''' (60,12), (40,18), (20,24) and finally (0,30). The card stays on pnlTable at ptTo, so callers
    ''' must move or remove it afterwards. Update forces a repaint at each step because no messages
    ''' are pumped inside the loop.
    ''' </summary>
    Public Sub FlyCard(ByVal _card As ctrlCard, ByVal ptFrom As Point, ByVal ptTo As Point)

        With pnlTable.Controls
            .Add(_card)
            _card.Location = ptFrom

            CheckFront(pnlTable)
            _card.BringToFront()

            Dim iSteps As Integer = 4

            Do
                Dim iX As Integer = (ptFrom.X - ptTo.X) / 5 * iSteps
                Dim iY As Integer = (ptFrom.Y - ptTo.Y) / 5 * iSteps

                _card.Location = New Point(iX + ptTo.X, iY + ptTo.Y)

                _card.Update()
                iSteps -= 1
            Loop Until iSteps < 0

        End With
    End Sub
    ''' <summary>
    ''' Slot for this player's own table cards: 113 pixels above the draw deck's top-left corner, at
    ''' the deck's X.
    ''' </summary>
    Public Function AboveDeck() As Point
        Dim pt As Point = pnlDeck.Location
        pt.Y -= 113
        Return pt
    End Function
    ''' <summary>
    ''' Slot for opponent table cards: 8 pixels below the bottom edge of the opponent deck.
    ''' </summary>
    Private Function BelowOppDeck() As Point
        Dim pt As Point = pnlOppDeck.Location
        pt.Y += (pnlOppDeck.Height + 8)
        Return pt
    End Function
    Private Function RingLoc() As Point
        Dim pt As Point = pnlDeck.Location
        pt.Y -= 113
        ' Same height as AboveDeck but just right of the 184-pixel site column, at X 216.
        pt.X = pnlSites.Width + 32
        Return pt
    End Function
    Private Function OppRingLoc() As Point
        Dim pt As Point = pnlOppDeck.Location
        ' Mirror of RingLoc under the opponent deck: (216,121) at design size.
        pt.Y += 113
        pt.X = pnlSites.Width + 32
        Return pt
    End Function
    Private Function TokenLoc() As Point
        Return New Point(0, Me.Height - 50)
    End Function
    ''' <summary>
    ''' Fans the hand vertically: each card is centred horizontally and given an equal share of the
    ''' panel height. A 90 by 400 panel with 5 cards gives Left (90 - 70) / 2 = 10 and Tops 0, 80,
    ''' 160, 240 and 320; cards overlap whenever the share is less than their height. Raising each
    ''' card in turn leaves lower cards drawn over higher ones.
    ''' </summary>
    Public Sub ArrangeCards()

        If Hand.Count > 0 Then
            Dim lngLeft As Integer = ((pnlHand.Width - CardWidth) / 2)
            Dim lngTop As Integer = pnlHand.Height / Hand.Count
            Dim intCnt As Integer
            For intCnt = 0 To Hand.Count - 1
                Dim ctrl As Control = Hand.Item(intCnt)
                ctrl.Left = lngLeft
                ctrl.Top = (intCnt * lngTop)
                ctrl.BringToFront()
            Next
        End If

    End Sub
    ''' <summary>
    ''' Recognises the bearer by Side "Frodo" and the ring by Side "R"; any other card leaves the
    ''' references unchanged. Mine chooses whether the own or the opponent references are filled.
    ''' </summary>
    Friend Sub CheckFrodoOrRing(ByVal Card As ctrlCard, ByVal Mine As Boolean)

        If Mine Then
            If Card.MelvoLinCard.Side = "Frodo" Then _Frodo = Card
            If Card.MelvoLinCard.Side = "R" Then _Ring = Card
        Else
            If Card.MelvoLinCard.Side = "Frodo" Then _OppFrodo = Card
            If Card.MelvoLinCard.Side = "R" Then _OppRing = Card
        End If

    End Sub
    ''' <summary>
    ''' Routes a message by type to the matching command. Only system messages are also echoed into
    ''' the local log with a "You: " prefix; chat and commands are sent without a local echo.
    ''' </summary>
    Friend Sub SendMessage(ByVal Type As eType, ByVal Message As String)

        If Not _comm Is Nothing Then
            Select Case Type
                Case eType.Chat
                    _comm.BroadCast(Commands.CHAT, Message)
                Case eType.Command
                    _comm.BroadCast(Commands.ACTION, Message)
                Case eType.SysMsg
                    _comm.BroadCast(Commands.SYSMSG, Message)
                    CType(Me.Parent, fMain).GotSysMessage("You: " & Message)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Asks for a number in the modal Count dialog and returns its Count once the dialog has
    ''' closed, then disposes the form.
    ''' </summary>
    Private Function GetCardCount(ByVal Label As String) As Integer

        Dim frmCount As New Count
        frmCount.SetLabel(Label)
        frmCount.ShowDialog(Me)
        GetCardCount = frmCount.Count
        frmCount.Dispose()

    End Function
    ''' <summary>
    ''' Opens the card search dialog modally over the given collection. Because ShowDialog blocks,
    ''' callers can send a start message before it and a stop message after it and the opponent
    ''' receives them in that order.
    ''' </summary>
    Friend Sub ShowSearch(ByVal Cards As PlayCardCollection, ByVal Pile As ePile, ByVal Viewing As Boolean, ByVal CanShuffle As Boolean)

        Dim frmSearch As New Search(Me)
        frmSearch.Cards = Cards
        frmSearch.Pile = Pile
        frmSearch.Viewing = Viewing
        frmSearch.AllowShuffle = CanShuffle
        frmSearch.ShowDialog(Me)
        frmSearch.Dispose()

    End Sub
    ''' <summary>
    ''' Modal list of the given site stack, disposed when closed.
    ''' </summary>
    Friend Sub ShowSiteStack(ByVal Sites As ArrayList)
        Dim frmSiteStack As New SiteStack(Me)
        frmSiteStack.Sites = Sites
        frmSiteStack.ShowDialog(Me)
        frmSiteStack.Dispose()
    End Sub
    Private Sub CheckFront(ByVal ctrl As Control)
        'if pile is empty display label so you can send cards to this pile
        'otherwise bring the pile to the front so you can see the cards in that pile

        If DiscardPile.Count = 0 Then
            lblDiscard.BringToFront()
        Else
            pnlDiscard.BringToFront()
        End If

        If DeadPile.Count = 0 Then
            lblDead.BringToFront()
        Else
            pnlDead.BringToFront()
        End If

        If pnlOppDiscard.Controls.Count = 0 Then
            lblOppDiscard.BringToFront()
        Else
            pnlOppDiscard.BringToFront()
        End If

        If pnlOppDead.Controls.Count = 0 Then
            lblOppDead.BringToFront()
        Else
            pnlOppDead.BringToFront()
        End If

    End Sub
    ''' <summary>
    ''' Shows the draw count locally and sends it as the CARDSDECK command, with CMDSEP between
    ''' command and count.
    ''' </summary>
    Friend Sub SetCardsInDeck()

        Me.lblCards.Text = "Draw:" & _Game.DrawDeck.Count
        SendMessage(eType.Command, Actions.CARDSDECK & Actions.CMDSEP & _Game.DrawDeck.Count)

    End Sub
    ''' <summary>
    ''' Shows the opponent's draw count as received.
    ''' </summary>
    Public Sub SetCardsInOppDeck(ByVal Cards As Integer)
        lblOppCards.Text = "Draw:" & Cards
    End Sub
    ''' <summary>
    ''' Sends the hand size as the CARDSHAND command.
    ''' </summary>
    Friend Sub UpdateCardsInHand()
        SendMessage(eType.Command, Actions.CARDSHAND & Actions.CMDSEP & Hand.Count)
    End Sub
    ''' <summary>
    ''' Right click on the hand opens the hand menu, but only once a game has started.
    ''' </summary>
    Private Sub HandMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pnlHand.MouseUp

        If _InGame Then
            Dim button As MouseButtons = e.Button
            If button = MouseButtons.Right Then
                flyHand.Show(pnlHand, New Point(e.X, e.Y))
            End If
        End If

    End Sub
    Private Sub DeckMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pnlDeck.MouseUp

        If _InGame Then
            Dim button As MouseButtons = e.Button
            If button = MouseButtons.Right Then
                flyDeck.Show(pnlDeck, New Point(e.X, e.Y))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Before the site menu opens, all nine site entries are refreshed from _Game, each storing its
    ''' SiteID for PlaySite. mnuSites.Text becomes "Play to " plus the clicked panel's name;
    ''' PlaySite later reads that text to find its target, so the site panels must be named Site_1
    ''' to Site_9.
    ''' </summary>
    Private Sub SitesMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) _
        Handles Site_1.MouseUp, Site_2.MouseUp, Site_3.MouseUp, _
            Site_4.MouseUp, Site_5.MouseUp, Site_6.MouseUp, Site_7.MouseUp, Site_8.MouseUp, _
            Site_9.MouseUp

        If _InGame Then
            Dim button As MouseButtons = e.Button
            If button = MouseButtons.Right Then
                Dim ctrl As Control = CType(sender, Control)
                Dim Site As PlayCard

                Site = _Game.GetSite("1")
                mnuSite1.SiteID = Site.ID
                mnuSite1.Text = Site.Tittle & " : " & Site.GameText

                Site = _Game.GetSite("2")
                mnuSite2.SiteID = Site.ID
                mnuSite2.Text = Site.Tittle & " : " & Site.GameText

                Site = _Game.GetSite("3")
                mnuSite3.SiteID = Site.ID
                mnuSite3.Text = Site.Tittle & " : " & Site.GameText

                Site = _Game.GetSite("4")
                mnuSite4.SiteID = Site.ID
                mnuSite4.Text = Site.Tittle & " : " & Site.GameText

                Site = _Game.GetSite("5")
                mnuSite5.SiteID = Site.ID
                mnuSite5.Text = Site.Tittle & " : " & Site.GameText

                Site = _Game.GetSite("6")
                mnuSite6.SiteID = Site.ID
                mnuSite6.Text = Site.Tittle & " : " & Site.GameText

                Site = _Game.GetSite("7")
                mnuSite7.SiteID = Site.ID
                mnuSite7.Text = Site.Tittle & " : " & Site.GameText

                Site = _Game.GetSite("8")
                mnuSite8.SiteID = Site.ID
                mnuSite8.Text = Site.Tittle & " : " & Site.GameText

                Site = _Game.GetSite("9")
                mnuSite9.SiteID = Site.ID
                mnuSite9.Text = Site.Tittle & " : " & Site.GameText

                mnuSites.Text = "Play to " & ctrl.Name
                flySites.Show(ctrl, New Point(e.X, e.Y))
            End If

        End If

    End Sub
    Private Sub HandArrange(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHandArrange.Click
        ArrangeCards()
    End Sub
    ''' <summary>
    ''' Both the deck menu and the hand menu reconcile; the count is republished after drawing, and
    ''' an extra notice goes out once the deck has run dry.
    ''' </summary>
    Private Sub Reconcile(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuDeckReconcile.Click, mnuReconcile.Click
        ReconcileHand()
        SetCardsInDeck()
        SendMessage(eType.SysMsg, "Reconciles hand")
        If _Game.DrawDeck.Count = 0 Then
            SendMessage(eType.SysMsg, "Draw deck empty.")
        End If
    End Sub
    ''' <summary>
    ''' Puts this player's bearer and ring on the table once per game. The top two cards of the
    ''' FrodoAndRing pile are placed at RingLoc, recognised by CheckFrodoOrRing and each broadcast
    ''' as PLAY with ID and UniqueID; the ring is then attached to the bearer, which needs one card
    ''' with Side "Frodo" and one with Side "R" among the two. _BearerPlayed and the disabled menu
    ''' stop a second run, and ClearGameTable re-enables the menu.
    ''' </summary>
    Private Sub PlayBearer(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuPlayBearer.Click, mnuPlayBearer.Click

        If Not _BearerPlayed Then

            Dim strMessage As String
            Dim Card As PlayCard = _Game.FrodoAndRing.GetTopCard
            Dim ctrlCard As New ctrlCard(Card)
            CheckFrodoOrRing(ctrlCard, True)
            AddCardToTable(ctrlCard, eLocation.Ring)
            strMessage = Actions.PLAY & Actions.CMDSEP & Card.ID & Actions.CMDSEP & Card.UniqueID
            SendMessage(eType.Command, strMessage)

            Card = _Game.FrodoAndRing.GetTopCard
            ctrlCard = New ctrlCard(Card)
            CheckFrodoOrRing(ctrlCard, True)
            AddCardToTable(ctrlCard, eLocation.Ring)
            strMessage = Actions.PLAY & Actions.CMDSEP & Card.ID & Actions.CMDSEP & Card.UniqueID
            SendMessage(eType.Command, strMessage)
            _Ring.AttachedTo = _Frodo

            SetCardsInDeck()
            SendMessage(eType.SysMsg, "Plays Ring and Bearer")
            _BearerPlayed = True
            mnuPlayBearer.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Lets the user browse and shuffle the whole draw deck between two announcements, then
    ''' republishes the count once the dialog has closed.
    ''' </summary>
    Private Sub DeckSearch(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeckSearch.Click
        SendMessage(eType.SysMsg, "Views draw deck")
        ShowSearch(_Game.DrawDeck, ePile.Draw, False, True)
        SendMessage(eType.SysMsg, "Stops viewing draw deck")
        SetCardsInDeck()
    End Sub
    ''' <summary>
    ''' The shuffle is done by the game object; the opponent is told only that it happened.
    ''' </summary>
    Private Sub DeckShuffle(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeckShuffle.Click
        _Game.ShuffleDeck()
        SendMessage(eType.SysMsg, "Shuffles draw deck")
    End Sub
    ''' <summary>
    ''' Plays the site chosen in the menu onto the panel recorded in mnuSites.Text by SitesMouseUp:
    ''' "Play to Site_4" lowered to "play to site_4" selects pnlSites.Controls(3) and site number 4.
    ''' An unrecognised text is reported and falls back to the first panel with the site number left
    ''' at 0.
    ''' </summary>
    Private Sub PlaySite(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuSite1.Click, mnuSite2.Click, mnuSite3.Click, mnuSite4.Click, mnuSite5.Click, _
            mnuSite6.Click, mnuSite7.Click, mnuSite8.Click, mnuSite9.Click

        Dim siteItem As siteMenuItem = CType(sender, siteMenuItem)
        Dim strSiteID As String = siteItem.SiteID

        Dim pnlSiteHolder As Control
        Dim intSiteNumber As Integer
        Dim blnFound As Boolean = False
        ' site 1
        If mnuSites.Text.ToLower = "play to site_1" Then
            pnlSiteHolder = pnlSites.Controls(0)
            blnFound = True
            intSiteNumber = 1
        End If
        ' site 2
        If mnuSites.Text.ToLower = "play to site_2" Then
            pnlSiteHolder = pnlSites.Controls(1)
            blnFound = True
            intSiteNumber = 2
        End If
        ' site 3
        If mnuSites.Text.ToLower = "play to site_3" Then
            pnlSiteHolder = pnlSites.Controls(2)
            blnFound = True
            intSiteNumber = 3
        End If
        ' site 4
        If mnuSites.Text.ToLower = "play to site_4" Then
            pnlSiteHolder = pnlSites.Controls(3)
            blnFound = True
            intSiteNumber = 4
        End If
        ' site 5
        If mnuSites.Text.ToLower = "play to site_5" Then
            pnlSiteHolder = pnlSites.Controls(4)
            blnFound = True
            intSiteNumber = 5
        End If

        ' site 6
        If mnuSites.Text.ToLower = "play to site_6" Then
            pnlSiteHolder = pnlSites.Controls(5)
            blnFound = True
            intSiteNumber = 6
        End If

        ' site 7
        If mnuSites.Text.ToLower = "play to site_7" Then
            pnlSiteHolder = pnlSites.Controls(6)
            blnFound = True
            intSiteNumber = 7
        End If

        ' site 8
        If mnuSites.Text.ToLower = "play to site_8" Then
            pnlSiteHolder = pnlSites.Controls(7)
            blnFound = True
            intSiteNumber = 8
        End If

        ' site 9
        If mnuSites.Text.ToLower = "play to site_9" Then
            pnlSiteHolder = pnlSites.Controls(8)
            blnFound = True
            intSiteNumber = 9
        End If

        If blnFound = False Then
            MessageBox.Show("not found correct site name : " & mnuSites.Text.ToLower)
            pnlSiteHolder = pnlSites.Controls(0)
        End If

        ' A site panel holds one card, so the old one is dropped before the new one is added.
        If pnlSiteHolder.Controls.Count > 0 Then pnlSiteHolder.Controls.Clear()

        Dim strMessage As String
        Dim Card As PlayCard = _Game.GetCard(strSiteID)

        ' When the ID is unknown the panel stays empty and nothing is sent; otherwise the opponent
        ' receives SITE with the site number and the card ID.
        If Not Card Is Nothing Then
            Dim ctrlCard As New ctrlCard(Card)
            ctrlCard.PlayArea = Me
            pnlSiteHolder.Controls.Add(ctrlCard)
            strMessage = Actions.SITE & Actions.CMDSEP & intSiteNumber & Actions.CMDSEP & ctrlCard.MelvoLinCard.ID
            SendMessage(eType.Command, strMessage)
        End If

    End Sub
    ''' <summary>
    ''' The number to draw is read from the clicked item's caption, so the three draw items must
    ''' have plain numbers as captions. Asking for at least as many cards as remain caps the count:
    ''' with 2 left, choosing 3 draws 2 and announces the empty deck.
    ''' </summary>
    Private Sub DrawCards(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuDraw1.Click, mnuDraw3.Click, mnuDraw5.Click

        Dim menuItem As MenuItem = CType(sender, MenuItem)
        Dim intNumberToDraw As Integer = Convert.ToInt32(menuItem.Text)
        If intNumberToDraw >= _Game.DrawDeck.Count Then
            intNumberToDraw = _Game.DrawDeck.Count
            SendMessage(eType.SysMsg, "Draw deck empty.")
        End If

        Dim i As Integer
        For i = 0 To intNumberToDraw - 1
            Dim _ctrlCard As ctrlCard = New ctrlCard(_Game.DrawDeck.GetTopCard)
            AddCardToTable(_ctrlCard, eLocation.Hand)
        Next
        SetCardsInDeck()
        UpdateCardsInHand()
        SendMessage(eType.SysMsg, "Draws " & intNumberToDraw & " cards")
        If _Game.DrawDeck.Count = 0 Then
            SendMessage(eType.SysMsg, "Draw deck empty.")
        End If

    End Sub
    ''' <summary>
    ''' Index 0 of DrawDeck is taken as the top: with 10 cards and 3 requested, top gives indexes 0,
    ''' 1 and 2, bottom gives 9, 8 and 7. The request is capped at the deck size, and the cards are
    ''' shown only to this player while the opponent is told how many.
    ''' </summary>
    Private Sub ViewCards(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuViewTop.Click, mnuViewBottom.Click

        Dim blnTop As Boolean = False
        Dim strLabel As String
        If sender Is mnuViewTop Then
            strLabel = "View top"
            blnTop = True
        Else
            strLabel = "View bottom"
        End If
        Dim intHowMany As Integer = GetCardCount(strLabel)
        If intHowMany > _Game.DrawDeck.Count Then intHowMany = _Game.DrawDeck.Count
        Dim Cards As New PlayCardCollection

        Dim i As Integer
        For i = 0 To intHowMany - 1
            If blnTop Then
                Cards.Add(_Game.DrawDeck(i))
            Else
                Cards.Add(_Game.DrawDeck(_Game.DrawDeck.Count - (i + 1)))
            End If
        Next
        SendMessage(eType.SysMsg, strLabel & " " & intHowMany & " cards of deck")
        ShowSearch(Cards, ePile.Draw, False, False)
        SendMessage(eType.SysMsg, "Stops viewing cards")

    End Sub
    ''' <summary>
    ''' Reveals cards to the opponent rather than to this player: the chosen IDs are joined with ";"
    ''' (IDs a, b and c give "a;b;c") and sent as SHOW, the format ShowCards(String) splits. With
    ''' zero cards strShow stays Nothing and an empty list is sent.
    ''' </summary>
    Private Sub ShowCards(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuShowTop.Click, mnuShowBottom.Click

        Dim strShow As String
        Dim blnTop As Boolean = False
        Dim strLabel As String
        If sender Is mnuShowTop Then
            strLabel = "Show top"
            blnTop = True
        Else
            strLabel = "Show bottom"
        End If
        Dim intHowMany As Integer = GetCardCount(strLabel)
        If intHowMany > _Game.DrawDeck.Count Then intHowMany = _Game.DrawDeck.Count
        Dim i As Integer
        For i = 0 To intHowMany - 1
            If blnTop Then
                strShow = strShow & _Game.DrawDeck(i).ID
            Else
                strShow = strShow & _Game.DrawDeck(_Game.DrawDeck.Count - (i + 1)).ID
            End If
            If i <> intHowMany - 1 Then strShow = strShow & ";"
        Next
        SendMessage(eType.Command, Actions.SHOW & Actions.CMDSEP & strShow)

    End Sub
    ''' <summary>
    ''' Same SHOW format built from the hand in panel order; each hand control must be a ctrlCard
    ''' for the cast.
    ''' </summary>
    Private Sub ShowHand(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowHand.Click
        Dim i As Integer
        Dim strShow As String
        For i = 0 To Hand.Count - 1
            strShow = strShow & CType(Hand(i), ctrlCard).MelvoLinCard.ID
            If i <> Hand.Count - 1 Then strShow = strShow & ";"
        Next
        SendMessage(eType.Command, Actions.SHOW & Actions.CMDSEP & strShow)
    End Sub
    ''' <summary>
    ''' Random.Next(Count) gives an index from 0 to Count - 1. The opponent is told the title and
    ''' sent DISCARD with ID and UniqueID before the card is moved into the own discard pile.
    ''' </summary>
    Private Sub DiscardRandom(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDiscardRandom.Click

        If pnlHand.Controls.Count > 0 Then
            Dim rndGen As New Random
            Dim ctrlCard As ctrlCard = CType(pnlHand.Controls(rndGen.Next(pnlHand.Controls.Count)), ctrlCard)
            ctrlCard.SetLocation(eCardLocation.Discard)
            SendMessage(eType.SysMsg, "Discards " & ctrlCard.MelvoLinCard.Tittle & " randomly")
            SendMessage(eType.Command, Actions.DISCARD & Actions.CMDSEP & ctrlCard.MelvoLinCard.ID & Actions.CMDSEP & ctrlCard.MelvoLinCard.UniqueID)
            AddCardToTable(ctrlCard, eLocation.Discard)
            UpdateCardsInHand()
        End If

    End Sub
    ''' <summary>
    ''' Returns the hand to the draw deck and shuffles. The first loop only collects the cards and
    ''' pushes their data onto the deck, because removing controls from Hand while enumerating it
    ''' would upset the enumeration; the second loop takes each control out of the hand, animates it
    ''' from its hand height toward the deck and then removes it from the table.
    ''' </summary>
    Private Sub ShuffleInDeck(ByVal sender As Object, ByVal e As EventArgs) Handles mnuShuffleDeck.Click

        Dim i As Integer
        Dim ptFrom As New Point(0, 0)
        Dim ptDest As Point = pnlDeck.Location

        SendMessage(eType.SysMsg, "Puts hand in draw deck and shuffles")

        'collect cards in hand
        Dim Cards As New ArrayList
        Dim ctrl As Control
        Dim ctrlCard As ctrlCard
        For Each ctrl In Hand
            If TypeOf ctrl Is ctrlCard Then
                ctrlCard = CType(ctrl, ctrlCard)
                Cards.Add(ctrlCard)
                _Game.DrawDeck.AddToTop(ctrlCard.MelvoLinCard) 'add at the top
            End If
        Next
        For i = 0 To Cards.Count - 1
            ctrlCard = CType(Cards(i), ctrlCard)
            ptFrom.Y = ctrlCard.Location.Y
            Hand.Remove(Cards(i))
            pnlTable.Controls.Add(ctrlCard)
            FlyCard(ctrlCard, ptFrom, ptDest)
            pnlTable.Controls.Remove(ctrlCard)
            ctrlCard = Nothing
        Next i

        _Game.ShuffleDeck()
        SetCardsInDeck()
        UpdateCardsInHand()

    End Sub
    ''' <summary>
    ''' One-time redraw: the hand goes back into the deck as in ShuffleInDeck but without animation,
    ''' the deck is shuffled and six new cards are drawn, capped at the deck size. The menu is then
    ''' disabled until ClearGameTable enables it again.
    ''' </summary>
    Private Sub Redraw(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRedraw.Click

        Dim i As Integer
        SendMessage(eType.SysMsg, "Puts hand in draw deck and shuffles")

        'collect cards in hand
        Dim alCards As New ArrayList
        Dim ctrl As Control
        Dim ctrlCard As ctrlCard
        For Each ctrl In Hand
            If TypeOf ctrl Is ctrlCard Then
                ctrlCard = CType(ctrl, ctrlCard)
                alCards.Add(ctrlCard)
                _Game.DrawDeck.AddToTop(ctrlCard.MelvoLinCard) 'add at the top
            End If
        Next
        For i = 0 To alCards.Count - 1
            Hand.Remove(alCards(i))
        Next
        _Game.ShuffleDeck()
        SetCardsInDeck()
        UpdateCardsInHand()

        Dim intHowMany As Integer = 6

        If intHowMany >= _Game.DrawDeck.Count Then
            intHowMany = _Game.DrawDeck.Count
            SendMessage(eType.SysMsg, "Draw deck empty.")
        End If

        For i = 0 To intHowMany - 1
            Dim _ctrlCard As ctrlCard = New ctrlCard(_Game.DrawDeck.GetTopCard)
            AddCardToTable(_ctrlCard, eLocation.Hand)
        Next
        SetCardsInDeck()
        ArrangeCards()
        UpdateCardsInHand()
        SendMessage(eType.SysMsg, "Draws " & intHowMany & " cards")

        mnuRedraw.Enabled = False

    End Sub
    Private Sub SiteStackMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pnlSiteStack.MouseUp

        If _InGame Then
            Dim button As MouseButtons = e.Button
            If button = MouseButtons.Right Then
                flySiteStack.Show(pnlSiteStack, New Point(e.X, e.Y))
            End If
        End If

    End Sub
    Private Sub mnuItemFill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuItemFill.Click
        fillThatSiteStack()
    End Sub
    Private Sub mnuItemRemoveSite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuItemRemoveSite.Click
        ShowSiteStack(_Game.SiteStack)
    End Sub
    ''' <summary>
    ''' Picks a random entry from the site stack and announces its ID; the stack itself is left
    ''' unchanged. An empty stack is refused with a message.
    ''' </summary>
    Private Sub mnuItemRevealRandom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuItemRevealRandom.Click
        Dim strSiteID As String
        Dim rndGen As New Random

        If _Game.SiteStack.Count = 0 Then
            MessageBox.Show("You dont have any sites in your site stack", "error")
        Else
            ' Next(0, Count) returns an index from 0 to Count - 1.
            strSiteID = CType(_Game.SiteStack(rndGen.Next(0, _Game.SiteStack.Count)), String)
            SendMessage(eType.SysMsg, "Randomly Reveals " & strSiteID & " from the Site Stack")
        End If
    End Sub
    Private Sub flySiteStack_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles flySiteStack.Popup

    End Sub
    ''' <summary>
    ''' Rebuilds the site stack as strings from the full list, replacing whatever it held before.
    ''' </summary>
    Sub fillThatSiteStack()
        _Game.SiteStack.Clear()

        Dim intCnt As Integer
        For intCnt = 0 To _Game.FullSiteStack.Count - 1
            _Game.SiteStack.Add(_Game.FullSiteStack(intCnt).ToString)
        Next
        SendMessage(eType.SysMsg, "Fills the site stack")
    End Sub
    ''' <summary>
    ''' Only hides the site column; its cards and markers are kept.
    ''' </summary>
    Private Sub btnHideSites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHideSites.Click
        pnlSites.Hide()
    End Sub
    Private Sub btnShowSites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowSites.Click
        pnlSites.Show()
    End Sub
    ''' <summary>
    ''' The caption holds the state: text starting with "Hide" hides the opponent's fellowship on
    ''' each table card, otherwise it is shown, and the caption flips to the opposite action.
    ''' </summary>
    Private Sub btnOppFellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOppFellow.Click
        If btnOppFellow.Text.Substring(0, 4) = "Hide" Then
            Dim ctrl As Control
            For Each ctrl In pnlTable.Controls
                If TypeOf ctrl Is ctrlCard Then
                    Dim Card As ctrlCard = CType(ctrl, ctrlCard)
                    Card.HideOppFellowship()
                End If
            Next
            btnOppFellow.Text = "Show Fellowship"
        Else
            Dim ctrl As Control
            For Each ctrl In pnlTable.Controls
                If TypeOf ctrl Is ctrlCard Then
                    Dim Card As ctrlCard = CType(ctrl, ctrlCard)
                    Card.ShowOppFellowship()
                End If
            Next
            btnOppFellow.Text = "Hide Fellowship"
        End If
    End Sub
    ''' <summary>
    ''' Same toggle for this player's cards, walked through CardsInTable, so each entry of that list
    ''' must be a ctrlCard.
    ''' </summary>
    Private Sub btnMyFellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMyFellow.Click
        If btnMyFellow.Text.Substring(0, 4) = "Hide" Then
            Dim Card As ctrlCard
            For Each Card In CardsInTable
                Card.HideFellowship()
            Next
            btnMyFellow.Text = "Show Fellowship"
        Else
            Dim Card As ctrlCard
            For Each Card In CardsInTable
                Card.ShowFellowship()
            Next
            btnMyFellow.Text = "Hide Fellowship"
        End If
    End Sub
    ''' <summary>
    ''' A left click on this button opens the same site-stack menu as a right click on the stack
    ''' panel, placed relative to the panel.
    ''' </summary>
    Private Sub btnSiteStack_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSiteStack.MouseUp
        If _InGame Then
            Dim button As MouseButtons = e.Button
            If button = MouseButtons.Left Then
                flySiteStack.Show(pnlSiteStack, New Point(e.X, e.Y))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starting a turn shows this player's fellowship and hides the opponent's, sets both captions
    ''' to match, and sends MYTURN followed by a chat notice.
    ''' </summary>
    Private Sub btnMyTurn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMyTurn.Click
        Dim Card As ctrlCard
        For Each Card In CardsInTable
            Card.ShowFellowship()
        Next
        btnMyFellow.Text = "Hide Fellowship"
        For Each Card In CardsInTable
            Card.HideOppFellowship()
        Next
        btnMyFellow.Text = "Hide Fellowship"
        btnOppFellow.Text = "Show Fellowship"
        SendMessage(eType.Command, Actions.MYTURN)
        SendMessage(eType.Chat, "Starts their turn - hiding your fellowship")
    End Sub
    ''' <summary>
    ''' Opposite of btnMyTurn: hides own fellowship and shows the opponent's, with matching
    ''' captions, and sends nothing.
    ''' </summary>
    Public Sub oppTurnSet()
        Dim Card As ctrlCard
        For Each Card In CardsInTable
            Card.HideFellowship()
        Next
        btnMyFellow.Text = "Show Fellowship"
        For Each Card In CardsInTable
            Card.ShowOppFellowship()
        Next
        btnMyFellow.Text = "Show Fellowship"
        btnOppFellow.Text = "Hide Fellowship"
    End Sub
    ''' <summary>
    ''' Double-clicking the deck does what the deck search menu does, but only during a game.
    ''' </summary>
    Private Sub pnlDeck_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDeck.DoubleClick
        If Me._InGame = True Then
            SendMessage(eType.SysMsg, "Views draw deck")
            ShowSearch(_Game.DrawDeck, ePile.Draw, False, True)
            SendMessage(eType.SysMsg, "Stops viewing draw deck")
            SetCardsInDeck()
        End If
    End Sub

End Class
