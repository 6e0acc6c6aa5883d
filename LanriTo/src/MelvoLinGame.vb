''' <summary>
''' Turns a deck list into play piles and tracks both players' bids. StartGame reads the deck file
''' and looks up each card by ID in the XmlDb card database. It puts Fellowship and Shadow copies
''' into DrawDeck and site cards into Sites, keyed "1", "2" and so on in deck order, with their
''' titles added to both site stacks; any other side goes to FrodoAndRing. LoadGame instead rebuilds
''' the draw pile and the sites from saved ID lists. Setting Bid or OppBid raises GotBid once both
''' are set.
''' </summary>
Public Class MelvoLinGame

    Public Sub New()

    End Sub

    Public Event DeckValidate(ByVal Message As String)
    Public Event DeckError()
    Public Event GotBid(ByVal Message As String)

    Private bDeckValid As Boolean
    Private _ValidMsg As String

    ''' <summary>
    ''' DeckPath must be set first. The order is: load the file, build the piles, raise
    ''' DeckValidate, then shuffle. A deck that cannot be read leaves Deck as Nothing and builds
    ''' nothing.
    ''' </summary>
    Public Sub StartGame(ByVal omain As fMain)
        DeserializeDeck()
        If Me._Deck Is Nothing Then Exit Sub
        Dim oProg As New Progress()
        With oProg
            With .barProgress
                .BackColor = Color.LimeGreen
                .ForeColor = Color.Black
            End With
            .Show()
            ' One step per DeckCard entry, not per copy.
            .barProgress.Maximum = Me._Deck.Cards.Count
            .barProgress.Value = 0
            .Text = "Loading Deck..."
        End With
        Dim intC As Integer = 0
        Dim intFellow As Integer, intShadow As Integer, intSites As Integer
        ' Site keys are strings in a SortedList, which orders them as text. "1" to "9" sort as
        ' numbers would, but a tenth key "10" would sort between "1" and "2".
        Dim intSite As Integer = 1
        Me._PlayDeck = New PlayDeck
        Me._SiteStack = New ArrayList
        Me._FullSiteStack = New ArrayList
        oProg.Update()
        For Each Card As DeckCard In Me._Deck.Cards
            Select Case Card.Side
                Case eSide.FellowShip
                    ' AddCardToPlayDeck caps the entry's Quantity at 4 before the next line reads
                    ' it. A card listed with 6 copies therefore adds 4 cards and counts 4.
                    AddCardToPlayDeck(Card)
                    intFellow += Card.Quantity
                Case eSide.Shadow
                    AddCardToPlayDeck(Card)
                    intShadow += Card.Quantity
                ' Each site entry yields one card whatever its Quantity, and intSites counts
                ' entries.
                Case eSide.Site
                    AddCardToAdventDeck(Card, intSite)
                    AddCardToSiteStack(Card)
                    intSites += 1
                    intSite += 1
                Case Else
                    AddFrodoAndRing(Card)
            End Select
            intC += 1
            oProg.barProgress.PerformStep()
            oProg.Update()
        Next
        ' An invalid deck is only reported through DeckValidate; the piles stay built and are
        ' still shuffled.
        CheckDeckValid(intFellow, intShadow, intSites)
        ' Shuffle swaps in a new DrawDeck collection, so a reference taken before this line points
        ' to the old collection, which is now empty.
        Me._PlayDeck.Shuffle()
        oProg.Close()
        oProg = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds the piles from saved card IDs without validating or shuffling, so the saved draw
    ''' order stays as it was. FrodoAndRing, SiteStack and FullSiteStack start empty, and this
    ''' method does not fill them.
    ''' </summary>
    Public Sub LoadGame(ByVal _ThisDeck As Deck, ByVal _DrawDeck As ArrayList, ByVal _Sites As ArrayList)
        Dim oProg As New Progress()
        With oProg
            With .barProgress
                .BackColor = Color.LimeGreen
                .ForeColor = Color.Black
            End With
            .Show()
            .barProgress.Maximum = _DrawDeck.Count + _Sites.Count
            .barProgress.Value = 0
            .Text = "Loading Game..."
        End With
        Dim intSite As Integer = 1
        Me._PlayDeck = New PlayDeck
        Me._SiteStack = New ArrayList
        Me._FullSiteStack = New ArrayList
        Me._PlayCard = New PlayCard
        Me._Deck = _ThisDeck

        For Each strCard As String In _DrawDeck
            ' Each GetCard call builds a new PlayCard with a new UniqueID, so rebuilt cards do not
            ' carry any earlier UniqueID.
            Me._PlayCard = GetCard(strCard)
            Me._PlayDeck.DrawDeck.Add(Me._PlayCard)
            oProg.barProgress.PerformStep()
        Next
        For Each strCards As String In _Sites
            Me._PlayCard = GetCard(strCards)
            Me._PlayDeck.Sites.Add(CStr(intSite), Me._PlayCard)
            intSite += 1
            oProg.barProgress.PerformStep()
        Next
        oProg.Close()
        oProg = Nothing
    End Sub

    Private _Xdb As New XmlDb
    Private _Deck As Deck
    Private _PlayDeck As PlayDeck
    Private _PlayCard As PlayCard
    Private _OppDeck As PlayDeck

    Private _DeckPath As String
    Public Property DeckPath() As String
        Get
            Return Me._DeckPath
        End Get
        Set(ByVal Value As String)
            Me._DeckPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads through to PlayDeck, which is Nothing until StartGame or LoadGame runs. Fetch DrawDeck
    ''' again after any shuffle, because a shuffle replaces the collection.
    ''' </summary>
    Public ReadOnly Property DrawDeck() As PlayCardCollection
        Get
            Return Me._PlayDeck.DrawDeck
        End Get
    End Property
    Public ReadOnly Property PlayDeck() As PlayDeck
        Get
            Return Me._PlayDeck
        End Get
    End Property
    Public ReadOnly Property FrodoAndRing() As PlayCardCollection
        Get
            Return Me._PlayDeck.FrodoAndRing
        End Get
    End Property
    Public ReadOnly Property Sites() As SortedList
        Get
            Return Me._PlayDeck.Sites
        End Get
    End Property
    ''' <summary>
    ''' StartGame fills this list and FullSiteStack with the same site titles, as two separate
    ''' lists.
    ''' </summary>
    Private _SiteStack As ArrayList
    Public Property SiteStack() As ArrayList
        Get
            Return Me._SiteStack
        End Get
        Set(ByVal Value As ArrayList)
            Me._SiteStack = Value
        End Set
    End Property
    Private _FullSiteStack As ArrayList
    Public Property FullSiteStack() As ArrayList
        Get
            Return Me._FullSiteStack
        End Get
        Set(ByVal Value As ArrayList)
            Me._FullSiteStack = Value
        End Set
    End Property
    ''' <summary>
    ''' -1 means no bid yet. Example: with OppBid still -1, setting Bid to 3 raises nothing. Setting
    ''' OppBid to 2 then raises GotBid with "I Bid 3, You bid 2", and every later set raises it
    ''' again while neither value is -1.
    ''' </summary>
    Private _Bid As Integer = -1
    Public Property Bid() As Integer
        Get
            Return Me._Bid
        End Get
        Set(ByVal Value As Integer)
            Me._Bid = Value
            CheckBids()
        End Set
    End Property
    Private _OppBid As Integer = -1
    Public Property OppBid() As Integer
        Get
            Return Me._OppBid
        End Get
        Set(ByVal Value As Integer)
            Me._OppBid = Value
            CheckBids()
        End Set
    End Property

    ''' <summary>
    ''' CardId goes inside a quoted XPath literal, so it must not contain a single quote. The
    ''' expression matches an element whose ID child equals CardId.
    ''' </summary>
    Public Function GetCard(ByVal CardId As String) As PlayCard
        Dim xNode As Xml.XmlNode = Me._Xdb.GetNode("//*[ID='" & CardId & "']")
        Return New PlayCard(xNode)
    End Function
    Public ReadOnly Property Deck() As Deck
        Get
            Return Me._Deck
        End Get
    End Property

    Private Sub CheckBids()
        If Me._Bid <> -1 And Me._OppBid <> -1 Then
            Dim strMessage As String
            strMessage = "I Bid " & Me._Bid & ", You bid " & Me._OppBid
            Me.OnGotBid(strMessage)
        End If
    End Sub
    ''' <summary>
    ''' The cap writes back to the caller's DeckCard, so the entry in Deck also ends at 4. Each copy
    ''' gets its own lookup and its own PlayCard, with its own UniqueID.
    ''' </summary>
    Private Sub AddCardToPlayDeck(ByVal Card As DeckCard)
        If Card.Quantity > 4 Then Card.Quantity = 4
        Dim I As Integer
        Dim xnCard As Xml.XmlNode
        For I = 0 To Card.Quantity - 1
            xnCard = Me._Xdb.GetNode("//*[ID='" & Card.ID & "']")
            Me._PlayDeck.DrawDeck.Add(New PlayCard(xnCard))
        Next
    End Sub
    Private Sub AddCardToAdventDeck(ByVal Card As DeckCard, ByVal iSite As String)
        Dim xnCard As Xml.XmlNode
        xnCard = Me._Xdb.GetNode("//*[ID='" & Card.ID & "']")
        Dim cdCard As New PlayCard(xnCard)
        Me._PlayDeck.Sites.Add(iSite, cdCard)
    End Sub
    Private Sub AddCardToSiteStack(ByVal Card As DeckCard)
        Dim xnCard As Xml.XmlNode
        xnCard = Me._Xdb.GetNode("//*[ID='" & Card.ID & "']")
        Dim cdCard As New PlayCard(xnCard)
        Dim strSiteName As String = cdCard.Tittle
        Me._SiteStack.Add(strSiteName)
        Me._FullSiteStack.Add(strSiteName)
    End Sub
    Private Sub AddFrodoAndRing(ByVal Card As DeckCard)
        Dim xnCard As Xml.XmlNode
        xnCard = Me._Xdb.GetNode("//*[ID='" & Card.ID & "']")
        Me._PlayDeck.FrodoAndRing.Add(New PlayCard(xnCard))
    End Sub

    ''' <summary>
    ''' A reason string that was never set is Nothing, which &amp; treats as empty. Example: 8 sites
    ''' with 30 Fellowship and 30 Shadow copies gives "Deck is NOT valid.Doesn't have 9 sites."
    ''' </summary>
    Private Sub CheckDeckValid(ByVal Fellow As Integer, ByVal Shadow As Integer, ByVal Sites As Integer)
        bDeckValid = True
        Dim strNoSite As String
        Dim strNoFSCards As String
        If Sites <> 9 Then
            bDeckValid = False
            strNoSite = "Doesn't have 9 sites."
        End If
        If Fellow <> Shadow Then
            bDeckValid = False
            strNoFSCards = "Fellowship Cards <> Shadow Cards."
        End If
        If bDeckValid Then
            Me._ValidMsg = "Deck is valid"
        Else
            Me._ValidMsg = "Deck is NOT valid." & strNoSite & strNoFSCards
        End If
        RaiseEvent DeckValidate(Me._ValidMsg)
    End Sub
    ''' <summary>
    ''' A missing file, or XML that does not fit Deck, goes to the Catch. It sets Deck to Nothing,
    ''' which makes StartGame stop, and raises DeckError.
    ''' </summary>
    Private Sub DeserializeDeck()
        Dim fsDeck As System.IO.FileStream
        Dim xsDeck As Xml.Serialization.XmlSerializer
        Try
            Me._Deck = New Deck
            xsDeck = New Xml.Serialization.XmlSerializer(GetType(Deck))
            fsDeck = New System.IO.FileStream(Me._DeckPath, System.IO.FileMode.Open)
            Me._Deck = CType(xsDeck.Deserialize(fsDeck), Deck)
            fsDeck.Close()
        Catch ex As Exception
            Me._Deck = Nothing
            Me.OnDeckError()
            If fsDeck Is Nothing = False Then fsDeck.Close()
        End Try
    End Sub
    Private Sub OnDeckError()
        RaiseEvent DeckError()
    End Sub
    Private Sub OnGotBid(ByVal Message As String)
        RaiseEvent GotBid(Message)
    End Sub

    ''' <summary>
    ''' SiteNumber is the string key, such as "3". For a key not in Sites, SortedList returns
    ''' Nothing, so the result is Nothing.
    ''' </summary>
    Public Function GetSite(ByVal SiteNumber As String) As PlayCard
        Return CType(Me._PlayDeck.Sites.Item(SiteNumber), PlayCard)
    End Function
    Public Sub ShuffleDeck()
        Me._PlayDeck.Shuffle()
    End Sub

End Class
