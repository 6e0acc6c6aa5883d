Imports System.IO
Imports System.Windows.Forms
Imports Connect
Imports LanriTo
Imports Xunit

Public Class SaveLoadTests

    ''' <summary>What a table holds, card by card, in a form that two tables can be compared by.</summary>
    Private Shared Function Table(ByVal main As fMain) As String()
        Dim play = main.playMain
        Dim lines As New List(Of String)
        ' Each card becomes one line with its pile name, both IDs, whether it is the player's own,
        ' its token count and the unique ID of the card it hangs on (or "-"), so a card that
        ' moves, gains a token or is detached changes the snapshot.
        For Each pile In {play.pnlTable, play.pnlHand, play.pnlDiscard, play.pnlDead, play.pnlOppDiscard, play.pnlOppDead}
            For Each c In pile.Controls.OfType(Of ctrlCard)()
                lines.Add(String.Join(" ", pile.Name, c.MelvoLinCard.ID, c.MelvoLinCard.UniqueID, c.MyCard,
                                      c.Controls.OfType(Of Token)().Count(), If(c.AttachedTo Is Nothing, "-", c.AttachedTo.MelvoLinCard.UniqueID)))
            Next
        Next
        ' Slots are looked up by name and Find(...)(0) throws if a slot is missing; for sites only
        ' the card ID and whether SiteCont is set are recorded.
        For i = 1 To 9
            For Each c In play.Controls.Find("Site_" & i, True)(0).Controls.OfType(Of ctrlCard)()
                lines.Add(String.Join(" ", "Site_" & i, c.MelvoLinCard.ID, c.SiteCont IsNot Nothing))
            Next
        Next
        ' Sorting makes the card lines independent of control order inside a pile, while the site
        ' stack, draw deck and twilight lines are appended afterwards so their order still counts.
        lines.Sort()
        lines.Add("stack " & String.Join(",", play.Game.SiteStack.ToArray()))
        lines.Add("draw " & String.Join(",", play.Game.DrawDeck.Cast(Of PlayCard).Select(Function(c) c.ID)))
        lines.Add("twilight " & main.TwiManager.Twilight)
        Return lines.ToArray()
    End Function

    <Fact>
    Public Sub SavingAloneWritesTheFixedNameAndConnectedOutsideAGameIsRefused()
        ' The fixed save file is deleted first, so the content check at the end can only pass on a
        ' file written during this run.
        Dim saved = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "save", "saveGame.sds")
        File.Delete(saved)
        Dim main = GameTests.StartAlone()
        ' Playing the bearer puts card 1_90 on the table, which the final check looks for in the
        ' saved file.
        main.playMain.mnuPlayBearer.PerformClick()
        Dim dialogs As New Ui(Ui.Close, Ui.Close, Ui.Close)
        Using dialogs
            main.mnuSave.PerformClick()
            main.mnuHost.PerformClick()
            ' With InGame cleared, the second save click takes the refusal path; the first click
            ' ran while the solo game was still on.
            main.playMain.InGame = False
            main.mnuSave.PerformClick()
            main.mnuDisc.PerformClick()
        End Using
        ' The first text comes from the save made during the game and the second from the save
        ' after InGame was cleared; the host and disconnect clicks in between add no text.
        Assert.Equal({"Game has been saved", "You are not in a game so it cannot be saved"}, dialogs.Texts)
        Assert.Contains("<ID>1_90</ID>", File.ReadAllText(saved))
        main.Close()
    End Sub

    <Fact>
    Public Sub AConnectedGameSavedOnBothSidesLoadsBackOnBoth()
        TwoPlayerTests.WithGame(Sub(host, guest, texts)
            Dim a = host.playMain, b = guest.playMain
            a.mnuPlayBearer.PerformClick()
            a.mnuDraw5.PerformClick()
            b.mnuPlayBearer.PerformClick()
            ' Taking cards out of the deck by ID makes the snapshot hold one wounded card and one
            ' card that went to the discard pile and back into play.
            Dim axeman = TwoPlayerTests.Take(a, "1_1")
            axeman.mnuWound.PerformClick()
            Dim guard = TwoPlayerTests.Take(a, "1_4")
            guard.mnuDiscard.PerformClick()
            guard.mnuPlay.PerformClick()
            ' A burden on card 1_90 adds a token that the snapshot counts.
            a.pnlTable.Controls.OfType(Of ctrlCard)().First(Function(c) c.MelvoLinCard.ID = "1_90").mnuBurden.PerformClick()
            ' The site menu opens on a right-button mouse-up raised on slot one; its Site1 entry
            ' plays a site there, which is then marked controlled so its snapshot line reads True.
            Ui.WithMenu(a.flySites, Sub() Ui.Raise(a.Site_1, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)))
            a.mnuSite1.PerformClick()
            CType(a.Site_1.Controls(0), ctrlCard).mnuControl.PerformClick()
            ' Filling the site stack gives the "stack" line of the snapshot some content to
            ' restore.
            a.mnuItemFill.PerformClick()
            ' One +3 and two threat additions give twilight 3 and two threats, and the threat
            ' count is checked again after the load.
            host.TwiManager.btnPlus3.PerformClick()
            host.TwiManager.btnThreatAdd.PerformClick()
            host.TwiManager.btnThreatAdd.PerformClick()
            ' The snapshot is taken only once the guest has caught up, because after the load the
            ' guest's table is compared with this same snapshot.
            Assert.True(Ui.WaitFor(Function() guest.TwiManager.Twilight = 3 AndAlso b.Site_1.Controls.Count = 1 AndAlso
                                       b.pnlTable.Controls.OfType(Of ctrlCard)().Count() = 6))
            Dim hostBefore = Table(host)

            ' Four texts are expected: the file name prompt on the host, the guest's accept
            ' question, then a saved message on each side; the first text is not compared below.
            Dim dialogs As New Ui(Sub(f)
                                      CType(f, FileName).txtFileName.Text = "match1"
                                      CType(f, FileName).btnSave.PerformClick()
                                  End Sub, Ui.Press("Yes"), Ui.Close, Ui.Close)
            Using dialogs
                host.mnuSave.PerformClick()
                Assert.True(Ui.WaitFor(Function() dialogs.Texts.Count = 4))
            End Using
            Assert.Equal({"Your opponent requests the Game to be saved." & Chr(13) & "Accept?", "Game has been saved", "Game has been saved"}, dialogs.Texts.Skip(1))
            ' The name typed into the prompt is stored as the last save name.
            Assert.Equal("match1", XmlSettings.LastSave)

            ' Drawing, killing the wounded card, resetting twilight and adding a threat change the
            ' state, and the NotEqual check makes sure the load has something to restore.
            a.mnuDraw3.PerformClick()
            axeman.mnuDead.PerformClick()
            host.TwiManager.btnReset.PerformClick()
            host.TwiManager.btnThreatAdd.PerformClick()
            Dim oppHand = guest.TwiManager.Controls.Find("lblOppCards", True)(0)
            Assert.True(Ui.WaitFor(Function() guest.TwiManager.Twilight = 0 AndAlso oppHand.Text = "Opp. Hand: 8"))
            Assert.NotEqual(hostBefore, Table(host))

            ' The host loads match1.sds from the save folder, and the guest is asked to accept.
            Using New Ui(Ui.ChooseFile(host.dlgLoadGame, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "save", "match1.sds")), Ui.Press("Yes"))
                host.mnuLoad.PerformClick()
                ' Both windows run from one folder here, so the guest reads the file the host wrote last.
                Assert.True(Ui.WaitFor(Function() Table(host).SequenceEqual(hostBefore) AndAlso Table(guest).SequenceEqual(hostBefore)))
            End Using
            Assert.Equal(hostBefore, Table(host))
            ' Threats come back to the saved 2, and the guest's count of the host's hand falls
            ' from 8 back to 5.
            Assert.Equal(2, host.TwiManager.Threats)
            Assert.True(Ui.WaitFor(Function() guest.TwiManager.lblThreatsOpp.Text = "Threats Opp: 2" AndAlso oppHand.Text = "Opp. Hand: 5"))

            ' After the load, the guest's copy of the host's card must still be linked to it, so a
            ' new burden on the host's card must reach that copy.
            Dim oppFrodo = b.pnlTable.Controls.OfType(Of ctrlCard)().Single(Function(c) c.MelvoLinCard.Side = "Frodo" AndAlso Not c.MyCard)
            Dim burdens = oppFrodo.Controls.OfType(Of Token)().Count()
            a.pnlTable.Controls.OfType(Of ctrlCard)().Single(Function(c) c.MelvoLinCard.Side = "Frodo" AndAlso c.MyCard).mnuBurden.PerformClick()
            Assert.True(Ui.WaitFor(Function() oppFrodo.Controls.OfType(Of Token)().Count() = burdens + 1))
        End Sub)
    End Sub

    <Fact>
    Public Sub ANameThatIsNotAPlainFileNameIsDropped()
        ' A bare server named Peer sends raw SAVE@ and LOADME@ actions whose names hold path
        ' parts; none may raise a dialog or write a file, and the connection must stay up.
        Dim server = NetworkTests.StartServer("Peer")
        Dim main = StartupTests.OpenMain()
        Try
            Using New Ui(Ui.Press("Connect"))
                main.mnuConn.PerformClick()
            End Using
            Assert.True(Ui.WaitFor(Function() main.Connected))
            Dim dialogs As New Ui(Ui.Close)
            Using dialogs
                For Each name In {"../evil", "..", "sub/evil"}
                    server.BroadCast("ACTION", "SAVE@" & name)
                    server.BroadCast("ACTION", "LOADME@" & name)
                Next
                ' The chat line is sent last and is waited on as a marker for the actions sent
                ' before it.
                server.BroadCast("CHAT", "done")
                Assert.True(Ui.WaitFor(Function() main.ctrlChat.rtfChat.Text.Contains("Peer:done")))
            End Using
            Assert.Empty(dialogs.Texts)
            ' A file named evil.sds in the program folder would mean "../evil" had escaped the
            ' save folder.
            Assert.False(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "evil.sds")))
            Assert.True(main.Connected)
        Finally
            server.StopServer()
            main.Close()
        End Try
    End Sub
End Class
