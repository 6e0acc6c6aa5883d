' Implements a deck-building user control. LoadDatabase reads the card catalog XML into a DataSet,
' SetFormState binds the catalog and deck views to the lists and combos, and the filter controls
' build a DataView RowFilter through SetCardFilter. Double-clicking adds or removes cards, and
' each edit updates both oDeck, the object XmlSerializer writes and reads, and dtDeck, the table
' the deck lists display, so the two must change together. Saving writes XML and can then turn
' that XML file into HTML with an XSLT stylesheet, so the XML has to be written first. The flags
' mbLoading, mbFilter and mbClearExpan are shared by the event handlers and keep them quiet while
' the code itself changes the controls.
Option Strict On

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Xsl
Imports System.ComponentModel

''' <summary>
''' The host learns of changes through three events: DeckNameChanged after a name is set or cleared,
''' DeckSaved after edits and saves, and CardPicClosing when the picture window is closed by the
''' user.
''' </summary>
Public Class MelvoLinDeckBuilder
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' The deck object that is serialized to and from disk; AddCard, RemoveCard, AddCardsToDeck and
    ''' FillDeckTable each keep it in step with the rows of dtDeck.
    ''' </summary>
    Private oDeck As New Deck
    ''' <summary>
    ''' The catalog DataSet; its Cards table is what every lookup by ID in this control queries with
    ''' Select.
    ''' </summary>
    Private dsDB As DataSet
    Private dtCards As DataTable
    Private dtCult As DataTable
    ''' <summary>
    ''' Display table of the deck being built, created by CreateDeckTable; dtvFellow, dtvShadow and
    ''' dtvSites are filtered views over it.
    ''' </summary>
    Private dtDeck As DataTable
    Private dtvRings As DataView
    Private dtvFrodo As DataView
    ''' <summary>
    ''' The catalog view shown in lstCards; SetCardFilter replaces its RowFilter on every filter
    ''' change.
    ''' </summary>
    Private dtvCards As DataView
    Private dtvFellow As DataView
    Private dtvShadow As DataView
    Private dtvSites As DataView
    ''' <summary>
    ''' Fragments that SetCardFilter joins with AND; an empty string adds no clause, and sCulture =
    ''' "All" means no culture clause.
    ''' </summary>
    Private sSideF As String = "", sCardTypeF As String = "", sCulture As String = "All", sExpansionF As String = "" 'used to create combined filters
    Private msCardUrl As String = ""
    ''' <summary>
    ''' _DeckPath is the full file path and _DeckName its file name without the extension; an empty
    ''' _DeckName means the deck has no file yet, which the save, print and HTML paths test for.
    ''' </summary>
    Private _DeckName As String = "", _DeckPath As String = "", _HtmlPath As String = "" 'path and deckname used by other modules
    ''' <summary>
    ''' While False, the filter handlers leave the filter strings and the RowFilter alone; it stays
    ''' False through loading and is dropped while cboFormat unchecks every expansion.
    ''' </summary>
    Private mbFilter As Boolean 'used to help filter clutter
    Private mbLoading As Boolean 'used to help filter clutter
    ''' <summary>
    ''' While True, lstExpansions_ItemCheck returns at once, so the format handler can uncheck items
    ''' without the one-item guard re-checking the last one.
    ''' </summary>
    Private mbClearExpan As Boolean 'used to help filter clutter
    ''' <summary>
    ''' Whether the card picture window should be open; SetShownCard opens or closes the window to
    ''' match it.
    ''' </summary>
    Private mbShowCard As Boolean
    ''' <summary>
    ''' Set by GetSavePath when the third filter of the save dialog is picked; only the Save As path
    ''' of CheckSaveDeck reads it and sets it back to False.
    ''' </summary>
    Private bSaveHtml As Boolean
    ''' <summary>
    ''' Holds the last value passed out through the DeckSaved event.
    ''' </summary>
    Private mbDeckSaved As Boolean

    Public Event DeckNameChanged(ByVal DeckName As String)
    Public Event DeckSaved(ByVal Saved As Boolean)
    Public Event CardPicClosing()

