Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports LanriTo
Imports Xunit

''' <summary>
''' Covers a solo game in the main window: starting it from a deck file and a bid, the menus that
''' draw, redraw, reconcile, discard, shuffle, view and search the draw deck, and downloading and
''' viewing a card picture. Shared helpers write a deck file, answer the Count and Search dialogs,
''' and start a game alone. Other test classes call them, so they rely on the order of the dialogs
''' these helpers answer.
''' </summary>
Public Class GameTests

    ''' <summary>Writes a deck file as the deck builder saves it: 8 Fellowship and 8 Shadow cards
    ''' four times each, nine sites, a Frodo and a Ring.</summary>
    Friend Shared Function MakeDeck(Optional ByVal sites As Integer = 9) As String
        Dim deck As New Deck
        For Each id In {"1_1", "1_2", "1_3", "1_4", "1_5", "1_6", "2_1", "2_2"}
            deck.Cards.Add(New DeckCard(id) With {.Side = eSide.FellowShip, .Quantity = 4})
        Next
        For Each id In {"1_10", "1_11", "1_12", "1_13", "1_14", "2_10", "2_11", "4_10"}
            deck.Cards.Add(New DeckCard(id) With {.Side = eSide.Shadow, .Quantity = 4})
        Next
        ' Take keeps only the first sites IDs, so a count above nine still writes nine.
        For Each id In {"1_20", "1_21", "1_22", "1_23", "1_24", "1_25", "2_26", "2_27", "4_28"}.Take(sites)
            deck.Cards.Add(New DeckCard(id) With {.Side = eSide.Site})
        Next
        deck.Cards.Add(New DeckCard("1_95") With {.Side = eSide.Ring})
        deck.Cards.Add(New DeckCard("1_90") With {.Side = eSide.Frodo})
        ' A unique name under the temp folder. The file is left in place for the caller.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dck")
        Using fs As New FileStream(path, FileMode.Create)
            ' Call is needed because a Visual Basic statement cannot begin with New.
            Call New XmlSerializer(GetType(Deck)).Serialize(fs, deck)
        End Using
        Return path
    End Function

    ''' <summary>Types the number in the Count dialog and presses Enter.</summary>
    Friend Shared Function Bid(ByVal value As Integer) As Action(Of Form)
        Return Sub(f)
                   ' Single fails the test unless the up-down holds exactly one TextBox child.
                   Dim typed = CType(f, Count).updBid.Controls.OfType(Of TextBox)().Single()
                   typed.Text = CStr(value)
                   Ui.Raise(typed, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                   ' A dialog that the key's down stroke closed takes no key press.
                   If f.DialogResult = DialogResult.None Then Ui.Raise(typed, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
               End Sub
    End Function

    ''' <summary>Runs an action that opens the Search dialog, after answering the dialogs given before it,
    ''' and returns the IDs of the cards the Search dialog lists.</summary>
    Friend Shared Function Listed(ByVal open As Action, ByVal ParamArray before() As Action(Of Form)) As String()
        ' Stays Nothing until the Search handler runs, so the wait below covers a dialog that
        ' opens after open returns.
        Dim ids As String() = Nothing
        Dim dialogs As New Ui(before.Concat({Sub(f As Form)
                                                 ids = CType(f, Search).lstCards.Items.Cast(Of PlayCard).Select(Function(c) c.ID).ToArray()
                                                 f.Close()
                                             End Sub}).ToArray())
        Using dialogs
            open()
            Assert.True(Ui.WaitFor(Function() ids IsNot Nothing))
        End Using
        Assert.Empty(dialogs.OffThread)
        Return ids
    End Function

    ''' <summary>New Game with no opponent, in a new window or the one given: the deck dialog, then the bid.</summary>
    Friend Shared Function StartAlone(Optional ByVal deck As String = Nothing, Optional ByVal main As fMain = Nothing) As fMain
        main = If(main, StartupTests.OpenMain())
        ' The file dialog gets the deck path, then the bid dialog is answered with 2.
        Using New Ui(Ui.ChooseFile(main.dlgOpen, If(deck, MakeDeck())), Bid(2))
            main.mnuGame.PerformClick()
        End Using
        Return main
    End Function

    Private Shared Function Cards(ByVal pile As Control.ControlCollection) As ctrlCard()
        Return pile.OfType(Of ctrlCard)().ToArray()
    End Function

    <Fact>
    Public Sub NewGameAloneStartsAtOnceAndTheDeckAndHandMenusWork()
        Dim main = StartupTests.OpenMain()
        Dim bad = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dck")
        File.WriteAllText(bad, "not a deck")
        ' The file is not deck XML. The second dialog, which is closed, reports the read failure.
        ' No game starts and no Progress window stays open.
        Dim ui As New Ui(Ui.ChooseFile(main.dlgOpen, bad), Ui.Close)
        Using ui
            main.mnuGame.PerformClick()
        End Using
        Assert.Equal("The deck file could not be read.", ui.Texts(1))
        Assert.False(main.playMain.InGame)
        Assert.Empty(Application.OpenForms.OfType(Of Progress)())
        StartAlone(main:=main)
        Dim play = main.playMain
        Assert.True(play.InGame)
        Assert.Equal(2, play.Game.Bid)
        ' MakeDeck's 16 IDs at four copies give 64 draw cards before any draw.
        Assert.Equal("Draw:64", play.lblCards.Text)

        ' Play Bearer puts Frodo 1_90 and Ring 1_95 on the table, with the Ring attached to Frodo.
        play.mnuPlayBearer.PerformClick()
        Dim table = Cards(play.GameTable.Controls)
        Assert.Equal({"1_90", "1_95"}, table.Select(Function(c) c.MelvoLinCard.ID).OrderBy(Function(s) s).ToArray())
        Assert.Same(table.Single(Function(c) c.MelvoLinCard.ID = "1_90"), table.Single(Function(c) c.MelvoLinCard.ID = "1_95").AttachedTo)

        ' Draws of 5, 3 and 1 put 9 in hand and leave 64 - 9 = 55. Reconcile keeps 9. Redraw
        ' leaves 6 in hand and 58 in the deck. Deck reconcile raises the hand to 8, and a random
        ' discard drops it to 7 with one card in the discard pile. Shuffle then empties the hand
        ' into the deck: 64 - 1 = 63.
        play.mnuDraw5.PerformClick()
        play.mnuDraw3.PerformClick()
        play.mnuDraw1.PerformClick()
        Assert.Equal(9, play.Hand.Count)
        Assert.Equal("Draw:55", play.lblCards.Text)
        play.mnuReconcile.PerformClick()
        Assert.Equal(9, play.Hand.Count)
        play.mnuRedraw.PerformClick()
        Assert.Equal(6, play.Hand.Count)
        Assert.Equal("Draw:58", play.lblCards.Text)
        play.mnuDeckReconcile.PerformClick()
        Assert.Equal(8, play.Hand.Count)
        play.mnuHandArrange.PerformClick()
        play.mnuDiscardRandom.PerformClick()
        Assert.Equal(7, play.Hand.Count)
        Assert.Single(Cards(play.DiscardPile))
        play.mnuShuffleDeck.PerformClick()
        Assert.Equal(0, play.Hand.Count)
        Assert.Equal("Draw:63", play.lblCards.Text)

        ' View top asks for a count, 3 here, and lists the top three cards in draw order.
        Dim viewed = Listed(AddressOf play.mnuViewTop.PerformClick, Bid(3))
        Assert.Equal(Enumerable.Range(0, 3).Select(Function(i) play.Game.DrawDeck(i).ID).ToArray(), viewed)

        ' Double-clicking the first search result takes it out of the deck, 63 to 62, and puts it
        ' on the table beside Frodo and the Ring, three cards in all.
        Using New Ui(Sub(f)
                         Dim s = CType(f, Search)
                         s.lstCards.SelectedIndex = 0
                         Ui.Raise(s.lstCards, "OnDoubleClick", EventArgs.Empty)
                         f.Close()
                     End Sub)
            play.mnuDeckSearch.PerformClick()
        End Using
        Assert.Equal("Draw:62", play.lblCards.Text)
        Assert.Equal(3, Cards(play.GameTable.Controls).Length)

        ' Asked for more cards than the deck holds, view and show take what there is.
        For i = 1 To 11
            ' Eleven draws of five ask for 55 of the 62 cards, leaving 7.
            play.mnuDraw5.PerformClick()
        Next
        Assert.Equal("Draw:7", play.lblCards.Text)
        ' A request for ten lists only the seven left.
        Assert.Equal(7, Listed(AddressOf play.mnuViewBottom.PerformClick, Bid(10)).Length)
        Using New Ui(Bid(10))
            play.mnuShowTop.PerformClick()
        End Using
        main.Close()
    End Sub

    <Fact>
    Public Sub GetImageDownloadsTheCardPictureAndTheCardViewerShowsIt()
        Dim kept = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", "cards", "1_90.jpg")
        ' The local 1_90 picture is removed so the download button must fetch it.
        File.Delete(kept)
        Dim main = StartAlone()
        main.playMain.mnuPlayBearer.PerformClick()
        Dim frodo = main.playMain.GameTable.Controls.OfType(Of ctrlCard)().First(Function(c) c.MelvoLinCard.ID = "1_90")
        ' Until an image is loaded, the picture box is not among the card's controls.
        Assert.False(frodo.Controls.Contains(frodo.picImg))
        frodo.btnDownload.PerformClick()
        Assert.True(Ui.WaitFor(Function() frodo.Controls.Contains(frodo.picImg)))
        Assert.NotNull(frodo.picImg.Image)
        Assert.True(File.Exists(kept))
        main.mnuCardView.PerformClick()
        Ui.Raise(frodo.picImg, "OnMouseHover", EventArgs.Empty)
        Dim viewer = Application.OpenForms.OfType(Of CardPic)().Single()
        Assert.NotNull(viewer.picCard.Image)
        ' The viewer shows the very image object the card holds.
        Assert.Same(frodo.Image, viewer.picCard.Image)
        ' A failed download is reported on the window's thread.
        Dim offThread As Boolean
        ' InvokeRequired is True on any thread other than the window's, so this records whether
        ' the status strip was touched off that thread.
        AddHandler viewer.stbErrors.Invalidated, Sub() offThread = offThread OrElse viewer.InvokeRequired
        viewer.CardUrl = "http://127.0.0.1:1/none.jpg"
        Assert.True(Ui.WaitFor(Function() viewer.stpMain.Text <> "Downloading..."))
        Assert.False(offThread)
        ' Unchecking card view closes the viewer.
        main.mnuCardView.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of CardPic)())
        main.Close()
    End Sub
End Class
