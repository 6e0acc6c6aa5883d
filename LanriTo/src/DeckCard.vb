''' <summary>
''' One line of a deck list: a card ID with its copy count, side, name and type, held as plain
''' read-write properties so the line can be written as XML.
''' </summary>
<Serializable()> Public Class DeckCard
    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor to create entries when it reads a
    ''' deck file.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ByVal ID As String)
        Me._ID = ID
    End Sub

    Private _ID As String = Nothing
    Public Property ID() As String
        Get
            Return Me._ID
        End Get
        Set(ByVal Value As String)
            Me._ID = Value
        End Set
    End Property
    ''' <summary>
    ''' Zero means unset. DeckCardCollection.Add turns 0 into 1 for a new entry, and it adds no more
    ''' copies to an entry that holds exactly 4.
    ''' </summary>
    Private _Quant As Integer = 0
    Public Property Quantity() As Integer
        Get
            Return Me._Quant
        End Get
        Set(ByVal Value As Integer)
            Me._Quant = Value
        End Set
    End Property
    Private _Side As eSide
    Public Property Side() As eSide
        Get
            Return Me._Side
        End Get
        Set(ByVal Value As eSide)
            Me._Side = Value
        End Set
    End Property
    Private _Name As String
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal Value As String)
            Me._Name = Value
        End Set
    End Property
    Private _CardType As String
    Public Property CardType() As String
        Get
            Return Me._CardType
        End Get
        Set(ByVal Value As String)
            Me._CardType = Value
        End Set
    End Property
End Class 'DeckCard
