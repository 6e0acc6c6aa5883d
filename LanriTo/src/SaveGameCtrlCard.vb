''' <summary>
''' Describes one card's saved table state: whose card it is, its ID, position, location, burden and
''' wound counts, and what it is attached to. SaveGameCtrlCardCollection keeps these cards in
''' insertion order and lets callers fetch one by position or, through a parallel ID list, by ID.
''' </summary>
<Serializable()> Public Class SaveGameCtrlCard

    Public Sub New()

    End Sub

    Private _MyCard As Boolean
    Public Property MyCard() As Boolean
        Get
            Return Me._MyCard
        End Get
        Set(ByVal Value As Boolean)
            Me._MyCard = Value
        End Set
    End Property
    Private _ID As String
    Public Property ID() As String
        Get
            Return Me._ID
        End Get
        Set(ByVal Value As String)
            Me._ID = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlSerializer writes the Point as its X and Y values.
    ''' </summary>
    Private _Coordinates As System.Drawing.Point
    Public Property Coordinates() As System.Drawing.Point
        Get
            Return Me._Coordinates
        End Get
        Set(ByVal Value As System.Drawing.Point)
            Me._Coordinates = Value
        End Set
    End Property
    Private _Location As eCardLocation
    Public Property Location() As eCardLocation
        Get
            Return Me._Location
        End Get
        Set(ByVal Value As eCardLocation)
            Me._Location = Value
        End Set
    End Property
    Private _Burdens As Integer
    Public Property Burdens() As Integer
        Get
            Return Me._Burdens
        End Get
        Set(ByVal Value As Integer)
            Me._Burdens = Value
        End Set
    End Property
    Private _Wounds As Integer
    Public Property Wounds() As Integer
        Get
            Return Me._Wounds
        End Get
        Set(ByVal Value As Integer)
            Me._Wounds = Value
        End Set
    End Property
    Private _AttachedTo As String
    Public Property AttachedTo() As String
        Get
            Return Me._AttachedTo
        End Get
        Set(ByVal Value As String)
            Me._AttachedTo = Value
        End Set
    End Property
End Class
Public Class SaveGameCtrlCardCollection
    Inherits CollectionBase

    Public Sub New()
        Me._Deck = New Deck
    End Sub
    Public Sub New(ByVal Deck As Deck)
        Me._Deck = Deck
    End Sub

    ' The cards' IDs, kept in step with List, so an ID's index here is the card's index there.
    Private Cards As New ArrayList
    Private _Deck As Deck


    ''' <summary>
    ''' Unlike DeckCardCollection, this does not check for duplicates. A second card with the same
    ''' ID is appended, and Item(ID) then returns the first.
    ''' </summary>
    Public Sub Add(ByVal Card As SaveGameCtrlCard)
        Me.Cards.Add(Card.ID)
        Me.List.Add(Card)
    End Sub


    ''' <summary>
    ''' IndexOf gives -1 for an unknown ID, which List.Item rejects with an exception.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal ID As String) As SaveGameCtrlCard
        Get
            Dim intD As Integer = Me.Cards.IndexOf(ID)
            Return Me.List.Item(intD)
        End Get
    End Property
    ''' <summary>
    ''' Reads by position in insertion order.
    ''' </summary>
    <Xml.Serialization.XmlArrayAttribute("Card")> Default Public ReadOnly Property Item(ByVal iIndex As Integer) As SaveGameCtrlCard
        Get
            Return Me.List.Item(iIndex)
        End Get
    End Property
End Class