#Region " DeckBuilder Main Loader "
    ''' <summary>
    ''' mbLoading makes SetCardDescription ignore the selection events that binding raises. mbFilter
    ''' is still False here, so checking every type and expansion in SetFormState builds no filter,
    ''' and the catalog starts with an empty RowFilter showing all cards.
    ''' </summary>
    Private Sub DeckBuilder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mbLoading = True
        LoadDatabase()
        SetFormState()
        mbLoading = False
        mbFilter = True
        ' Moving to index 1 and then back to 0 forces a SelectedIndexChanged after mbLoading is
        ' cleared, so the first catalog card's description is shown; setting 0 alone would raise
        ' no event if 0 were already selected.
        lstCards.SelectedIndex = 1
        lstCards.SelectedIndex = 0
    End Sub
#End Region

#Region " Properties "

    ''' <summary>
    ''' Returns the open picture window, or Nothing while it is closed.
    ''' </summary>
    Public ReadOnly Property CardPic() As Form
        Get
            CardPic = mfCardPic
        End Get
    End Property

    Private WithEvents mfCardPic As CardPic
    Public ReadOnly Property DeckName() As String
        Get
            Return _DeckName
        End Get
    End Property

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Returns True only when the dialog ends with OK; only then are the path and name taken from
    ''' the chosen file and DeckNameChanged raised. bSaveHtml is set here but never cleared here.
    ''' </summary>
    Private Function GetSavePath() As Boolean
        Dim dlgResult As DialogResult = dlgSave.ShowDialog(Me)
        If dlgResult = DialogResult.OK Then
            GetDeckNameAndPath(dlgSave.FileName)
            If dlgSave.FilterIndex = 3 Then bSaveHtml = True
            OnDeckNameChanged()
        End If
        Return dlgResult = DialogResult.OK
    End Function
    ''' <summary>
    ''' The name runs from after the last directory separator to the last dot:
    ''' "C:\decks\my.deck.xml" gives "my.deck". If the path has no dot after the separator the
    ''' length goes negative, Substring throws, and the error box is shown with _DeckPath already
    ''' replaced and _DeckName left at its old value.
    ''' </summary>
    Private Sub GetDeckNameAndPath(ByVal FullPath As String)
        Try
            Dim iStartPos As Integer
            _DeckPath = FullPath
            iStartPos = FullPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar) + 1
            _DeckName = FullPath.Substring(iStartPos, FullPath.LastIndexOf(".") - iStartPos)
        Catch ex As Exception
            MessageBox.Show("Invalid Path or Filename", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the deck XML already written at _DeckPath and writes the result of the stylesheet at
    ''' XmlSettings.TransformPath to _HtmlPath; CheckSaveDeck calls SaveXMLDeck first so the file
    ''' read here holds the current deck.
    ''' </summary>
    Private Sub SaveHTMLDeck()
        Dim isrInputData As FileStream
        Dim isrOutputData As FileStream
        If _DeckName <> "" Then
            Try
                isrInputData = New FileStream(_DeckPath, FileMode.Open)
                _HtmlPath = _DeckPath
                ' Takes four characters from the last dot, so "C:\d\x.xml" gives ".xml" and
                ' _HtmlPath becomes "C:\d\x.htm"; a path already ending in ".htm" is kept as it
                ' is.
                Dim ext As String = _DeckPath.Substring(_DeckPath.LastIndexOf("."), 4)
                If ext <> ".htm" Then _HtmlPath = _HtmlPath.Replace(ext, ".htm")
                Dim xdInputDoc As New XmlDocument()
                Dim xslTransform As New XslTransform()
                xdInputDoc.PreserveWhitespace = True
                ' With no resolver, loading the deck does not fetch external DTDs or entities.
                xdInputDoc.XmlResolver = Nothing
                xdInputDoc.Load(isrInputData)
                xslTransform.Load(XmlSettings.TransformPath)
                isrOutputData = New FileStream(_HtmlPath, FileMode.Create)
                xslTransform.Transform(xdInputDoc, Nothing, isrOutputData)
            Catch exp As Exception
                MessageBox.Show(exp.Message)
                ' Exit Sub still runs the Finally block, so whichever streams were opened are
                ' closed.
                Exit Sub
            Finally
                ' If opening the input failed the output stream was never created and is still
                ' Nothing, hence each stream is checked on its own.
                If Not isrInputData Is Nothing Then isrInputData.Close()
                If Not isrOutputData Is Nothing Then isrOutputData.Close()
            End Try
        Else
            SaveXMLDeck()
        End If
    End Sub
    ''' <summary>
    ''' Writes oDeck as XML to _DeckPath. A path chosen with the ".htm" extension is switched to
    ''' ".xml" ("x.htm" becomes "x.xml") and kept, so later saves and SaveHTMLDeck use the XML file.
    ''' Nothing is written while _DeckName is empty.
    ''' </summary>
    Private Sub SaveXMLDeck()
        Dim fsOutputData As FileStream

        If _DeckName <> "" Then
            Dim ext As String = _DeckPath.Substring(_DeckPath.LastIndexOf("."), 4)
            If ext = ".htm" Then _DeckPath = _DeckPath.Replace(ext, ".xml")
            ' Frodo and Ring are chosen in combos rather than added through the lists, so their
            ' entries are refreshed from the current selections just before writing.
            AddFrodoAndRing()
            Try
                Dim emptyNamespace As New XmlSerializerNamespaces()
                ' An empty prefix mapped to an empty namespace keeps the default xsi and xsd
                ' namespace declarations off the root element.
                emptyNamespace.Add("", "")
                ' FileMode.Create truncates an existing file, so the previous contents are
                ' replaced.
                fsOutputData = New FileStream(_DeckPath, FileMode.Create)
                Dim xsSave As New XmlSerializer(GetType(Deck))
                xsSave.Serialize(fsOutputData, oDeck, emptyNamespace)
            Catch exp As Exception
                MessageBox.Show(exp.Message)
                Exit Sub
            Finally
                If Not fsOutputData Is Nothing Then fsOutputData.Close()
            End Try
        End If
    End Sub

    'Loads data from database file
    Private Sub LoadDatabase()
        dsDB = New DataSet("DataBase")
        ' The file is expected to hold tables named Cards and Cult; every view below is built on
        ' them.
        dsDB.ReadXml(XmlSettings.DbPath)
        dtCards = dsDB.Tables("Cards")
        dtCult = dsDB.Tables("Cult")
        dtCult.DefaultView.Sort = "Name ASC"

        ' Ring and Frodo choices are fixed views of the catalog feeding the two combos, apart from
        ' the filtered view in lstCards.
        dtvRings = New DataView(dtCards, "Culture='One Ring'", "", DataViewRowState.CurrentRows)
        dtvFrodo = New DataView(dtCards, "Side='Frodo'", "", DataViewRowState.CurrentRows)
        dtvCards = New DataView(dtCards, "", "Culture,CardType,Tittle,Text,Keywords,Strength,Vitality,Twilight,Signet_SiteNumber", DataViewRowState.CurrentRows)

        ' dtDeck must exist before the three deck views below are built on it.
        CreateDeckTable()

        ' The deck views match the side names FellowShip, Shadow and Site, while the catalog uses
        ' letters; rows of other sides, such as Frodo and Ring entries, stay in dtDeck but appear
        ' in no list.
        dtvFellow = New DataView(dtDeck, "Side='FellowShip'", "CardType,Name", DataViewRowState.CurrentRows)
        dtvShadow = New DataView(dtDeck, "Side='Shadow'", "CardType,Name", DataViewRowState.CurrentRows)
        dtvSites = New DataView(dtDeck, "Side='Site'", "CardType,Name", DataViewRowState.CurrentRows)
    End Sub
    'Sets initial form state on load
    Private Sub SetFormState()
        ' Each combo and list shows DisplayMember and reports the card ID as SelectedValue; the ID
        ' is what SetCardDescription and the add and remove paths look up.
        cboRing.DataSource = dtvRings
        cboRing.ValueMember = "ID"
        cboRing.DisplayMember = "Tittle"

        cboFrodo.DataSource = dtvFrodo
        cboFrodo.ValueMember = "ID"
        cboFrodo.DisplayMember = "Tittle"

        cboCulture.DataSource = dtCult
        cboCulture.ValueMember = "Name"
        cboCulture.DisplayMember = "Name"

        lstFellowShip.DataSource = dtvFellow
        lstFellowShip.ValueMember = "ID"
        lstFellowShip.DisplayMember = "Display"

        lstShadow.DataSource = dtvShadow
        lstShadow.ValueMember = "ID"
        lstShadow.DisplayMember = "Display"

        lstSites.DataSource = dtvSites
        lstSites.ValueMember = "ID"
        lstSites.DisplayMember = "Name"

        lstCards.DataSource = dtvCards
        lstCards.ValueMember = "ID"
        lstCards.DisplayMember = "Tittle"

        ' Runs while mbFilter is False, so these selections and the checks below leave the filter
        ' strings empty, which restricts nothing.
        cboFormat.SelectedIndex = 0
        cboSide.SelectedIndex = 0
        cboRing.SelectedIndex = 0
        cboFrodo.SelectedIndex = 0
        cboCulture.SelectedIndex = 0
        Dim i As Integer
        For i = 0 To lstCardTypes.Items.Count - 1
            lstCardTypes.SetItemChecked(i, True)
        Next
        For i = 0 To lstExpansions.Items.Count - 1
            lstExpansions.SetItemChecked(i, True)
        Next
    End Sub

    ''' <summary>
    ''' ID is the primary key, so adding a second row with the same ID throws; AddCardsToDeck relies
    ''' on that to skip cards already present. Display is computed from the row, e.g. Quant 3 and
    ''' Name "Card" give "3x Card", which the Fellowship and Shadow lists show; the Sites list shows
    ''' Name.
    ''' </summary>
    Private Sub CreateDeckTable()

        dtDeck = New DataTable("Deck")
        Dim dcDisp As DataColumn
        Dim dcCode As New DataColumn("ID", GetType(String))

        dcCode.Unique = True
        dtDeck.Columns.Add(dcCode)
        dtDeck.PrimaryKey = New DataColumn() {dtDeck.Columns("ID")}
        dtDeck.Columns.Add(New DataColumn("Quant", GetType(Integer)))
        dtDeck.Columns.Add(New DataColumn("Name", GetType(String)))
        dtDeck.Columns.Add(New DataColumn("Side", GetType(String)))
        dtDeck.Columns.Add(New DataColumn("CardType", GetType(String)))

        dcDisp = New DataColumn("Display", GetType(String))
        dcDisp.Expression = "Quant+'x '+Name"
        dtDeck.Columns.Add(dcDisp)

    End Sub
    ''' <summary>
    ''' Rebuilds the whole table from oDeck after a deck is opened, and moves the Frodo and Ring
    ''' combos to the entries found in it. AcceptChanges leaves the rows unchanged, and GetCardCount
    ''' refreshes the labels from the new deck.
    ''' </summary>
    Private Sub FillDeckTable()
        If dtDeck.Rows.Count > 0 Then dtDeck.Clear()
        Dim dcNew As DataRow
        Dim deckCard As DeckCard
        For Each deckCard In oDeck.Cards

            dcNew = dtDeck.NewRow
            dcNew("ID") = deckCard.ID
            dcNew("Quant") = deckCard.Quantity
            dcNew("Name") = deckCard.Name
            dcNew("Side") = deckCard.Side
            dcNew("CardType") = deckCard.CardType
            If deckCard.Side = eSide.Frodo Then
                cboFrodo.SelectedValue = deckCard.ID
            End If
            If deckCard.Side = eSide.Ring Then
                cboRing.SelectedValue = deckCard.ID
            End If
            dtDeck.Rows.Add(dcNew)

        Next
        dtDeck.AcceptChanges()
        GetCardCount()
    End Sub

    ''' <summary>
    ''' Resets the deck to an empty, unnamed state; DeckNameChanged is raised with an empty name so
    ''' the host can clear its title.
    ''' </summary>
    Private Sub ClearDeck()
        _DeckName = ""
        _DeckPath = ""
        _HtmlPath = ""
        oDeck = New Deck
        dtDeck.Clear()
        cboFrodo.SelectedIndex = 0
        cboRing.SelectedIndex = 0
        GetCardCount()
        OnDeckNameChanged()
    End Sub
    ''' <summary>
    ''' DeckIsValid later compares these label texts, so they must be refreshed after each change to
    ''' oDeck.
    ''' </summary>
    Private Sub GetCardCount()
        lblFellowShip.Text = oDeck.FellowShip.ToString
        lblShadow.Text = oDeck.Shadow.ToString
    End Sub
    ''' <summary>
    ''' Existing Frodo and Ring entries are collected in a first pass and removed in a second,
    ''' because removing from the collection inside its own For Each would break the enumeration;
    ''' one entry of each is then added from the combos.
    ''' </summary>
    Private Sub AddFrodoAndRing()
        Dim deckCard As DeckCard
        Dim drv As DataRowView
        Dim frodoRingCards As New DeckCardCollection
        For Each deckCard In oDeck.Cards
            If deckCard.Side = eSide.Frodo Or deckCard.Side = eSide.Ring Then
                frodoRingCards.Add(deckCard)
            End If
        Next
        For Each deckCard In frodoRingCards
            oDeck.Cards.Remove(deckCard)
        Next

        ' SelectedValue is the ID through ValueMember, while SelectedItem is the bound
        ' DataRowView, used here to read the title.
        deckCard = New DeckCard(cboRing.SelectedValue.ToString)
        drv = DirectCast(cboRing.SelectedItem, DataRowView)
        deckCard.Name = drv("Tittle").ToString
        deckCard.Side = eSide.Ring
        oDeck.Cards.Add(deckCard)

        deckCard = New DeckCard(cboFrodo.SelectedValue.ToString)
        drv = DirectCast(cboFrodo.SelectedItem, DataRowView)
        deckCard.Name = drv("Tittle").ToString
        deckCard.Side = eSide.Frodo
        oDeck.Cards.Add(deckCard)
    End Sub

    ''' <summary>
    ''' Three rules are checked through the labels and the site list: equal FellowShip and Shadow
    ''' counts, at least 30 FellowShip cards and exactly 9 sites. For instance 30, 30 and 9 sites
    ''' passes; 31 against 30 fails and asks the user, and OK still allows the save.
    ''' </summary>
    Private Function DeckIsValid() As Boolean
        Dim bValid As Boolean = True
        If lblFellowShip.Text <> lblShadow.Text Then bValid = False
        If Convert.ToInt32(lblFellowShip.Text) < 30 Then bValid = False
        If lstSites.Items.Count <> 9 Then bValid = False
        If Not bValid Then
            Dim d As DialogResult
            d = MessageBox.Show("Your deck is Illegal for play." & vbCrLf & "Are you sure you want to save?", Application.ProductName, MessageBoxButtons.OKCancel)
            If d = DialogResult.OK Then
                Return True
            Else : Return False
            End If
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Looks up each site in the deck in the catalog by ID and compares its Signet_SiteNumber with
    ''' the argument; on the first match it removes that site from dtDeck and oDeck and returns its
    ''' ID, returning "" when no site matches. It returns right after the removal, so the loop never
    ''' continues over the changed list.
    ''' </summary>
    Private Function CheckSiteNumber(ByVal SiteNumber As String) As String
        Dim i As Integer
        Dim sID As String
        Dim drCheck() As DataRow
        Dim dvSite As DataRowView
        For i = 0 To lstSites.Items.Count - 1
            dvSite = CType(lstSites.Items(i), DataRowView)
            sID = dvSite("ID").ToString
            drCheck = dtCards.Select("ID='" & sID & "'")
            If drCheck(0)("Signet_SiteNumber").ToString = SiteNumber Then
                Dim id As String = dvSite("ID").ToString
                dtDeck.Rows.Remove(dvSite.Row)
                oDeck.Cards.Remove(New DeckCard(id))
                Return id
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Returns "duplicate" when the ID is already in the site list and "ok" otherwise; AddCard
    ''' compares against "ok".
    ''' </summary>
    Private Function CheckSiteDuplicate(ByVal SiteIDPassed As String) As String
        Dim i As Integer
        Dim sID As String
        Dim dvSite As DataRowView
        For i = 0 To lstSites.Items.Count - 1
            dvSite = CType(lstSites.Items(i), DataRowView)
            sID = dvSite("ID").ToString
            If SiteIDPassed = sID Then Return "duplicate"
        Next
        Return "ok"
    End Function

    ''' <summary>
    ''' Called with False after each edit and True after a successful save, so the host can track
    ''' unsaved changes.
    ''' </summary>
    Private Sub SetToSaveDeck(ByVal Saved As Boolean)
        mbDeckSaved = Saved
        RaiseEvent DeckSaved(Saved)
    End Sub

#End Region

#Region " Filter Events "

    ''' <summary>
    ''' All expansions are first unchecked with mbFilter off and mbClearExpan on, so ItemCheck
    ''' neither forces one to stay checked nor rebuilds the filter for each. The format's set is
    ''' then checked with mbFilter on, and each check rebuilds sExpansionF. Since the ID is index
    ''' plus one, format 3 checks indexes 6, 7 and 9, giving ExpanID 7, 8 and 10.
    ''' </summary>
    Private Sub cboFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFormat.SelectedIndexChanged
        Dim i As Integer
        If mbFilter Then
            'clear all filters before filtering by format, make sure combinations are not messed up
            For i = 0 To lstExpansions.Items.Count - 1
                mbFilter = False
                mbClearExpan = True
                lstExpansions.SetItemChecked(i, False)
                mbClearExpan = False
                mbFilter = True
            Next
            Select Case cboFormat.SelectedIndex
                Case 0 'opens all
                    For i = 0 To lstExpansions.Items.Count - 1
                        lstExpansions.SetItemChecked(i, True)
                    Next
                Case 1 'fellowship of the ring
                    For i = 0 To 2
                        lstExpansions.SetItemChecked(i, True)
                    Next
                Case 2 'two towers
                    For i = 3 To 5
                        lstExpansions.SetItemChecked(i, True)
                    Next
                Case 3 'return of the king
                    For i = 6 To 7
                        lstExpansions.SetItemChecked(i, True)
                    Next
                    lstExpansions.SetItemChecked(9, True)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the state changes, so the item being toggled is read from e.NewValue
    ''' and the others from GetItemChecked. When one item is checked, NewValue is forced to Checked
    ''' so the last expansion cannot be cleared. Checked indexes 0 and 2 plus a new check at 4 build
    ''' "ExpanID='1' OR ExpanID='3' OR ExpanID='5' OR ".
    ''' </summary>
    Private Sub lstExpansions_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstExpansions.ItemCheck
        Dim i As Integer
        If mbClearExpan Then Exit Sub
        If lstExpansions.CheckedItems.Count = 1 Then
            e.NewValue = CheckState.Checked
        End If
        If mbFilter Then
            Dim aux As String
            sExpansionF = ""
            For i = 0 To lstExpansions.Items.Count - 1
                If i = e.Index Then
                    If e.NewValue = CheckState.Checked Then
                        sExpansionF += "ExpanID='" & (i + 1) & "' OR "
                    End If
                Else
                    If lstExpansions.GetItemChecked(i) Then
                        sExpansionF += "ExpanID='" & (i + 1) & "' OR "
                    End If
                End If
            Next
            If sExpansionF.Length > 0 Then
                ' Every piece ends in " OR ", so removing the last four characters gives
                ' "ExpanID='1' OR ExpanID='3' OR ExpanID='5'".
                aux = sExpansionF.Substring(sExpansionF.Length - 3)
                If aux = "OR " Then
                    sExpansionF = sExpansionF.Remove(sExpansionF.Length - 4, 4)
                End If
            End If
            SetCardFilter()
        End If
    End Sub
    ''' <summary>
    ''' Same scheme as the expansion handler, with each item's text as the CardType value; there is
    ''' no mbClearExpan check here, so the one-item guard always applies.
    ''' </summary>
    Private Sub lstCardTypes_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCardTypes.ItemCheck
        Dim i As Integer
        If lstCardTypes.CheckedItems.Count = 1 Then
            e.NewValue = CheckState.Checked
        End If
        If mbFilter Then
            Dim aux As String
            sCardTypeF = ""
            For i = 0 To lstCardTypes.Items.Count - 1
                If i = e.Index Then
                    If e.NewValue = CheckState.Checked Then
                        sCardTypeF += "CardType='" & lstCardTypes.Items(i).ToString & "' OR "
                    End If
                Else
                    If lstCardTypes.GetItemChecked(i) Then
                        sCardTypeF += "CardType='" & lstCardTypes.Items(i).ToString & "' OR "
                    End If
                End If
            Next
            If sCardTypeF.Length > 0 Then
                aux = sCardTypeF.Substring(sCardTypeF.Length - 3)
                If aux = "OR " Then
                    sCardTypeF = sCardTypeF.Remove(sCardTypeF.Length - 4, 4)
                End If
            End If
            SetCardFilter()
        End If
    End Sub
    ''' <summary>
    ''' SelectedValue is the culture name; when a culture other than "All" is chosen, SetCardFilter
    ''' uses it instead of the side clause.
    ''' </summary>
    Private Sub cboCulture_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCulture.SelectedIndexChanged
        If mbFilter Then
            sCulture = Convert.ToString(cboCulture.SelectedValue)
            SetCardFilter()
        End If
    End Sub
    ''' <summary>
    ''' Setting the culture to its first entry raises cboCulture's handler, which filters once with
    ''' the old side; the side clause is then replaced and the filter is built again. The letters F,
    ''' S and P match the catalog's Side column, and index 0 only leaves out rows with Side R.
    ''' </summary>
    Private Sub cboSide_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSide.SelectedIndexChanged
        If mbFilter Then
            cboCulture.SelectedIndex = 0
            Select Case cboSide.SelectedIndex
                Case 0 'All
                    sSideF = "Side<>'R'"
                Case 1 'Fellowship
                    sSideF = "Side='F'"
                Case 2 'Shadow
                    sSideF = "Side='S'"
                Case 3 'Sites
                    sSideF = "Side='P'"
            End Select
            SetCardFilter()
        End If
    End Sub

    ''' <summary>
    ''' SetCardFilter writes the cleaned text back into the box; that raises TextChanged again only
    ''' when an apostrophe was removed, and the second pass finds none, so it stops.
    ''' </summary>
    Private Sub txtFind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        SetCardFilter()
    End Sub

    Private Sub txtSearchText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchText.TextChanged
        SetCardFilter()
    End Sub

    Private Sub txtSearchStrength_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchStrength.TextChanged
        SetCardFilter()
    End Sub

    Private Sub txtSearchVitality_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchVitality.TextChanged
        SetCardFilter()
    End Sub

    Private Sub txtSearchTwilight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchTwilight.TextChanged
        SetCardFilter()
    End Sub

    Private Sub txtSearchSN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchSN.TextChanged
        SetCardFilter()
    End Sub

    ''' <summary>
    ''' The text trimmed, with each character that LIKE reads as a wildcard or a bracket put in
    ''' brackets, so that it matches itself: "a*b" gives "a[*]b".
    ''' </summary>
    Private Shared Function LikeText(ByVal Text As String) As String
        Dim sb As New System.Text.StringBuilder
        ' Trimming means spaces around the typed text do not narrow the search.
        For Each ch As Char In Text.Trim()
            If "*%[]".IndexOf(ch) >= 0 Then sb.Append("[" & ch & "]") Else sb.Append(ch)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' With Combine checked, or with every search box blank, the list filters are joined: culture
    ''' or else side, then expansions, then card types, each list of ORs in parentheses, plus the
    ''' six LIKE clauses when Combine is checked. With Combine off and any box filled, only the LIKE
    ''' clauses apply. For example side "Side='F'" and expansions 1 and 2 give "Side='F' AND
    ''' (ExpanID='1' OR ExpanID='2')".
    ''' </summary>
    Private Sub SetCardFilter()
        Dim canAlter As Boolean
        Dim sFilter As String = ""
        canAlter = False
        If chkCombine.Checked Or (Not chkCombine.Checked And txtFind.Text.Trim = "" And txtSearchText.Text.Trim = "" And txtSearchTwilight.Text.Trim = "" And txtSearchStrength.Text.Trim = "" And txtSearchVitality.Text.Trim = "" And txtSearchSN.Text.Trim = "") Then
            ' A chosen culture takes the place of the side clause; both are never used together.
            If sCulture <> "All" Then
                sFilter = "Culture='" & sCulture & "'"
                canAlter = True
            Else
                If sSideF.Length > 0 Then
                    sFilter = sSideF
                    canAlter = True
                End If
            End If
            If sExpansionF.Length > 0 Then
                ' canAlter records that sFilter already holds a clause, so " AND " is put only
                ' between clauses and never at the start.
                If canAlter Then sFilter += " AND "
                sFilter = sFilter + "(" + sExpansionF + ")"
                canAlter = True
            End If
            If sCardTypeF.Length > 0 Then
                ' The card type clause keeps its ORs in parentheses, so they do not bind to an AND.
                If canAlter Then sFilter += " AND "
                sFilter = sFilter + "(" + sCardTypeF + ")"
                canAlter = True
            End If
            If chkCombine.Checked Then
                ' When no list clause was added, canAlter is False and the expression starts
                ' directly with the title clause.
                If canAlter Then sFilter += " AND "
                ' Apostrophes are removed because each value is placed inside '...' in the
                ' RowFilter. The cleaned text is written back into the box, and LikeText makes
                ' its wildcards and brackets match themselves.
                Dim Tittle As String = txtFind.Text.Replace("'", "")
                sFilter = sFilter + "Tittle LIKE '*" + LikeText(Tittle) + "*'"
                txtFind.Text = Tittle

                Dim Text As String = txtSearchText.Text.Replace("'", "")
                sFilter = sFilter + " AND Text LIKE '*" + LikeText(Text) + "*'"
                txtSearchText.Text = Text

                Dim Twilight As String = txtSearchTwilight.Text.Replace("'", "")
                sFilter = sFilter + " AND Twilight LIKE '*" + LikeText(Twilight) + "*'"
                txtSearchTwilight.Text = Twilight

                Dim Strength As String = txtSearchStrength.Text.Replace("'", "")
                sFilter = sFilter + " AND Strength LIKE '*" + LikeText(Strength) + "*'"
                txtSearchStrength.Text = Strength

                Dim Vitality As String = txtSearchVitality.Text.Replace("'", "")
                sFilter = sFilter + " AND Vitality LIKE '*" + LikeText(Vitality) + "*'"
                txtSearchVitality.Text = Vitality

                Dim SigSiteNo As String = txtSearchSN.Text.Replace("'", "")
                sFilter = sFilter + " AND Signet_SiteNumber LIKE '*" + LikeText(SigSiteNo) + "*'"
                txtSearchSN.Text = SigSiteNo
            End If
        Else

            ' A blank box gives the pattern '**', which matches any text, so only the boxes that
            ' hold text narrow the list.
            Dim Tittle As String = txtFind.Text.Replace("'", "")
            sFilter = "Tittle LIKE '*" + LikeText(Tittle) + "*'"
            txtFind.Text = Tittle

            Dim Text As String = txtSearchText.Text.Replace("'", "")
            sFilter = sFilter + " AND Text LIKE '*" + LikeText(Text) + "*'"
            txtSearchText.Text = Text

            Dim Twilight As String = txtSearchTwilight.Text.Replace("'", "")
            sFilter = sFilter + " AND Twilight LIKE '*" + LikeText(Twilight) + "*'"
            txtSearchTwilight.Text = Twilight

            Dim Strength As String = txtSearchStrength.Text.Replace("'", "")
            sFilter = sFilter + " AND Strength LIKE '*" + LikeText(Strength) + "*'"
            txtSearchStrength.Text = Strength

            Dim Vitality As String = txtSearchVitality.Text.Replace("'", "")
            sFilter = sFilter + " AND Vitality LIKE '*" + LikeText(Vitality) + "*'"
            txtSearchVitality.Text = Vitality

            Dim SigSiteNo As String = txtSearchSN.Text.Replace("'", "")
            sFilter = sFilter + " AND Signet_SiteNumber LIKE '*" + LikeText(SigSiteNo) + "*'"
            txtSearchSN.Text = SigSiteNo

        End If
        ' The whole expression replaces the previous filter; an empty string shows every catalog
        ' card.
        dtvCards.RowFilter = sFilter
    End Sub
#End Region

#Region " Selection Change Events "

    ''' <summary>
    ''' Merges a loaded deck into the current one card by card. The row is added before the card; if
    ''' its ID is already in dtDeck, the key violation throws, the empty Catch skips the card, and
    ''' oDeck.Cards.Add is never reached, so cards already present keep their quantity. Quant is
    ''' filled in after the row is added, and Display recomputes from it.
    ''' </summary>
    Private Sub AddCardsToDeck(ByVal PartialDeck As Deck)
        Dim tmpCard As DeckCard
        Dim dcNew As DataRow
        For Each tmpCard In PartialDeck.Cards
            Try
                dcNew = dtDeck.NewRow
                dcNew("ID") = tmpCard.ID
                dcNew("Name") = tmpCard.Name
                dcNew("Side") = tmpCard.Side
                dcNew("CardType") = tmpCard.CardType
                dtDeck.Rows.Add(dcNew)
                oDeck.Cards.Add(tmpCard)
                dcNew("Quant") = tmpCard.Quantity
            Catch
            End Try
        Next
        dtDeck.AcceptChanges()
        SetToSaveDeck(False)
        GetCardCount()
    End Sub

    ''' <summary>
    ''' Each selection handler passes the selected ID; Convert.ToString turns a missing selection
    ''' into "", which SetCardDescription ignores.
    ''' </summary>
    Private Sub cboRing_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRing.SelectedIndexChanged
        SetCardDescription(Convert.ToString(cboRing.SelectedValue))
    End Sub
    Private Sub cboFrodo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFrodo.SelectedIndexChanged
        SetCardDescription(Convert.ToString(cboFrodo.SelectedValue))
    End Sub
    Private Sub lstCards_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCards.SelectedIndexChanged
        SetCardDescription(Convert.ToString(lstCards.SelectedValue))
    End Sub

    Private Sub lstFellowShip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFellowShip.SelectedIndexChanged
        SetCardDescription(Convert.ToString(lstFellowShip.SelectedValue))
    End Sub
    Private Sub lstShadow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstShadow.SelectedIndexChanged
        SetCardDescription(Convert.ToString(lstShadow.SelectedValue))
    End Sub
    Private Sub lstSites_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSites.SelectedIndexChanged
        SetCardDescription(Convert.ToString(lstSites.SelectedValue))
    End Sub

    ''' <summary>
    ''' Builds the text shown for a card and keeps its image in msCardUrl, which ShowCard reuses.
    ''' Twilight comes before the title for non-site cards and after it for sites: twilight 2 and
    ''' title "T" give "[2] T", or "T[2]" for a site. The S:, V: and S/N: lines are added only when
    ''' their field is not empty, and the card text comes last.
    ''' </summary>
    Private Sub SetCardDescription(ByVal CardID As String)
        Dim drCards() As DataRow
        Dim sDesc As String
        If Not mbLoading Then
            If CardID <> "" Then
                ' The ID must be in the catalog; deck entries are looked up here by the same ID
                ' they were added with.
                drCards = dtCards.Select("ID='" & CardID & "'")
                msCardUrl = drCards(0)("Image").ToString
                If drCards(0)("Side").ToString <> "P" Then
                    sDesc = "[" & drCards(0)("Twilight").ToString & "] "
                End If
                sDesc += drCards(0)("Tittle").ToString
                If drCards(0)("Side").ToString = "P" Then
                    sDesc = sDesc & "[" & drCards(0)("Twilight").ToString & "]"
                End If
                sDesc = sDesc & vbCrLf
                sDesc = sDesc & drCards(0)("CardType").ToString & vbCrLf
                If drCards(0)("Strength").ToString <> "" Then
                    sDesc = sDesc & "S:" & drCards(0)("Strength").ToString & vbCrLf
                End If
                If drCards(0)("Vitality").ToString <> "" Then
                    sDesc = sDesc & "V:" & drCards(0)("Vitality").ToString & vbCrLf
                End If
                If drCards(0)("Signet_SiteNumber").ToString <> "" Then
                    sDesc = sDesc & "S/N:" & drCards(0)("Signet_SiteNumber").ToString & vbCrLf
                End If
                sDesc += drCards(0)("Text").ToString
                rtfCardText.Text = sDesc
                SetShownCard(msCardUrl)
            End If
        End If
    End Sub

#End Region

#Region " Add/Remove Cards "

    ''' <summary>
    ''' Maps the catalog side letter to a deck side and target list. Sites are refused when already
    ''' present or when nine are in the list; any other letter is ignored. Here add = True means the
    ''' card is not added.
    ''' </summary>
    Private Sub AddCard(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCards.DoubleClick
        Dim dvlst As DataRowView, duplicate As String, add As Boolean, lb As ListBox
        If lstCards.SelectedIndex <> -1 Then

            dvlst = DirectCast(lstCards.Items(lstCards.SelectedIndex), DataRowView)
            Dim card As DeckCard
            Dim id As String = dvlst("ID").ToString
            Dim side As String = dvlst("Side").ToString
            card = New DeckCard(id)
            card.Name = dvlst("Tittle").ToString
            card.CardType = dvlst("CardType").ToString
            add = False
            duplicate = ""
            Dim drs() As DataRow
            Dim dcNew As DataRow
            Select Case side
                Case "F"
                    card.Side = eSide.FellowShip
                    lb = lstFellowShip
                    oDeck.Cards.Add(card)
                Case "S"
                    card.Side = eSide.Shadow
                    lb = lstShadow
                    oDeck.Cards.Add(card)
                Case "P"
                    card.Side = eSide.Site
                    lb = lstSites
                    duplicate = CheckSiteDuplicate(id)
                    If duplicate = "ok" Then
                        If lstSites.Items.Count < 9 Then
                            oDeck.Cards.Add(card)
                        Else
                            add = True
                            MessageBox.Show("You cannot have more than 9 sites, please remove one before adding any more")
                        End If
                    Else
                        add = True
                        MessageBox.Show("Duplicate Sites are not allowed, please choose another")
                    End If
                Case Else
                    add = True
            End Select
            If Not add Then
                ' The entry is read back from the collection by ID so its Quantity is the one
                ' oDeck holds after the Add. Above 1, the existing row's Quant is updated, e.g. 2
                ' becomes 3 and shows "3x ..."; otherwise a new row is made.
                card = oDeck.Cards(card.ID)

                If card.Quantity > 1 Then
                    drs = dtDeck.Select("ID='" & card.ID & "'")
                    drs(0)("Quant") = card.Quantity
                Else
                    dcNew = dtDeck.NewRow
                    dcNew("ID") = card.ID
                    dcNew("Quant") = card.Quantity
                    dcNew("Name") = card.Name
                    dcNew("Side") = card.Side
                    dcNew("CardType") = card.CardType
                    dtDeck.Rows.Add(dcNew)

                    dcNew("Name") = card.Name

                End If
                ' Selecting the card in its list raises SelectedIndexChanged, which shows its
                ' description.
                lb.SelectedValue = card.ID
                SetToSaveDeck(False)
                GetCardCount()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the three deck lists. The code reads the card's Quantity after Remove: 1 or more
    ''' updates the row's Quant, so 2 becomes "1x ...", while below 1 the row is deleted.
    ''' </summary>
    Private Sub RemoveCard(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSites.DoubleClick, lstShadow.DoubleClick, lstFellowShip.DoubleClick
        Dim drv As DataRowView
        Dim lst As ListBox = CType(sender, ListBox)
        drv = CType(lst.SelectedItem, DataRowView)
        If drv Is Nothing Then Exit Sub
        Dim card As DeckCard = oDeck.Cards(drv("ID").ToString)
        oDeck.Cards.Remove(card)
        If card.Quantity >= 1 Then
            drv("Quant") = card.Quantity
        Else
            dtDeck.Rows.Remove(drv.Row)
        End If
        dtDeck.AcceptChanges()
        SetToSaveDeck(False)
        GetCardCount()
    End Sub
#End Region

#Region " Public Methods "
    Public Sub NewDeck()
        ClearDeck()
    End Sub
    ''' <summary>
    ''' The deck name is set and DeckNameChanged raised before the table is rebuilt. If reading
    ''' fails, the path and name are cleared and the deck in memory is not replaced.
    ''' </summary>
    Public Sub OpenDeck()
        Dim fsInputData As FileStream
        Dim dlgResult As DialogResult = dlgOpen.ShowDialog(Me)
        If dlgResult = DialogResult.OK Then
            GetDeckNameAndPath(dlgOpen.FileName)
            Try
                Dim xsLoad As New XmlSerializer(GetType(Deck))
                fsInputData = New FileStream(_DeckPath, FileMode.Open)
                oDeck = CType(xsLoad.Deserialize(fsInputData), Deck)
                OnDeckNameChanged()
                FillDeckTable()
            Catch exp As Exception
                _DeckPath = ""
                _DeckName = ""
                MessageBox.Show(exp.Message, "Invalid file")
            Finally
                If Not fsInputData Is Nothing Then fsInputData.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' With ChoosePath and the HTML filter, GetSavePath leaves a ".htm" path, SaveXMLDeck writes
    ''' the ".xml" beside it, and SaveHTMLDeck turns that file into the ".htm". On a plain save the
    ''' dialog appears only when there is no name, and a cancel leaves the name empty so nothing is
    ''' written and DeckSaved is not raised.
    ''' </summary>
    Public Sub CheckSaveDeck(ByVal ChoosePath As Boolean)
        'ChoosePath = false means save current .dck file, if there's one
        'ChoosePath = true means same as asking 'save as'
        If DeckIsValid() Then
            If ChoosePath Then
                ' A cancelled Save As writes nothing and leaves the deck unsaved.
                If Not GetSavePath() Then Exit Sub
                SaveXMLDeck()
                If bSaveHtml Then
                    SaveHTMLDeck()
                    bSaveHtml = False
                End If

            Else
                If _DeckName = "" Then
                    GetSavePath()
                End If
                SaveXMLDeck()
            End If
            If _DeckName <> "" Then SetToSaveDeck(True) 'raises the save event
        End If
    End Sub
    ''' <summary>
    ''' The HTML is made from the XML file on disk, so it shows the deck as last saved; the page is
    ''' then opened with the shell's default program for the file.
    ''' </summary>
    Public Sub PrintDeck()
        If _DeckName <> "" Then
            SaveHTMLDeck()
            System.Diagnostics.Process.Start(_HtmlPath)
        Else
            MessageBox.Show("You must save your deck first", "LanriTo")
        End If
    End Sub
    ''' <summary>
    ''' The notes are copied into a modal dialog and copied back when it closes, whatever button
    ''' closed it.
    ''' </summary>
    Public Sub ShowNotes()
        Dim notes As New Notes
        notes.DeckNotes = oDeck.DeckNotes
        notes.ShowDialog(Me)
        oDeck.DeckNotes = notes.DeckNotes
    End Sub
    ''' <summary>
    ''' Opens or closes the picture window for the card last described, using the image kept in
    ''' msCardUrl.
    ''' </summary>
    Public Sub ShowCard(ByVal ShowCard As Boolean)
        mbShowCard = ShowCard
        SetShownCard(msCardUrl)
    End Sub
    ''' <summary>
    ''' Reads the chosen file as a deck and merges it with AddCardsToDeck; the current deck name and
    ''' path are left unchanged.
    ''' </summary>
    Public Sub AddToDeck()
        Dim fsInputData As FileStream
        Dim partialDeck As Deck
        Dim dlgResult As DialogResult
        dlgResult = dlgOpen.ShowDialog(Me)
        If dlgResult = DialogResult.OK Then
            Try
                Dim xsLoad As New XmlSerializer(GetType(Deck))
                fsInputData = New FileStream(dlgOpen.FileName, FileMode.Open)
                partialDeck = CType(xsLoad.Deserialize(fsInputData), Deck)
                AddCardsToDeck(partialDeck)
                partialDeck = Nothing
            Catch exp As Exception
                MessageBox.Show(exp.Message, "Invalid file")
            Finally
                If Not fsInputData Is Nothing Then fsInputData.Close()
            End Try
        End If
    End Sub
#End Region


#Region " Shown Card Display "

    ''' <summary>
    ''' The window is created on first need and reused after that; when showing is turned off it is
    ''' disposed and the field cleared, so the next show creates a new one.
    ''' </summary>
    Private Sub SetShownCard(ByVal CardUrl As String)

        If mbShowCard Then
            If mfCardPic Is Nothing Then
                mfCardPic = New CardPic
                mfCardPic.Show()
            End If
            mfCardPic.CardUrl = CardUrl
        Else
            If Not mfCardPic Is Nothing Then mfCardPic.Dispose()
            mfCardPic = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Runs when the user closes the picture window: the field is cleared, mbShowCard is reset so
    ''' later selections do not reopen it, and CardPicClosing lets the host update its own toggle.
    ''' </summary>
    Private Sub PicClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mfCardPic.Closing
        If Not mfCardPic Is Nothing Then
            mfCardPic.Dispose()
            mfCardPic = Nothing
        End If
        mbShowCard = False
        RaiseEvent CardPicClosing()
    End Sub


#End Region


    ''' <summary>
    ''' Raises the event with the current name, which is "" after ClearDeck.
    ''' </summary>
    Protected Overridable Sub OnDeckNameChanged()
        RaiseEvent DeckNameChanged(_DeckName)
    End Sub

    ''' <summary>
    ''' Switching Combine changes which clauses SetCardFilter joins, so the filter is rebuilt at
    ''' once.
    ''' </summary>
    Private Sub chkCombine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCombine.CheckedChanged
        SetCardFilter()
    End Sub
End Class
