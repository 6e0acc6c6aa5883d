Imports System.Windows.Forms
Imports LanriTo
Imports Xunit

Public Class TwoPlayerTests

    Private Shared Function Mine(ByVal play As PlayArea, ByVal id As String) As ctrlCard
        ' Finds the first card with this ID on the player's own table; First throws if there is
        ' none.
        Return play.GameTable.Controls.OfType(Of ctrlCard)().First(Function(c) c.MelvoLinCard.ID = id)
    End Function

    Private Shared Function Mirror(ByVal play As PlayArea, ByVal card As ctrlCard) As ctrlCard
        ' Copies on the other table are matched by UniqueID, because two cards can share an ID;
        ' the result is Nothing when the copy has not arrived or has left the table.
        Return play.GameTable.Controls.OfType(Of ctrlCard)().FirstOrDefault(Function(c) c.MelvoLinCard.UniqueID = card.MelvoLinCard.UniqueID)
    End Function

    ''' <summary>The control that takes a card's mouse: its picture when it has one.</summary>
    Private Shared Function Surface(ByVal card As ctrlCard) As Control
        ' picImg is a child only while the card shows a picture; otherwise the card control itself
        ' gets the mouse.
        Return If(card.Controls.Contains(card.picImg), CType(card.picImg, Control), card)
    End Function

    Private Shared Function Tokens(ByVal card As ctrlCard) As Integer
        ' A missing copy gives -1, so a wait for 0 or 1 tokens keeps waiting until the copy
        ' exists.
        Return If(card Is Nothing, -1, card.Controls.OfType(Of Token)().Count())
    End Function

    ''' <summary>Takes the card with this ID from the draw deck through the Search dialog.</summary>
    Friend Shared Function Take(ByVal play As PlayArea, ByVal id As String) As ctrlCard
        ' The handler selects the deck entry with this ID, double-clicks the list and closes
        ' Search; Mine then finds the card on the table, so the double-click must put it into
        ' play.
        Using New Ui(Sub(f)
                         Dim s = CType(f, Search)
                         s.lstCards.SelectedItem = s.lstCards.Items.Cast(Of PlayCard).First(Function(c) c.ID = id)
                         Ui.Raise(s.lstCards, "OnDoubleClick", EventArgs.Empty)
                         f.Close()
                     End Sub)
            play.mnuDeckSearch.PerformClick()
        End Using
        Return Mine(play, id)
    End Function

    ''' <summary>Connects a client window to a host window in one process, runs the test on them,
    ''' then closes both windows.</summary>
    Private Shared Sub WithPlayers(ByVal test As Action(Of fMain, fMain))
        ' The names Ann and Ben are set after opening, and the request and bid texts the tests
        ' check depend on them.
        Dim host = StartupTests.OpenMain(), guest As fMain = Nothing
        host.UserName = "Ann"
        Try
            ' The host starts listening before the guest window opens and connects.
            host.mnuHost.PerformClick()
            guest = StartupTests.OpenMain()
            guest.UserName = "Ben"
            Using New Ui(Ui.Press("Connect"))
                guest.mnuConn.PerformClick()
            End Using
            Assert.True(Ui.WaitFor(Function() guest.Connected))
            test(host, guest)
        Finally
            host.Close()
            ' guest is still Nothing if opening the guest window failed, and only then is its
            ' Close skipped.
            If guest IsNot Nothing Then guest.Close()
        End Try
    End Sub

    ''' <summary>Starts a game between a host and a client window, runs the test on it (host, guest
    ''' and the texts of the dialogs answered on the way), then closes both windows.</summary>
    Friend Shared Sub WithGame(ByVal test As Action(Of fMain, fMain, List(Of String)))
        WithPlayers(Sub(host, guest)
            ' Dialogs in order: the guest accepts, the guest picks a deck and bids 1, then the
            ' host picks a deck and bids 3; the wait confirms that each side recorded the other's
            ' bid.
            Dim dialogs As New Ui(Ui.Press("Yes"), Ui.ChooseFile(guest.dlgOpen, GameTests.MakeDeck()), GameTests.Bid(1),
                             Ui.ChooseFile(host.dlgOpen, GameTests.MakeDeck()), GameTests.Bid(3))
            Using dialogs
                host.mnuGame.PerformClick()
                Assert.True(Ui.WaitFor(Function() host.playMain.InGame AndAlso host.playMain.Game.OppBid = 1 AndAlso guest.playMain.Game.OppBid = 3))
            End Using
            Assert.Empty(dialogs.OffThread)
            test(host, guest, dialogs.Texts)
        End Sub)
    End Sub

    <Fact>
    Public Sub ADeclinedGameRequestIsToldToTheChallenger()
        WithPlayers(Sub(host, guest)
            ' The guest refuses, and the second text is what the host is then told.
            Dim ui As New Ui(Ui.Press("No"), Ui.Close)
            Using ui
                host.mnuGame.PerformClick()
                Assert.True(Ui.WaitFor(Function() ui.Texts.Count = 2))
            End Using
            Assert.Equal("Game Refused", ui.Texts(1))
        End Sub)
    End Sub

    <Fact>
    Public Sub GameRequestAcceptBidsAndCardActionsAreMirroredOnTheOpponent()
        WithGame(Sub(host, guest, texts)
            ' Chr(13) is the line break between the request and the question.
            Assert.Equal("Ann requests a Game." & Chr(13) & "Accept?", texts(0))
            Assert.True(Ui.WaitFor(Function() host.ctrlChat.rtfChat.Text.Contains("I Bid 3, You bid 1")))
            Assert.Contains("Deck is valid", guest.ctrlChat.rtfChat.Text)
            Dim a = host.playMain, b = guest.playMain
            ' The opponent's table is changed on its window's thread only.
            Dim offThread As Boolean
            ' The Layout handler records whether the guest's table was ever laid out from another
            ' thread; the flag is checked at the end.
            AddHandler b.pnlTable.Layout, Sub() offThread = offThread OrElse b.InvokeRequired

            a.mnuPlayBearer.PerformClick()
            a.mnuDraw5.PerformClick()
            ' Both labels are the guest's view of the host: the draw count and the size of the
            ' host's hand.
            Assert.True(Ui.WaitFor(Function() b.lblOppCards.Text = "Draw:59" AndAlso guest.TwiManager.Controls.Find("lblOppCards", True)(0).Text = "Opp. Hand: 5"))
            Dim frodo = Mine(a, "1_90")
            ' The second card, 1_95, must arrive attached to the copy of 1_90 on the guest's side.
            Assert.True(Ui.WaitFor(Function() Mirror(b, frodo) IsNot Nothing AndAlso Mirror(b, Mine(a, "1_95")).AttachedTo Is Mirror(b, frodo)))

            Dim axeman = Take(a, "1_1")
            Assert.True(Ui.WaitFor(Function() Mirror(b, axeman) IsNot Nothing))
            axeman.mnuWound.PerformClick()
            Assert.True(Ui.WaitFor(Function() Tokens(Mirror(b, axeman)) = 1))
            axeman.mnuHeal.PerformClick()
            Assert.True(Ui.WaitFor(Function() Tokens(Mirror(b, axeman)) = 0))
            frodo.mnuBurden.PerformClick()
            Assert.True(Ui.WaitFor(Function() Tokens(Mirror(b, frodo)) = 1))
            frodo.mnuRemBurden.PerformClick()
            Assert.True(Ui.WaitFor(Function() Tokens(Mirror(b, frodo)) = 0))

            Dim shield = Take(a, "1_6")
            Assert.True(Ui.WaitFor(Function() Mirror(b, shield) IsNot Nothing))
            shield.mnuBurden.PerformClick()
            Assert.True(Ui.WaitFor(Function() Tokens(Mirror(b, shield)) = 1))
            ' A click on the card being attached attaches it to nothing, here or there.
            shield.mnuAttach.PerformClick()
            Ui.Raise(Surface(shield), "OnClick", EventArgs.Empty)
            ' Attaching a card to itself leaves AttachedTo empty.
            Assert.Null(shield.AttachedTo)
            shield.mnuAttach.PerformClick()
            Ui.Raise(Surface(axeman), "OnClick", EventArgs.Empty)
            Assert.Same(axeman, shield.AttachedTo)
            Assert.True(Ui.WaitFor(Function() Mirror(b, shield).AttachedTo Is Mirror(b, axeman)))
            ' The copy must not list itself among its own attached cards.
            Assert.DoesNotContain(Mirror(b, shield), Mirror(b, shield).AttachedCards.Cast(Of ctrlCard))
            shield.mnuUnattach.PerformClick()
            Assert.True(Ui.WaitFor(Function() Mirror(b, shield).AttachedTo Is Nothing))
            ' The copy is held here because Mirror searches only the table, and a discarded card
            ' leaves it.
            Dim mirrored = Mirror(b, shield)
            shield.mnuDiscard.PerformClick()
            Assert.True(Ui.WaitFor(Function() b.pnlOppDiscard.Controls.Contains(mirrored)))
            ' Playing from the discard pile brings the card back to the table and sends a new copy
            ' to the guest.
            shield.mnuPlay.PerformClick()
            Assert.Contains(shield, a.GameTable.Controls.OfType(Of ctrlCard)())
            Assert.True(Ui.WaitFor(Function() Mirror(b, shield) IsNot Nothing))
            mirrored = Mirror(b, axeman)
            axeman.mnuDead.PerformClick()
            Assert.True(Ui.WaitFor(Function() b.pnlOppDead.Controls.Contains(mirrored)))
            ' Killing a card from the hand only lowers the hand count the guest sees, here to 4.
            a.Hand.OfType(Of ctrlCard)().First().mnuDead.PerformClick()
            Assert.True(Ui.WaitFor(Function() guest.TwiManager.Controls.Find("lblOppCards", True)(0).Text = "Opp. Hand: 4"))

            ' Ending the turn flips the guest's button for the opponent's fellowship to "Hide
            ' Fellowship".
            a.btnMyTurn.PerformClick()
            Assert.True(Ui.WaitFor(Function() b.btnOppFellow.Text = "Hide Fellowship"))
            Assert.False(offThread)
        End Sub)
    End Sub

    <Fact>
    Public Sub SitesArePlayedFromTheSiteMenuAndMovedControlledLiberatedAndRemovedOnBothTables()
        ' The site image is deleted first, so the picture checked after the download click cannot
        ' be an old file.
        IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", "cards", "1_22.jpg"))
        WithGame(Sub(host, guest, texts)
            Dim a = host.playMain, b = guest.playMain
            ' A right-button mouse-up on slot three opens the site menu, whose captions name the
            ' slot and the site that can be played there.
            Ui.WithMenu(a.flySites, Sub() Ui.Raise(a.Site_3, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)))
            Assert.Equal("Play to Site_3", a.mnuSites.Text)
            Assert.Equal("Elf Haven : Sanctuary. Heal up to five wounds at the start of your turn here.", a.mnuSite3.Text)
            a.mnuSite3.PerformClick()
            Dim site = CType(a.Site_3.Controls(0), ctrlCard)
            Assert.Equal("1_22", site.MelvoLinCard.ID)
            Assert.True(Ui.WaitFor(Function() b.Site_3.Controls.Count = 1))
            Dim theirs = CType(b.Site_3.Controls(0), ctrlCard)
            Assert.Equal("1_22", theirs.MelvoLinCard.ID)
            site.btnDownload.PerformClick()
            Assert.True(Ui.WaitFor(Function() site.Controls.Contains(site.picImg) AndAlso site.picImg.Image IsNot Nothing))
            a.btnHideSites.PerformClick()
            Assert.False(a.pnlSites.Visible)
            a.btnShowSites.PerformClick()
            Assert.True(a.pnlSites.Visible)

            ' Moving sets the host's site to 3 and the guest's OppSite to the same number.
            site.mnuMove.PerformClick()
            Assert.Equal(3, a.MySite)
            Assert.True(Ui.WaitFor(Function() b.OppSite = 3))
            site.mnuControl.PerformClick()
            Assert.NotNull(site.SiteCont)
            Assert.True(Ui.WaitFor(Function() theirs.SiteCont IsNot Nothing))
            site.mnuLiberate.PerformClick()
            Assert.Null(site.SiteCont)
            Assert.True(Ui.WaitFor(Function() theirs.SiteCont Is Nothing))
            site.mnuRemove.PerformClick()
            Assert.Empty(a.Site_3.Controls)
            Assert.True(Ui.WaitFor(Function() b.Site_3.Controls.Count = 0))

            ' Filling the stack gives nine sites, and the Remove dialog then takes them out one by
            ' one.
            a.mnuItemFill.PerformClick()
            Assert.Equal(9, a.Game.SiteStack.Count)
            Dim removeAfterDoubleClick As Boolean = True
            ' A double-click on the first entry leaves Remove disabled, then the first entry is
            ' selected and removed; the stack ends two shorter, at 7.
            Using New Ui(Sub(f)
                             Dim s = CType(f, SiteStack)
                             Dim item = s.lstSites.GetItemRectangle(0)
                             For Each clicks In {1, 2}
                                 Ui.Raise(s.lstSites, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, clicks, item.X + 5, item.Y + 5, 0))
                                 Ui.Raise(s.lstSites, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, clicks, item.X + 5, item.Y + 5, 0))
                             Next
                             removeAfterDoubleClick = s.btnRemove.Enabled
                             s.lstSites.SelectedIndex = 0
                             s.btnRemove.PerformClick()
                             f.Close()
                         End Sub)
                a.mnuItemRemoveSite.PerformClick()
            End Using
            Assert.False(removeAfterDoubleClick)
            Assert.Equal(7, a.Game.SiteStack.Count)
            ' A random reveal is announced in the guest's chat.
            a.mnuItemRevealRandom.PerformClick()
            Assert.True(Ui.WaitFor(Function() guest.ctrlChat.rtfChat.Text.Contains("Randomly Reveals ")))

            ' Showing the top with a count of 2 lists the first two draw deck IDs in order.
            Assert.Equal({a.Game.DrawDeck(0).ID, a.Game.DrawDeck(1).ID}, GameTests.Listed(AddressOf a.mnuShowTop.PerformClick, GameTests.Bid(2)))
        End Sub)
    End Sub

    <Fact>
    Public Sub DraggingSendingToHandOrDeckAndShowingTheHandAreSeenByTheOpponent()
        WithGame(Sub(host, guest, texts)
            Dim a = host.playMain, b = guest.playMain
            ' The hand starts empty, so showing it lists nothing.
            Assert.Empty(GameTests.Listed(AddressOf a.mnuShowHand.PerformClick))
            Dim archer = Take(a, "1_2")
            Dim guard = Take(a, "1_4")
            Dim ranger = Take(a, "1_3")
            Assert.True(Ui.WaitFor(Function() Mirror(b, ranger) IsNot Nothing))
            Dim surface = TwoPlayerTests.Surface(archer)
            ' A drag is a left button down, a move and an up raised on the card's surface; the
            ' guest's copy must then change its location.
            Ui.Raise(surface, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Ui.Raise(surface, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 45, 25, 0))
            Ui.Raise(surface, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 45, 25, 0))
            Dim there = Mirror(b, archer), was = there.Location
            Assert.True(Ui.WaitFor(Function() there.Location <> was))

            ' Sending a table card to the hand removes its copy on the guest's side and raises the
            ' hand count the guest sees to 1.
            archer.mnuHand.PerformClick()
            Assert.Contains(archer, a.Hand.OfType(Of ctrlCard)())
            Assert.True(Ui.WaitFor(Function() Mirror(b, archer) Is Nothing AndAlso
                                       guest.TwiManager.Controls.Find("lblOppCards", True)(0).Text = "Opp. Hand: 1"))
            ' To Hand on a hand card tells the opponent nothing.
            archer.mnuHand.PerformClick()
            Dim elf = Take(a, "1_5")
            Assert.True(Ui.WaitFor(Function() Mirror(b, elf) IsNot Nothing))
            Dim discarded = Mirror(b, elf)
            elf.mnuDiscard.PerformClick()
            Assert.True(Ui.WaitFor(Function() b.pnlOppDiscard.Controls.Contains(discarded)))
            ' To Hand on a discarded card takes its copy out of the guest's discard pile.
            elf.mnuHand.PerformClick()
            Assert.True(Ui.WaitFor(Function() Not b.pnlOppDiscard.Controls.Contains(discarded)))
            ' Top and bottom of the deck are the first and last DrawDeck entries, and the guest's
            ' draw count follows the new size.
            guard.mnuDeckTop.PerformClick()
            Assert.Same(guard.MelvoLinCard, a.Game.DrawDeck(0))
            ranger.mnuDeckBottom.PerformClick()
            Assert.Same(ranger.MelvoLinCard, a.Game.DrawDeck(a.Game.DrawDeck.Count - 1))
            Assert.True(Ui.WaitFor(Function() Mirror(b, guard) Is Nothing AndAlso Mirror(b, ranger) Is Nothing AndAlso b.lblOppCards.Text = "Draw:" & a.Game.DrawDeck.Count))

            ' The hand is listed in the order the cards entered it, archer then elf.
            Assert.Equal({"1_2", "1_5"}, GameTests.Listed(AddressOf a.mnuShowHand.PerformClick))

            ' After the turn passes, the guest can show its own fellowship, and the button then
            ' offers to hide it.
            a.btnMyTurn.PerformClick()
            Assert.True(Ui.WaitFor(Function() b.btnMyFellow.Text = "Show Fellowship"))
            b.btnMyFellow.PerformClick()
            Assert.Equal("Hide Fellowship", b.btnMyFellow.Text)
        End Sub)
    End Sub
End Class
