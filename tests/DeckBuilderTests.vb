Imports System.IO
Imports System.Windows.Forms
Imports LanriTo
Imports Xunit

''' <summary>
''' Exercises the deck builder window: filtering and searching the card list, adding and removing
''' cards within their copy and site limits, saving as deck, XML or HTML, reopening and merging
''' decks, the unsaved marker in the title, and the card picture viewer. Each test gets a newly
''' shown form and the MelvoLinDeckBuilder read from its oDeckBuilder field. Cards are added and
''' removed the way a user would: select an ID, then raise the list's double-click. Tests that
''' expect message boxes or file dialogs list, in order, the answers to the dialogs their actions
''' open.
''' </summary>
Public Class DeckBuilderTests
    Private ReadOnly form As DeckBuilder
    Private ReadOnly b As MelvoLinDeckBuilder
    ''' <summary>
    ''' A new folder under the temp path for each instance, so decks saved by different tests do not
    ''' clash.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "decks" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
        Using New Ui()
            form = New DeckBuilder
            form.Show()
        End Using
        b = CType(Ui.Field(form, "oDeckBuilder"), MelvoLinDeckBuilder)
    End Sub

    ''' <summary>
    ''' Closes a form that holds unsaved changes and answers the save prompt with Cancel. It then
    ''' checks that this prompt, with this exact text, was the only dialog shown.
    ''' </summary>
    Private Sub CloseUnsaved()
        Dim ui As New Ui(Ui.Press("Cancel"))
        Using ui
            form.Close()
        End Using
        Assert.Equal({"Deck is not saved. Do you want to save now?"}, ui.Texts)
    End Sub

    ''' <summary>
    ''' The filters apply as soon as a control changes, so this count can be read right after each
    ''' assignment.
    ''' </summary>
    Private ReadOnly Property Shown As Integer
        Get
            Return b.lstCards.Items.Count
        End Get
    End Property

    ''' <summary>
    ''' Repeating an ID adds another copy.
    ''' </summary>
    Private Sub Add(ByVal ParamArray ids() As String)
        For Each id In ids
            b.lstCards.SelectedValue = id
            Ui.Raise(b.lstCards, "OnDoubleClick", EventArgs.Empty)
        Next
    End Sub

    ''' <summary>
    ''' One double-click on a deck list entry removes one copy, as the 4x to 3x check below shows.
    ''' </summary>
    Private Sub Remove(ByVal list As ListBox, ByVal id As String)
        list.SelectedValue = id
        Ui.Raise(list, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Returns the entries as displayed, such as 4x Dwarven Axeman, rather than the bound objects.
    ''' </summary>
    Private Function Lines(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(o) list.GetItemText(o)).ToArray()
    End Function

    ''' <summary>
    ''' Sixteen IDs at four copies each give 64 draw cards, followed by nine different sites.
    ''' </summary>
    Private Sub BuildLegalDeck()
        For Each id In {"1_1", "1_2", "1_3", "1_4", "1_5", "1_6", "2_1", "2_2", "1_10", "1_11", "1_12", "1_13", "1_14", "2_10", "2_11", "4_10"}
            Add(id, id, id, id)
        Next
        Add("1_20", "1_21", "1_22", "1_23", "1_24", "1_25", "2_26", "2_27", "4_28")
    End Sub

    <Fact>
    Public Sub CardListLoadsAndEachFilterAndSearchNarrowsIt()
        ' The unfiltered list shows 32 entries. Side index 1 gives 9, index 3 gives 10, and index
        ' 0 gives 30.
        Assert.Equal(32, Shown)
        b.cboSide.SelectedIndex = 1
        Assert.Equal(9, Shown)
        b.cboSide.SelectedIndex = 3
        Assert.Equal(10, Shown)
        b.cboSide.SelectedIndex = 0
        Assert.Equal(30, Shown)
        b.cboCulture.SelectedValue = "Moria"
        Assert.Equal(2, Shown)
        b.cboCulture.SelectedValue = "All"
        Assert.Equal(30, Shown)
        ' Unticking Minion drops five of the 30, and ticking it again restores them.
        b.lstCardTypes.SetItemChecked(b.lstCardTypes.Items.IndexOf("Minion"), False)
        Assert.Equal(25, Shown)
        b.lstCardTypes.SetItemChecked(b.lstCardTypes.Items.IndexOf("Minion"), True)
        b.cboFormat.SelectedIndex = 2
        Assert.Equal(4, Shown)
        b.cboFormat.SelectedIndex = 0
        Assert.Equal(30, Shown)

        b.txtFind.Text = "frodo"
        Assert.Equal(2, Shown)
        ' Wildcards and brackets typed in a search box match themselves.
        b.txtFind.Text = "a*b ["
        Assert.Equal(0, Shown)
        b.txtFind.Text = ""
        b.txtSearchText.Text = "burden"
        Assert.Equal(4, Shown)
        b.txtSearchText.Text = ""
        ' Each numeric box filters on its own stat. It is cleared before the next box is tried, so
        ' the boxes do not narrow each other.
        b.txtSearchTwilight.Text = "10"
        Assert.Equal(1, Shown)
        b.txtSearchTwilight.Text = ""
        b.txtSearchStrength.Text = "15"
        Assert.Equal(1, Shown)
        b.txtSearchStrength.Text = ""
        b.txtSearchVitality.Text = "4"
        Assert.Equal(4, Shown)
        b.txtSearchVitality.Text = ""
        b.txtSearchSN.Text = "9"
        Assert.Equal(1, Shown)
        b.txtSearchSN.Text = ""

        b.cboCulture.SelectedValue = "Shire"
        b.txtFind.Text = "Weary"
        Assert.Equal(1, Shown)
        b.cboCulture.SelectedValue = "Elven"
        Assert.Equal(1, Shown)
        ' Without Combine, Elven still shows one card for Weary. With Combine ticked the same pair
        ' shows none, while Shire with Weary shows one, so Combine makes a card meet both
        ' conditions.
        b.chkCombine.Checked = True
        Assert.Equal(0, Shown)
        b.cboCulture.SelectedValue = "Shire"
        Assert.Equal(1, Shown)
        form.Close()
    End Sub

    <Fact>
    Public Sub CombineAfterACardTypeFilterKeepsItsOrsTogether()
        ' Combine must join the name search to the ticked card types as one group of alternatives.
        ' Only these three names pass, in list order.
        b.lstCardTypes.SetItemChecked(b.lstCardTypes.Items.IndexOf("Companion"), False)
        b.chkCombine.Checked = True
        b.txtFind.Text = "an"
        Assert.Equal({"Woodland Blessing", "White Hand Tracker", "Shadowed Horseman"}, Lines(b.lstCards))
        form.Close()
    End Sub

    <Fact>
    Public Sub AddingCountsCopiesUpToFourAndRefusesFrodoRingATenthOrDuplicateSiteAndRemovingLowersIt()
        ' A Frodo card and a Ring card are not added to the fellowship list.
        Add("2_90", "1_95")
        Assert.Empty(b.lstFellowShip.Items)
        ' Five tries at 1_1 stop at four copies. 1_10 and 1_11 go to the Shadow list, whose label
        ' counts 2.
        Add("1_1", "1_1", "1_1", "1_1", "1_1", "1_10", "1_11")
        Assert.Equal({"4x Dwarven Axeman"}, Lines(b.lstFellowShip))
        Assert.Equal("4", b.lblFellowShip.Text)
        Assert.Equal("2", b.lblShadow.Text)
        Add("1_20", "1_21", "1_22", "1_23", "1_24", "1_25", "2_26", "2_27", "4_28")
        ' Nine sites fill the limit. A tenth site (2_29) and a repeat of 1_20 each raise a message
        ' box, which is closed, and neither card is added.
        Dim ui As New Ui(Ui.Close, Ui.Close)
        Using ui
            Add("2_29", "1_20")
        End Using
        Assert.Equal({"You cannot have more than 9 sites, please remove one before adding any more",
                      "Duplicate Sites are not allowed, please choose another"}, ui.Texts)
        Assert.Equal(9, b.lstSites.Items.Count)

        ' Each double-click removes one copy, and that side's count label follows it.
        Remove(b.lstFellowShip, "1_1")
        Assert.Equal({"3x Dwarven Axeman"}, Lines(b.lstFellowShip))
        Assert.Equal("3", b.lblFellowShip.Text)
        Remove(b.lstShadow, "1_10")
        Assert.Equal({"1x Moria Skirmisher"}, Lines(b.lstShadow))
        Assert.Equal("1", b.lblShadow.Text)
        Remove(b.lstSites, "1_20")
        Assert.Equal(8, b.lstSites.Items.Count)
        CloseUnsaved()
    End Sub

    <Fact>
    Public Sub SaveAsAsksForAnIllegalDeckAndKeepsRingFrodoAndNotesThatOpenRestores()
        Add("1_1")
        Dim deck = Path.Combine(dir, "small.dck")
        ' First Save As: the illegal-deck warning is cancelled. Second: the warning gets OK and
        ' the file dialog is closed, so nothing is written. Third: the warning gets OK and a path
        ' is chosen.
        Dim ui As New Ui(Ui.Press("Cancel"), Ui.Press("OK"), Ui.Close, Ui.Press("OK"), Ui.ChooseFile(b.dlgSave, deck))
        Using ui
            form.mnuSaveAs.PerformClick()
            form.mnuSaveAs.PerformClick()
            Assert.False(File.Exists(deck))
            Assert.Equal("DeckBuilder - No name(*)", form.Text)
            ' A Ring and Frodo other than the defaults are picked, so the saved file and the
            ' reopened deck can show them.
            b.cboRing.SelectedValue = "2_95"
            b.cboFrodo.SelectedValue = "2_90"
            form.mnuSaveAs.PerformClick()
        End Using
        Assert.StartsWith("Your deck is Illegal for play.", ui.Texts(0))
        Assert.Equal("DeckBuilder - small", form.Text)
        ' The notes window is filled and closed. Save then writes to the known path after only the
        ' illegal warning is answered.
        Using New Ui(Sub(f)
                         CType(f, Notes).txtNotes.Text = "Play the Axeman early"
                         f.Close()
                     End Sub, Ui.Press("OK"))
            form.mnuNotes.PerformClick()
            form.mnuSave.PerformClick()
        End Using
        Dim saved = File.ReadAllText(deck)
        Assert.Contains("<DeckNotes>Play the Axeman early</DeckNotes>", saved)
        Assert.Contains("<ID>2_95</ID>", saved)
        Assert.Contains("<Side>Frodo</Side>", saved)

        ' New empties the lists, sets the count to 0, marks the title unsaved and puts the Ring
        ' back to 1_95.
        form.mnuNew.PerformClick()
        Assert.Empty(b.lstFellowShip.Items)
        Assert.Equal("0", b.lblFellowShip.Text)
        Assert.Equal("DeckBuilder - No name(*)", form.Text)
        Assert.Equal("1_95", b.cboRing.SelectedValue)
        Using New Ui(Ui.ChooseFile(b.dlgOpen, deck))
            form.mnuOpen.PerformClick()
        End Using
        Assert.Equal({"1x Dwarven Axeman"}, Lines(b.lstFellowShip))
        Assert.Equal("2_95", b.cboRing.SelectedValue)
        Assert.Equal("2_90", b.cboFrodo.SelectedValue)
        ' The reopened deck shows its file name in the title together with the (*) marker.
        Assert.Equal("DeckBuilder - small(*)", form.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub SaveAsWritesXmlAndHtmlAndAddMergesAnotherDeck()
        BuildLegalDeck()
        Dim xml = Path.Combine(dir, "full.xml"), htm = Path.Combine(dir, "full.htm")
        Using New Ui(Ui.ChooseFile(b.dlgSave, xml), Ui.ChooseFile(b.dlgSave, htm))
            form.mnuSaveAs.PerformClick()
            ' The first save, to full.xml, produces XML with the dialog's current filter. Filter
            ' index 3 makes the second save produce HTML.
            b.dlgSave.FilterIndex = 3
            form.mnuSaveAs.PerformClick()
        End Using
        Assert.Contains("<Name>Dwarven Axeman</Name>", File.ReadAllText(xml))
        ' Whitespace before each tag is collapsed so the row check does not depend on indentation.
        Dim html = System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(htm), "\s+<", "<")
        Assert.Contains("<td>4x</td><td>Dwarven Axeman</td>", html)
        Assert.Contains("<h2>Site</h2>", html)

        form.mnuNew.PerformClick()
        Add("1_2", "2_29")
        Using New Ui(Ui.ChooseFile(b.dlgOpen, xml))
            form.mnuAdd.PerformClick()
        End Using
        Assert.Contains("1x Elven Archer", Lines(b.lstFellowShip))
        Assert.Contains("4x Dwarven Axeman", Lines(b.lstFellowShip))
        Assert.Equal("29", b.lblFellowShip.Text)
        ' The merged site list holds 2_29 and the nine saved sites, ten in all.
        Assert.Equal(10, b.lstSites.Items.Count)
        CloseUnsaved()
    End Sub

    <Fact>
    Public Sub RemovingACardOrAddingADeckMarksItUnsavedAndACancelledSaveAsWritesNothing()
        Dim deck = GameTests.MakeDeck()
        Using New Ui(Ui.ChooseFile(b.dlgOpen, deck))
            form.mnuOpen.PerformClick()
        End Using
        ' The deck from MakeDeck saves with no dialog at all. Removing a site then brings up the
        ' warning on Save As.
        form.mnuSave.PerformClick()
        Dim saved = File.ReadAllText(deck)
        Remove(b.lstSites, "1_20")
        Assert.EndsWith("(*)", form.Text)
        Using New Ui(Ui.Press("OK"), Ui.Close)
            form.mnuSaveAs.PerformClick()
        End Using
        ' Closing the file dialog after the warning leaves the file exactly as it was and keeps
        ' the marker.
        Assert.Equal(saved, File.ReadAllText(deck))
        Assert.EndsWith("(*)", form.Text)
        Using New Ui(Ui.Press("OK"))
            form.mnuSave.PerformClick()
        End Using
        Assert.False(form.Text.EndsWith("(*)"))
        ' Merging the same deck again leaves nine sites: the eight kept plus the removed 1_20. The
        ' deck is still marked unsaved.
        Using New Ui(Ui.ChooseFile(b.dlgOpen, GameTests.MakeDeck()))
            form.mnuAdd.PerformClick()
        End Using
        Assert.Equal(9, b.lstSites.Items.Count)
        Assert.EndsWith("(*)", form.Text)
        CloseUnsaved()
    End Sub

    <Fact>
    Public Sub ViewCardShowsTheLocalPictureOrDownloadsAndKeepsIt()
        Dim kept = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", "cards", "1_2.jpg")
        ' The 1_2 picture is deleted so selecting it must download it, while 1_1 is shown from the
        ' local images folder.
        File.Delete(kept)
        form.mnuVCard.PerformClick()
        b.lstCards.SelectedValue = "1_1"
        Dim pic = CType(b.CardPic, CardPic)
        Assert.NotNull(pic.picCard.Image)
        b.lstCards.SelectedValue = "1_2"
        Assert.True(Ui.WaitFor(Function() pic.stpMain.Text = "Download Complete"), pic.stpMain.Text)
        Assert.NotNull(pic.picCard.Image)
        Assert.True(File.Exists(kept))
        ' F5 in the picture window closes the viewer and unchecks the menu. After that, selecting
        ' a card opens no viewer, and toggling the menu on and off leaves none.
        Ui.Raise(pic, "OnKeyDown", New KeyEventArgs(Keys.F5))
        Assert.False(form.mnuVCard.Checked)
        b.lstCards.SelectedValue = "1_1"
        Assert.Null(b.CardPic)
        form.mnuVCard.PerformClick()
        form.mnuVCard.PerformClick()
        Assert.Null(b.CardPic)
        form.Close()
    End Sub
End Class
