''' <summary>
''' Declares the enumerations for card sides, locations, piles and token colours, and the delegate
''' signatures for notifying game, card, token, burden, twilight, message, download and site
''' changes.
''' </summary>
Public Enum eSide As Byte
    FellowShip
    Shadow
    Site
    Frodo
    Ring
End Enum

Public Enum eLocation
    Hand
    TableMine
    TableOpp
    Discard
    DeadPile
    OppDiscard
    OppDead
    Ring
    OppRing
    Deck
End Enum

''' <summary>
''' Members run from 0 to 6 in declaration order, so numbers differ from eLocation for the same name
''' (Hand is 1 here but 0 there), and casting between the two enums does not map names.
''' </summary>
Public Enum eCardLocation As Integer
    Table
    Hand
    Deck
    Discard
    Dead
    OppDiscard
    OppDead
End Enum

Public Enum ePile
    Draw
    Discard
    Dead
End Enum

''' <summary>
''' Several names share a number (SiteOpposition and Sauron are 5, Elven and Wraith 7, Men, Orc and
''' Moria 10), so a stored value cannot tell them apart.
''' </summary>
Public Enum eTokenColor
    Black = 0
    Black2 = 1
    Red = 2
    Red2 = 3
    SiteMine = 4
    SiteOpposition = 5
    Dwarf = 15
    Elven = 7
    Gondor = 11
    Raider = 9
    Sauron = 5
    Wraith = 7
    Rohan = 12
    Uruk_Hai = 6
    Shire = 6
    Gandalf = 9
    Men = 10
    Orc = 10
    Moria = 10
    Isengard = 11
    Gollum = 11
    Dunland = 15
    Smeagol = 8
End Enum

Public Delegate Sub BurdensChangedHandler(ByVal Change As Boolean)
Public Delegate Sub GameHandler()
Public Delegate Sub StartGameHandler()
Public Delegate Sub SaveGameHandler(ByVal fileName As String)
Public Delegate Sub LoadGameHandler(ByVal fileName As String)
Public Delegate Sub SaveGameMeHandler(ByVal fileName As String)
Public Delegate Sub LoadGameMeHandler(ByVal fileName As String)
Public Delegate Sub CardPlayedHandler(ByVal CardId As String, ByVal UniqueID As String)
Public Delegate Sub DiscardHandler(ByVal CardID As String, ByVal UniqueID As String)
Public Delegate Sub SendToDeadHandler(ByVal CardID As String, ByVal UniqueID As String)
''' <summary>
''' Location comes first and UniqueID second, the reverse of CardMovedHandler below.
''' </summary>
Public Delegate Sub CardRemovedHandler(ByVal Location As String, ByVal UniqueID As String)
Public Delegate Sub CardMovedHandler(ByVal UniqueID As String, ByVal Location As String)
Public Delegate Sub AddTokenHandler(ByVal UniqueID As String)
Public Delegate Sub RemoveTokenHandler(ByVal UniqueID As String)
Public Delegate Sub AddWoundHandler(ByVal UniqueID As String)
Public Delegate Sub HealHandler(ByVal UniqueID As String)
Public Delegate Sub AddBurdenHandler()
Public Delegate Sub RemoveBurdenHandler()
Public Delegate Sub ThreatsChangedHandler(ByVal Value As Integer)
Public Delegate Sub TwilightChangedHandler(ByVal Value As Integer)
Public Delegate Sub TwilightResetHandler()
Public Delegate Sub CardsInHandChangedHandler(ByVal Cards As Integer)
Public Delegate Sub CardsInDeckChangedHandler(ByVal Cards As Integer)
Public Delegate Sub MessageAddedHandler(ByVal Message As String)
Public Delegate Sub SysMessageAddedHandler(ByVal Message As String)
Public Delegate Sub DownloadCompleteHandler(ByVal stream As System.IO.MemoryStream)
''' <summary>
''' SiteNumber is a String here but an Integer in the move, control and liberate site handlers.
''' </summary>
Public Delegate Sub SitePlayedHandler(ByVal SiteNumber As String, ByVal SiteID As String)
Public Delegate Sub SiteRemoveHandler(ByVal PanelName As String)
Public Delegate Sub SiteMoveHandler(ByVal SiteNumber As Integer)
Public Delegate Sub SiteControlHandler(ByVal SiteNumber As Integer)
Public Delegate Sub SiteLiberateHandler(ByVal SiteNumber As Integer)
Public Delegate Sub ReconcileHandHandler()
