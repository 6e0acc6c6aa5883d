''' <summary>
''' Defines the string values for a set of named actions, plus CMDSEP, set to "@". Several values
''' differ from their constant names, such as NEWGAME = "NEW", ENDGAME = "END", SAVEGAME = "SAVE"
''' and TWICHANGED = "TWICHANGE", so any code that builds or compares these strings depends on the
''' values, not the names.
''' </summary>
Public Class Actions
    ''' <summary>
    ''' None of the other values in this class contain "@", so this character never clashes with
    ''' their text.
    ''' </summary>
    Public Const CMDSEP = "@"
    Public Const GAME = "GAME"
    Public Const ACCEPT = "ACCEPT"
    Public Const REFUSE = "REFUSE"
    Public Const READY = "READY"
    Public Const NEWGAME = "NEW"
    Public Const ENDGAME = "END"
    Public Const MOVE = "MOVE"
    Public Const TWICHANGED = "TWICHANGE"
    Public Const THREATSCHANGED = "THREATCHANGE"
    Public Const TWIRESET = "TWIRESET"
    Public Const PLAY = "PLAY"
    Public Const BID = "BID"
    Public Const SITE = "SITE"
    Public Const ATTACH = "ATTACH"
    Public Const UNATTACH = "UNATTACH"
    Public Const BURDEN = "BURDEN"
    Public Const WOUND = "WOUND"
    Public Const DISCARD = "DISCARD"
    Public Const HEAL = "HEAL"
    Public Const REMBURDEN = "REMBURDEN"
    Public Const REMOVE = "REMOVE"
    Public Const SHOW = "SHOW"
    Public Const DEAD = "DEAD"
    Public Const TOKEN = "TOKEN"
    Public Const REMTOKEN = "REMTOKEN"
    Public Const SITEMOVE = "SITEMOVE"
    Public Const SITECONT = "SITECONT"
    Public Const SITELIB = "SITELIB"
    Public Const SITEREM = "SITEREM"
    Public Const CARDSHAND = "CARDSHAND"
    Public Const CARDSDECK = "CARDSDECK"
    Public Const SAVEGAME = "SAVE"
    Public Const LOADGAME = "LOAD"
    Public Const SAVEGAMEME = "SAVEME"
    Public Const LOADGAMEME = "LOADME"
    Public Const MYTURN = "MYTURN"

End Class
