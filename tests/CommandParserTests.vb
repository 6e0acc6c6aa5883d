Imports LanriTo
Imports Xunit

''' <summary>
''' Checks that CommandParser turns each KIND@arg@arg message into exactly one matching event
''' carrying its parsed arguments, and that unknown or empty input raises none. A fresh parser is
''' wired so each handled event appends a readable line to the seen list. Each case then compares
''' that list with the single expected line.
''' </summary>
Public Class CommandParserTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so the list starts empty in every test.
    ''' EachMessageKindRaisesItsEventWithItsArguments also clears it before every message.
    ''' </summary>
    Private ReadOnly seen As New List(Of String)

    ''' <summary>
    ''' Subscribes a handler to each event the tests check, writing the event name followed by its
    ''' arguments separated by spaces.
    ''' </summary>
    Private Function Wire() As CommandParser
        Dim p As New CommandParser
        AddHandler p.GameRequested, Sub(n) seen.Add("GameRequested " & n)
        AddHandler p.GameAccepted, Sub() seen.Add("GameAccepted")
        AddHandler p.OppBid, Sub(b) seen.Add("OppBid " & b)
        AddHandler p.GameReady, Sub() seen.Add("GameReady")
        AddHandler p.CardPlayed, Sub(c, u) seen.Add("CardPlayed " & c & " " & u)
        AddHandler p.CardMoved, Sub(u, l) seen.Add("CardMoved " & u & " " & l)
        AddHandler p.SitePlayed, Sub(n, i) seen.Add("SitePlayed " & n & " " & i)
        AddHandler p.CardAttached, Sub(a, b) seen.Add("CardAttached " & a & " " & b)
        AddHandler p.AddWound, Sub(u) seen.Add("AddWound " & u)
        AddHandler p.AddBurden, Sub() seen.Add("AddBurden")
        AddHandler p.Discard, Sub(c, u) seen.Add("Discard " & c & " " & u)
        AddHandler p.RemoveBurden, Sub() seen.Add("RemoveBurden")
        AddHandler p.Heal, Sub(u) seen.Add("Heal " & u)
        AddHandler p.CardRemove, Sub(l, u) seen.Add("CardRemove " & l & " " & u)
        AddHandler p.ShowCards, Sub(l) seen.Add("ShowCards " & l)
        AddHandler p.UnAttach, Sub(u) seen.Add("UnAttach " & u)
        AddHandler p.SendToDead, Sub(c, u) seen.Add("SendToDead " & c & " " & u)
        AddHandler p.TokenAdded, Sub(u) seen.Add("TokenAdded " & u)
        AddHandler p.TokenRemoved, Sub(u) seen.Add("TokenRemoved " & u)
        ' The site, hand, deck, twilight and threat handlers add one to the number they receive,
        ' so the expected line is one above the message. SITEMOVE@4 records SiteMove 5, and
        ' TWICHANGE@-3 records TwilightChanged -2.
        AddHandler p.SiteMove, Sub(n) seen.Add("SiteMove " & (n + 1))
        AddHandler p.SiteControl, Sub(n) seen.Add("SiteControl " & (n + 1))
        AddHandler p.SiteLiberate, Sub(n) seen.Add("SiteLiberate " & (n + 1))
        ' SiteRemove receives a panel name such as pnlSite4 rather than a number, so nothing is
        ' added here.
        AddHandler p.SiteRemove, Sub(n) seen.Add("SiteRemove " & n)
        AddHandler p.CardsInHandChanged, Sub(n) seen.Add("CardsInHandChanged " & (n + 1))
        AddHandler p.CardsInDeckChanged, Sub(n) seen.Add("CardsInDeckChanged " & (n + 1))
        AddHandler p.TwilightChanged, Sub(n) seen.Add("TwilightChanged " & (n + 1))
        AddHandler p.TwilightReset, Sub() seen.Add("TwilightReset")
        AddHandler p.ThreatsChanged, Sub(n) seen.Add("ThreatsChanged " & (n + 1))
        AddHandler p.SaveGame, Sub(f) seen.Add("SaveGame " & f)
        AddHandler p.LoadGame, Sub(f) seen.Add("LoadGame " & f)
        AddHandler p.SaveGameMe, Sub(f) seen.Add("SaveGameMe " & f)
        AddHandler p.LoadGameMe, Sub(f) seen.Add("LoadGameMe " & f)
        AddHandler p.OppTurnSet, Sub() seen.Add("OppTurnSet")
        Return p
    End Function

    <Fact>
    Public Sub EachMessageKindRaisesItsEventWithItsArguments()
        Dim p = Wire()
        Dim cases = New String(,) {
            {"GAME@Ann", "GameRequested Ann"}, {"ACCEPT", "GameAccepted"}, {"BID@3", "OppBid 3"},
            {"READY", "GameReady"}, {"PLAY@1_1@7", "CardPlayed 1_1 7"}, {"MOVE@7@10,20", "CardMoved 7 10,20"},
            {"SITE@3@1_319", "SitePlayed 3 1_319"}, {"ATTACH@7@8", "CardAttached 7 8"}, {"WOUND@7", "AddWound 7"},
            {"BURDEN", "AddBurden"}, {"DISCARD@1_1@7", "Discard 1_1 7"}, {"REMBURDEN", "RemoveBurden"},
            {"HEAL@7", "Heal 7"}, {"REMOVE@Hand@7", "CardRemove Hand 7"}, {"SHOW@1_1,1_2", "ShowCards 1_1,1_2"},
            {"UNATTACH@8", "UnAttach 8"}, {"DEAD@1_1@7", "SendToDead 1_1 7"}, {"TOKEN@7", "TokenAdded 7"},
            {"REMTOKEN@7", "TokenRemoved 7"}, {"SITEMOVE@4", "SiteMove 5"}, {"SITECONT@4", "SiteControl 5"},
            {"SITELIB@4", "SiteLiberate 5"}, {"SITEREM@pnlSite4", "SiteRemove pnlSite4"},
            {"CARDSHAND@6", "CardsInHandChanged 7"}, {"CARDSDECK@20", "CardsInDeckChanged 21"},
            {"TWICHANGE@-3", "TwilightChanged -2"}, {"TWIRESET", "TwilightReset"}, {"THREATCHANGE@2", "ThreatsChanged 3"},
            {"SAVE@g1", "SaveGame g1"}, {"LOAD@g1", "LoadGame g1"}, {"SAVEME@g1", "SaveGameMe g1"},
            {"LOADME@g1", "LoadGameMe g1"}, {"MYTURN", "OppTurnSet"}}
        For i = 0 To cases.GetLength(0) - 1
            seen.Clear()
            p.Parse(cases(i, 0))
            ' Comparing with a one-item array shows the message raised its own event once and
            ' raised no other event.
            Assert.Equal(New String() {cases(i, 1)}, seen.ToArray())
        Next
    End Sub

    <Fact>
    Public Sub UnknownCommandRaisesNothing()
        Dim p = Wire()
        p.Parse("NOSUCH@1@2")
        ' An empty string must also be ignored: any event, or an exception, fails the test.
        p.Parse("")
        Assert.Empty(seen)
    End Sub
End Class
