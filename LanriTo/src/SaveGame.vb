''' <summary>
''' Holds a saved game as plain lists and numbers that XmlSerializer can write. It stores per-card
''' lists, counters such as Threats and Twilight, the Deck, the draw pile and sites as card ID
''' strings, and the two site-title stacks. Nothing here checks that the lists agree with each
''' other; each property only stores or returns its value.
''' </summary>
<Serializable()> Public Class SaveGame

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' LoadGame's GetCard gives every rebuilt card a new GUID, so a UniqueID kept here reaches a
    ''' card only if it is assigned through PlayCard.UniqueID.
    ''' </summary>
    Private _UniqueID As New ArrayList
    Public Property UniqueID() As ArrayList
        Get
            Return Me._UniqueID
        End Get
        Set(ByVal Value As ArrayList)
            Me._UniqueID = Value
        End Set
    End Property
    Private _SiteCards As New ArrayList
    Public Property SiteCards() As ArrayList
        Get
            Return Me._SiteCards
        End Get
        Set(ByVal Value As ArrayList)
            Me._SiteCards = Value
        End Set
    End Property
    Private _SiteTokens As New ArrayList
    Public Property SiteTokens() As ArrayList
        Get
            Return Me._SiteTokens
        End Get
        Set(ByVal Value As ArrayList)
            Me._SiteTokens = Value
        End Set
    End Property
    ''' <summary>
    ''' This list and the lists from ID to Location mirror the fields of SaveGameCtrlCard, with its
    ''' Point split into CoordinatesX and CoordinatesY. Nothing here keeps their lengths equal, so
    ''' entries line up across the lists only if they are added in the same order.
    ''' </summary>
    Private _MyCard As New ArrayList
    Public Property MyCard() As ArrayList
        Get
            Return Me._MyCard
        End Get
        Set(ByVal value As ArrayList)
            Me._MyCard = value
        End Set
    End Property
    Private _ID As New ArrayList
    Public Property ID() As ArrayList
        Get
            Return Me._ID
        End Get
        Set(ByVal Value As ArrayList)
            Me._ID = Value
        End Set
    End Property
    Private _CoordinatesX As New ArrayList
    Public Property CoordinatesX() As ArrayList
        Get
            Return Me._CoordinatesX
        End Get
        Set(ByVal Value As ArrayList)
            Me._CoordinatesX = Value
        End Set
    End Property
    Private _CoordinatesY As New ArrayList
    Public Property CoordinatesY() As ArrayList
        Get
            Return Me._CoordinatesY
        End Get
        Set(ByVal Value As ArrayList)
            Me._CoordinatesY = Value
        End Set
    End Property
    Private _Burdens As New ArrayList
    Public Property Burdens() As ArrayList
        Get
            Return Me._Burdens
        End Get
        Set(ByVal Value As ArrayList)
            Me._Burdens = Value
        End Set
    End Property
    Private _Wounds As New ArrayList
    Public Property Wounds() As ArrayList
        Get
            Return Me._Wounds
        End Get
        Set(ByVal Value As ArrayList)
            Me._Wounds = Value
        End Set
    End Property
    Private _AttachedTo As New ArrayList
    Public Property AttachedTo() As ArrayList
        Get
            Return Me._AttachedTo
        End Get
        Set(ByVal Value As ArrayList)
            Me._AttachedTo = Value
        End Set
    End Property
    Private _Location As New ArrayList
    Public Property Location() As ArrayList
        Get
            Return Me._Location
        End Get
        Set(ByVal Value As ArrayList)
            Me._Location = Value
        End Set
    End Property
    Private _Threats As Integer
    Public Property Threats() As Integer
        Get
            Return Me._Threats
        End Get
        Set(ByVal Value As Integer)
            Me._Threats = Value
        End Set
    End Property
    Private _MySite As Integer
    Public Property MySite() As Integer
        Get
            Return Me._MySite
        End Get
        Set(ByVal Value As Integer)
            Me._MySite = Value
        End Set
    End Property
    Private _OppSite As Integer
    Public Property OppSite() As Integer
        Get
            Return Me._OppSite
        End Get
        Set(ByVal Value As Integer)
            Me._OppSite = Value
        End Set
    End Property
    Private _Twilight As Integer
    Public Property Twilight() As Integer
        Get
            Return Me._Twilight
        End Get
        Set(ByVal Value As Integer)
            Me._Twilight = Value
        End Set
    End Property
    Private _Site As Integer
    Public Property Site() As Integer
        Get
            Return Me._Site
        End Get
        Set(ByVal Value As Integer)
            Me._Site = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty string, not Nothing, like Deck.DeckNotes.
    ''' </summary>
    Private _Notes As String = ""
    Public Property Notes() As String
        Get
            Return Me._Notes
        End Get
        Set(ByVal Value As String)
            Me._Notes = Value
        End Set
    End Property
    ''' <summary>
    ''' Deck's FellowShip and Shadow totals are left out when a Deck is written as XML. LoadGame
    ''' makes the Deck it is given the game's Deck without checking it.
    ''' </summary>
    Private _Deck As Deck
    Public Property Deck() As Deck
        Get
            Return Me._Deck
        End Get
        Set(ByVal Value As Deck)
            Me._Deck = Value
        End Set
    End Property
    Private _CardsInTable As ArrayList
    Public ReadOnly Property CardsInTable() As ArrayList
        Get
            Return Me._CardsInTable
        End Get
    End Property
    Private _CardsInDiscard As ArrayList
    Private _CardsInDead As ArrayList
    Private _CardsInHand As ArrayList
    Private _CardsInSites As ArrayList

    Private _DrawDeck As ArrayList = New ArrayList
    ''' <summary>
    ''' Card IDs as strings in pile order, the form MelvoLinGame.LoadGame reads.
    ''' </summary>
    Public Property DrawDeck() As ArrayList
        Get
            Return Me._DrawDeck
        End Get
        Set(ByVal Value As ArrayList)
            Me._DrawDeck = Value
        End Set
    End Property
    ''' <summary>
    ''' Site card ID strings in site order. Passed to LoadGame, item 0 gets key "1", item 1 gets key
    ''' "2" and so on.
    ''' </summary>
    Private _Sites As ArrayList = New ArrayList
    Public Property Sites() As ArrayList
        Get
            Return Me._Sites
        End Get
        Set(ByVal Value As ArrayList)
            Me._Sites = Value
        End Set
    End Property
    Private _SiteStack As ArrayList = New ArrayList
    ''' <summary>
    ''' Site titles, built by MelvoLinGame with one entry per site card.
    ''' </summary>
    Public Property SiteStack() As ArrayList
        Get
            Return Me._SiteStack
        End Get
        Set(ByVal Value As ArrayList)
            Me._SiteStack = Value
        End Set
    End Property
    ''' <summary>
    ''' StartGame fills MelvoLinGame's FullSiteStack with the same titles as its SiteStack. Like
    ''' every setter here, this one keeps the ArrayList passed in, not a copy, so a list assigned
    ''' from MelvoLinGame stays shared with it.
    ''' </summary>
    Private _FullSiteStack As ArrayList = New ArrayList
    Public Property FullSiteStack() As ArrayList
        Get
            Return Me._FullSiteStack
        End Get
        Set(ByVal Value As ArrayList)
            Me._FullSiteStack = Value
        End Set
    End Property

End Class
