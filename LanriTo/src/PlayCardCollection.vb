''' <summary>
''' An ordered pile of PlayCard objects whose top is index 0. AddToTop inserts there and GetTopCard
''' takes from there, while Add and AddToBottom append to the end.
''' </summary>
Public Class PlayCardCollection
    Inherits CollectionBase

    Public Sub New()

    End Sub

    Public Sub Add(ByVal Card As PlayCard)
        Me.List.Add(Card)
    End Sub
    Public Sub AddToTop(ByVal Card As PlayCard)
        Me.List.Insert(0, Card)
    End Sub
    Public Sub AddToBottom(ByVal Card As PlayCard)
        Me.List.Add(Card)
    End Sub
    <Xml.Serialization.XmlArrayAttribute("PlayCard")> Default Public ReadOnly Property Item(ByVal idx As Integer) As PlayCard
        Get
            Return Me.List.Item(idx)
        End Get
    End Property

    ''' <summary>
    ''' Throws ArgumentOutOfRangeException when the pile is empty.
    ''' </summary>
    Public Function GetTopCard() As PlayCard
        Dim Card As PlayCard = Me.List.Item(0)
        Me.RemoveAt(0)
        Return Card
    End Function
    ''' <summary>
    ''' Finds the card by reference, so another copy with the same ID stays in the pile. A card that
    ''' is not present is ignored.
    ''' </summary>
    Public Sub Remove(ByVal Card As PlayCard)
        Dim intD As Integer = Me.List.IndexOf(Card)
        If intD > -1 Then Me.List.RemoveAt(intD)
    End Sub


End Class
