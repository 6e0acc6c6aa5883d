''' <summary>
''' Holds one player's piles: the DrawDeck, the sites in a SortedList keyed by position string, and
''' the FrodoAndRing cards. Only DrawDeck is shuffled.
''' </summary>
<Serializable()> Public Class PlayDeck

    Public Sub New()

    End Sub

    Private _PlayDeck As New PlayCardCollection
    Public ReadOnly Property DrawDeck() As PlayCardCollection
        Get
            Return Me._PlayDeck
        End Get
    End Property
    Private _AdventDeck As New SortedList
    Public ReadOnly Property Sites() As SortedList
        Get
            Return Me._AdventDeck
        End Get
    End Property
    Private _FrodoRing As New PlayCardCollection
    Public ReadOnly Property FrodoAndRing() As PlayCardCollection
        Get
            Return Me._FrodoRing
        End Get
    End Property

    ' One generator for every shuffle: new ones made within the same clock tick would repeat
    ' the same order.
    Private Shared Ran As New Random

    ''' <summary>
    ''' Each step moves a card, picked uniformly from those left, into a new collection, so every
    ''' order is equally likely; an empty pile gives an empty collection. The old collection ends
    ''' empty and is replaced, so any DrawDeck reference taken earlier sees no cards.
    ''' </summary>
    Public Sub Shuffle()
        Dim Shuffled As New PlayCardCollection
        Dim I As Integer
        Dim Idx As Integer
        Dim Card As PlayCard
        For I = 0 To Me._PlayDeck.Count - 1
            Idx = Ran.Next(Me._PlayDeck.Count)
            Card = Me._PlayDeck.Item(Idx)
            Shuffled.Add(Card)
            Me._PlayDeck.RemoveAt(Idx)
        Next
        Me._PlayDeck = Shuffled
    End Sub

End Class
