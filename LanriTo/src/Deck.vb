''' <summary>
''' Holds a deck list: the DeckCard entries in Cards, free-text notes, and running totals of
''' Fellowship and Shadow copies. Cards is created with this deck as its owner, so its Add and
''' Remove keep the totals current.
''' </summary>
<Serializable()> Public Class Deck

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Skipped by XML serialization, so this total is never written to or read from a deck file;
    ''' Cards.Add and Cards.Remove change it.
    ''' </summary>
    Private _Shadow As Integer = 0
    <Xml.Serialization.XmlIgnoreAttribute()> Public Property Shadow() As Integer
        Get
            Return Me._Shadow
        End Get
        Set(ByVal Value As Integer)
            Me._Shadow = Value
        End Set
    End Property
    Private _Fellowship As Integer = 0
    <Xml.Serialization.XmlIgnoreAttribute()> Public Property FellowShip() As Integer
        Get
            Return Me._Fellowship
        End Get
        Set(ByVal Value As Integer)
            Me._Fellowship = Value
        End Set
    End Property
    Private _Notes As String = ""
    Public Property DeckNotes() As String
        Get
            Return Me._Notes
        End Get
        Set(ByVal Value As String)
            Me._Notes = Value
        End Set
    End Property
    Private _Cards As New DeckCardCollection(Me)
    Public ReadOnly Property Cards() As DeckCardCollection
        Get
            Return Me._Cards
        End Get
    End Property


End Class 'Deck
