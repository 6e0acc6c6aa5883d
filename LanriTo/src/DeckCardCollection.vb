''' <summary>
''' Keeps one DeckCard entry per card ID. CardIDs lists the IDs in the same order as List, so one
''' index finds both. Each copy added or removed also changes the owning Deck's FellowShip or Shadow
''' total; cards of other sides are not counted.
''' </summary>
Public Class DeckCardCollection
    Inherits CollectionBase

    Public Sub New()
        Me._Deck = New Deck
    End Sub
    Public Sub New(ByVal Deck As Deck)
        Me._Deck = Deck
    End Sub

    Private CardIDs As New ArrayList
    Private _Deck As Deck

    ''' <summary>
    ''' A repeated ID changes the stored entry, not the argument. Site entries stay single, and
    ''' other entries gain one copy unless they hold exactly 4. Example: adding Fellowship card X
    ''' with Quantity 0 stores 1 and adds 1 to FellowShip; adding X again makes the count 2. A new
    ''' entry keeps a Quantity above 4 and adds all of it to the total.
    ''' </summary>
    Public Sub Add(ByVal Card As DeckCard)
        If Me.CardIDs.Contains(Card.ID) Then
            If Card.Side = eSide.Site Then Exit Sub
            Dim intD As Integer = Me.CardIDs.IndexOf(Card.ID)
            Card = Me.List.Item(intD)
            If Card.Quantity = 4 Then Exit Sub
            Card.Quantity += 1
            If Card.Side = eSide.FellowShip Then
                Me._Deck.FellowShip += 1
            ElseIf Card.Side = eSide.Shadow Then
                Me._Deck.Shadow += 1
            End If
        Else
            If Card.Quantity = 0 Then Card.Quantity = 1
            Me.CardIDs.Add(Card.ID)
            Me.List.Add(Card)
            If Card.Side = eSide.FellowShip Then
                Me._Deck.FellowShip += Card.Quantity
            ElseIf Card.Side = eSide.Shadow Then
                Me._Deck.Shadow += Card.Quantity
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes one copy off and drops the entry from both lists when its count reaches zero. An ID
    ''' that is not present gives index -1, which List.Item rejects with an exception.
    ''' </summary>
    Public Sub Remove(ByVal Card As DeckCard)
        Dim intD As Integer = Me.CardIDs.IndexOf(Card.ID)
        Card = Me.List.Item(intD)
        If Card.Quantity > 1 Then
            Card.Quantity -= 1
        Else
            Card.Quantity -= 1
            Me.CardIDs.Remove(Card.ID)
            Me.List.Remove(Card)
        End If
        If Card.Side = eSide.FellowShip Then
            Me._Deck.FellowShip -= 1
        End If
        If Card.Side = eSide.Shadow Then
            Me._Deck.Shadow -= 1
        End If
    End Sub
    Public Function Contains(ByVal Key As String) As Boolean
        Contains = Me.CardIDs.Contains(Key)
    End Function
    Default Public ReadOnly Property Item(ByVal ID As String) As DeckCard
        Get
            Dim intD As Integer = Me.CardIDs.IndexOf(ID)
            Return Me.List.Item(intD)
        End Get
    End Property
    <Xml.Serialization.XmlArrayAttribute("Card")> Default Public ReadOnly Property Item(ByVal iIndex As Integer) As DeckCard
        Get
            Return Me.List.Item(iIndex)
        End Get
    End Property
End Class 'DeckCardCollection
