Imports System.Globalization

Imports System.Threading

''' <summary>
''' Turns one text command into exactly one typed event. Parse is the only public entry point, and
''' each private On helper raises its matching event. Handlers subscribed from outside do the real
''' work, so the parser itself keeps no game state.
''' </summary>
Public Class CommandParser
    ''' <summary>
    ''' Numeric events such as this one receive an Integer that the matching On helper has already
    ''' converted from text. Text-valued events receive the field unchanged.
    ''' </summary>
    Public Delegate Sub TwilightChangedEventHandler(ByVal value As Integer)
    Public Delegate Sub ThreatsChangedEventHandler(ByVal value As Integer)

    Public Delegate Sub TwilightResetEventHandler()
    Public Delegate Sub CardPlayedEventHandler(ByVal CardId As String, ByVal UniqueID As String)
    Public Delegate Sub GameReadyEventHandler()
    Public Delegate Sub GameAcceptedEventHandler()
    Public Delegate Sub GameRequestedEventHandler(ByVal Challenger As String)
    Public Delegate Sub CardMovedEventHandler(ByVal UniqueID As String, ByVal Location As String)
    Public Delegate Sub SitePlayedEventHandler(ByVal SiteNumber As String, ByVal SiteID As String)
    Public Delegate Sub CardAttachedEventHandler(ByVal AttachingTo As String, ByVal ToAttach As String)
    Public Delegate Sub AddWoundEventHandler(ByVal UniqueID As String)
    Public Delegate Sub AddBurdenEventHandler()
    Public Delegate Sub DiscardEventHandler(ByVal CardID As String, ByVal UniqueID As String)
    Public Delegate Sub RemoveBurdenEventHandler()
    Public Delegate Sub HealEventHandler(ByVal UniqueID As String)
    Public Delegate Sub CardRemoveEventHandler(ByVal Location As String, ByVal UniqueID As String)
    Public Delegate Sub ShowCardsEventHandler(ByVal CardList As String)
    Public Delegate Sub UnAttachEventHandler(ByVal ToUnattach As String)
    Public Delegate Sub SendToDeadEventHandler(ByVal CardID As String, ByVal UniqueId As String)
    Public Delegate Sub TokenAddedEventHandler(ByVal UniqueID As String)
    Public Delegate Sub TokenRemovedEventHandler(ByVal UniqueID As String)
    Public Delegate Sub SiteMoveEventHandler(ByVal SiteNumber As Integer)
    Public Delegate Sub SiteControlEventHandler(ByVal SiteNumber As Integer)
    Public Delegate Sub SiteLiberateEventHandler(ByVal SiteNumber As Integer)
    Public Delegate Sub SiteRemoveEventHandler(ByVal PanelName As String)
    Public Delegate Sub CardsInHandChangedEventHandler(ByVal Cards As Integer)
    Public Delegate Sub CardsInDeckChangedEventHandler(ByVal Cards As Integer)
    Public Delegate Sub SaveGameEventHandler(ByVal fileName As String)
    Public Delegate Sub LoadGameEventHandler(ByVal fileName As String)
    Public Delegate Sub SaveGameMeEventHandler(ByVal fileName As String)
    Public Delegate Sub LoadGameMeEventHandler(ByVal fileName As String)

    Public Delegate Sub OppTurnSetEventHandler()
    Public Delegate Sub OppBidEventHandler(ByVal Bid As String)

    ''' <summary>
    ''' RaiseEvent runs subscribed handlers synchronously on the thread that called Parse. An event
    ''' with no subscribers is skipped without error, so callers may subscribe to only the commands
    ''' they care about.
    ''' </summary>
    Public Event TwilightChanged As TwilightChangedEventHandler
    Public Event ThreatsChanged As ThreatsChangedEventHandler
    Public Event TwilightReset As TwilightResetEventHandler
    Public Event CardPlayed As CardPlayedEventHandler
    Public Event GameReady As GameReadyEventHandler
    Public Event GameAccepted As GameAcceptedEventHandler
    Public Event GameRequested As GameRequestedEventHandler
    Public Event CardMoved As CardMovedEventHandler
    Public Event SitePlayed As SitePlayedEventHandler
    Public Event CardAttached As CardAttachedEventHandler
    Public Event AddWound As AddWoundEventHandler
    Public Event AddBurden As AddBurdenEventHandler
    Public Event Discard As DiscardEventHandler
    Public Event RemoveBurden As RemoveBurdenEventHandler
    Public Event Heal As HealEventHandler
    Public Event CardRemove As CardRemoveEventHandler
    Public Event ShowCards As ShowCardsEventHandler
    Public Event UnAttach As UnAttachEventHandler
    Public Event SendToDead As SendToDeadEventHandler
    Public Event TokenAdded As TokenAddedEventHandler
    Public Event TokenRemoved As TokenRemovedEventHandler
    Public Event SiteMove As SiteMoveEventHandler
    Public Event SiteControl As SiteControlEventHandler
    Public Event SiteLiberate As SiteLiberateEventHandler
    Public Event SiteRemove As SiteRemoveEventHandler
    Public Event CardsInHandChanged As CardsInHandChangedEventHandler
    Public Event CardsInDeckChanged As CardsInDeckChangedEventHandler
    Public Event SaveGame As SaveGameEventHandler
    Public Event LoadGame As LoadGameEventHandler
    Public Event SaveGameMe As SaveGameMeEventHandler
    Public Event LoadGameMe As LoadGameMeEventHandler

    Public Event OppTurnSet As OppTurnSetEventHandler
    Public Event OppBid As OppBidEventHandler

    ''' <summary>
    ''' Sets the culture only for the thread running the constructor. Convert.ToInt32 in the helpers
    ''' formats numbers by the current culture of whichever thread is executing Parse.
    ''' </summary>
    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
    End Sub

    ''' <summary>
    ''' Callers pass one complete command per call. Any exception from a missing field or a bad
    ''' number propagates out of Parse to the caller, and no event is raised for that command.
    ''' </summary>
    Public Sub Parse(ByVal Command As String)
        ' Element 0 is the command name and later elements are parameters in order. For example, a
        ' command with two parameter fields splits into three elements, indices 0 to 2. Extra
        ' trailing fields are ignored. Too few fields make the indexing in the chosen case throw
        ' IndexOutOfRangeException. An empty command yields a single empty element, which matches
        ' no case.
        Dim ParsedString As String() = Command.Split(Convert.ToChar(Actions.CMDSEP))


        ' Debug.WriteLine is compiled only into builds with DEBUG defined, so release builds skip
        ' this trace.
        System.Diagnostics.Debug.WriteLine("Parse:" + Command)

        ' There is no Case Else, so an unrecognised command name is dropped silently. Cases are
        ' tried top to bottom, and the first equal constant wins.
        Select Case ParsedString(0)
            Case Actions.GAME 'Command: GAME(game requested), Params: Name(player who challenged)
                OnNewGame(ParsedString(1))
            Case Actions.ACCEPT 'Command: ACCEPT(game accepted)
                OnAcceptGame()
            Case Actions.BID 'Command: BID(bid received)
                OnOppBidReceived(ParsedString(1))
            ' REFUSE and ENDGAME raise no event and show a modal message box directly. Parse does
            ' not return until the user dismisses the box.
            Case Actions.REFUSE
                MessageBox.Show("Game Refused")
            Case Actions.ENDGAME
                MessageBox.Show("Game End")
            Case Actions.READY 'game ready to start
                OnGameReady()
            Case Actions.PLAY 'Command: PLAY(move card to play area)
                OnCardPlayed(ParsedString(1), ParsedString(2)) 'Params: CardID, UniqueID
            Case Actions.MOVE 'move card
                OnCardMoved(ParsedString(1), ParsedString(2)) 'Parameters: UniqueId, Location
            Case Actions.SITE 'Command: SITE(site played)
                OnSitePlayed(ParsedString(1), ParsedString(2)) 'Parameters: SiteNumber, SiteID
            Case Actions.ATTACH 'Command: ATTACH(attachment)
                OnCardAttached(ParsedString(1), ParsedString(2)) 'Parameters: attached to(uniqueid), attachment(uniqueid)
            Case Actions.WOUND 'Command: WOUND(add wound)
                OnWoundAdded(ParsedString(1)) 'parameters: UniqueId
            Case Actions.BURDEN 'Command: BURDEN(add burden)
                OnBurdenAdded()
            ' Needs three fields: the name, then CardId, then UniqueId. The order matters because
            ' the helper passes them positionally to Discard.
            Case Actions.DISCARD 'Command: DISCARD(card discarded)
                OnDiscard(ParsedString(1), ParsedString(2)) 'Parameters: CardId, UniqueId
            Case Actions.REMBURDEN 'Command: REMBURDEN(remove burden)
                OnBurdenRemove()
            Case Actions.HEAL 'Command: HEAL(heal wound)
                OnHeal(ParsedString(1)) 'Parameters: UniqueId
            Case Actions.REMOVE 'Remove card from character to pile etc.
                OnCardRemove(ParsedString(1), ParsedString(2)) ' Location, UniqueID
            ' The card list travels as a single field. Its items therefore cannot contain the
            ' command separator, and anything after the next separator is lost.
            Case Actions.SHOW 'Show selected cards from pile
                OnShowCards(ParsedString(1)) 'parameters CardIDList
            Case Actions.UNATTACH ' unattach card from character
                OnCardUnattached(ParsedString(1)) ' Parameters: UniqueId
            Case Actions.DEAD 'send to dead pile
                OnSendToDead(ParsedString(1), ParsedString(2))  ' Parameters: CardId, UniqueId
            Case Actions.TOKEN 'Add token
                OnTokenAdded(ParsedString(1)) 'Parameter: UniqueID
            Case Actions.REMTOKEN 'Parameter: UniqueID 'Remove token
                OnTokenRemoved(ParsedString(1))
            Case Actions.SITEMOVE 'Move site
                OnSiteMove(ParsedString(1))  'Parameters: SiteNumber
            Case Actions.SITECONT 'Mark Controlled Site
                OnSiteControl(ParsedString(1))  'Parameters: SiteNumber
            Case Actions.SITELIB 'Mark Liberated Site
                OnSiteLiberate(ParsedString(1))  'Parameters: SiteNumber
            ' The parameter is passed on as text and is not converted to a site number, unlike
            ' SITEMOVE, SITECONT and SITELIB.
            Case Actions.SITEREM 'Remove site and everything hanging there.
                OnSiteRemove(ParsedString(1)) 'Parameters: PanelName
            Case Actions.CARDSHAND ' Change cards in the hand
                OnCardsInHandChanged(ParsedString(1))
            Case Actions.CARDSDECK ' Change cards in the deck display only
                OnCardsInDeckChanged(ParsedString(1))
            ' The amount must be an integer string, such as "-2" or "5". Anything else makes
            ' Convert.ToInt32 throw FormatException inside Parse.
            Case Actions.TWICHANGED ' Alter twilight pool
                OnTwilightChanged(ParsedString(1)) 'Parameters:amount
            Case Actions.TWIRESET ' Reset twilight pool
                OnTwilightReset()
            Case Actions.THREATSCHANGED ' Alter threats pool
                OnThreatsChanged(ParsedString(1)) 'Parameters:amount
            ' The file name arrives as one field, so only the text up to the next separator is
            ' delivered to handlers.
            Case Actions.SAVEGAME
                OnSaveGame(ParsedString(1))
            Case Actions.LOADGAME
                OnLoadGame(ParsedString(1))
            Case Actions.SAVEGAMEME
                OnSaveGameMe(ParsedString(1))
            Case Actions.LOADGAMEME
                OnLoadGameMe(ParsedString(1))
            ' Receiving MYTURN raises OppTurnSet, the event with no parameters declared for that
            ' purpose.
            Case Actions.MYTURN
                OnOppTurnSet()
        End Select
    End Sub

    ''' <summary>
    ''' All On helpers are private and reachable only through Parse. Each one is a one-line
    ''' forwarder that only converts numeric fields.
    ''' </summary>
    Private Sub OnNewGame(ByVal Challenger As String)
        RaiseEvent GameRequested(Challenger)
    End Sub
    Private Sub OnAcceptGame()
        RaiseEvent GameAccepted()
    End Sub
    Private Sub OnOppBidReceived(ByVal Bid As String)
        RaiseEvent OppBid(Bid)
    End Sub
    Private Sub OnGameReady()
        RaiseEvent GameReady()
    End Sub
    ''' <summary>
    ''' Convert.ToInt32 accepts an optional sign and surrounding white space. For example, " 3"
    ''' becomes 3 and "-4" becomes -4. Fractional text such as "1.5" throws FormatException, and
    ''' values beyond Int32 range throw OverflowException.
    ''' </summary>
    Private Sub OnTwilightChanged(ByVal value As String)
        RaiseEvent TwilightChanged(Convert.ToInt32(value))
    End Sub
    Private Sub OnThreatsChanged(ByVal value As String)
        RaiseEvent ThreatsChanged(Convert.ToInt32(value))
    End Sub
    Private Sub OnTwilightReset()
        RaiseEvent TwilightReset()
    End Sub
    ''' <summary>
    ''' CardID and UniqueID are forwarded in the same order as they appear in the command.
    ''' </summary>
    Private Sub OnCardPlayed(ByVal CardID As String, ByVal UniqueID As String)
        RaiseEvent CardPlayed(CardID, UniqueID)
    End Sub
    Private Sub OnCardMoved(ByVal UniqueID As String, ByVal Location As String)
        RaiseEvent CardMoved(UniqueID, Location)
    End Sub
    ''' <summary>
    ''' Both site values stay strings here, so handlers receive the site number as text rather than
    ''' an Integer.
    ''' </summary>
    Private Sub OnSitePlayed(ByVal SiteNumber As String, ByVal SiteID As String)
        RaiseEvent SitePlayed(SiteNumber, SiteID)
    End Sub
    ''' <summary>
    ''' The first field is the card being attached to and the second is the attachment. Swapping
    ''' them in the sender reverses the relationship.
    ''' </summary>
    Private Sub OnCardAttached(ByVal AttachingTo As String, ByVal ToAttach As String)
        RaiseEvent CardAttached(AttachingTo, ToAttach)
    End Sub
    ''' <summary>
    ''' Burden commands carry no parameters, so any extra fields in the command are never read.
    ''' </summary>
    Private Sub OnBurdenAdded()
        RaiseEvent AddBurden()
    End Sub
    Private Sub OnWoundAdded(ByVal UniqueID As String)
        RaiseEvent AddWound(UniqueID)
    End Sub
    Private Sub OnDiscard(ByVal CardID As String, ByVal UniqueID As String)
        RaiseEvent Discard(CardID, UniqueID)
    End Sub
    Private Sub OnBurdenRemove()
        RaiseEvent RemoveBurden()
    End Sub
    Private Sub OnHeal(ByVal UniqueID As String)
        RaiseEvent Heal(UniqueID)
    End Sub
    ''' <summary>
    ''' Location precedes UniqueID here, the reverse of the order used by OnCardMoved.
    ''' </summary>
    Private Sub OnCardRemove(ByVal Location As String, ByVal UniqueID As String)
        RaiseEvent CardRemove(Location, UniqueID)
    End Sub
    Private Sub OnShowCards(ByVal CardList As String)
        RaiseEvent ShowCards(CardList)
    End Sub
    Private Sub OnCardUnattached(ByVal ToUnattach As String)
        RaiseEvent UnAttach(ToUnattach)
    End Sub
    Private Sub OnSendToDead(ByVal CardID As String, ByVal UniqueID As String)
        RaiseEvent SendToDead(CardID, UniqueID)
    End Sub
    Private Sub OnTokenAdded(ByVal UniqueID As String)
        RaiseEvent TokenAdded(UniqueID)
    End Sub
    Private Sub OnTokenRemoved(ByVal UniqueID As String)
        RaiseEvent TokenRemoved(UniqueID)
    End Sub
    ''' <summary>
    ''' Converts the site number before raising, so SiteMove handlers get an Integer. Non-numeric
    ''' text throws here rather than in the handler.
    ''' </summary>
    Private Sub OnSiteMove(ByVal SiteNumber As String)
        RaiseEvent SiteMove(Convert.ToInt32(SiteNumber))
    End Sub
    ''' <summary>
    ''' Uses the same conversion as OnSiteMove. A field of "3" raises SiteControl with 3.
    ''' </summary>
    Private Sub OnSiteControl(ByVal SiteNumber As String)
        RaiseEvent SiteControl(Convert.ToInt32(SiteNumber))
    End Sub
    Private Sub OnSiteLiberate(ByVal SiteNumber As String)
        RaiseEvent SiteLiberate(Convert.ToInt32(SiteNumber))
    End Sub
    Private Sub OnSiteRemove(ByVal PanelName As String)
        RaiseEvent SiteRemove(PanelName)
    End Sub
    ''' <summary>
    ''' The count shown for the hand is replaced by the parsed value. For example, "7" raises
    ''' CardsInHandChanged(7).
    ''' </summary>
    Private Sub OnCardsInHandChanged(ByVal Cards As String)
        RaiseEvent CardsInHandChanged(Convert.ToInt32(Cards))
    End Sub
    ''' <summary>
    ''' Converts in the same way as OnCardsInHandChanged. A field of "40" raises CardsInDeckChanged
    ''' with 40.
    ''' </summary>
    Private Sub OnCardsInDeckChanged(ByVal Cards As String)
        RaiseEvent CardsInDeckChanged(Convert.ToInt32(Cards))
    End Sub
    ''' <summary>
    ''' The file name is forwarded exactly as received, with no checks on path or extension.
    ''' </summary>
    Private Sub OnSaveGame(ByVal fileName As String)
        RaiseEvent SaveGame(fileName)
    End Sub
    Private Sub OnLoadGame(ByVal fileName As String)
        RaiseEvent LoadGame(fileName)
    End Sub
    ''' <summary>
    ''' This has the same shape as OnSaveGame but raises the separate SaveGameMe event, so handlers
    ''' can treat the two commands differently.
    ''' </summary>
    Private Sub OnSaveGameMe(ByVal fileName As String)
        RaiseEvent SaveGameMe(fileName)
    End Sub
    Private Sub OnLoadGameMe(ByVal fileName As String)
        RaiseEvent LoadGameMe(fileName)
    End Sub
    ''' <summary>
    ''' Raised for the MYTURN command. It carries no data, so only the fact that the command arrived
    ''' is signalled.
    ''' </summary>
    Private Sub OnOppTurnSet()
        RaiseEvent OppTurnSet()
    End Sub
End Class
