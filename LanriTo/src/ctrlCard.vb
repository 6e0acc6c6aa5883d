''' <summary>
''' A Windows Forms control that shows one card or site and holds its per-card state: wounds, burden
''' or culture tokens, attached cards, a site-control token and the card's location. The constructor
''' builds the context menu for the card type and calls InitializeCard, which wires the mouse
''' handlers to the picture or to the control itself. The handlers drag the card, open menus and
''' complete attachments. Each menu action changes the local PlayArea, then broadcasts a command
''' string through SendMessage. _CardLoc, set through SetLocation or GameLocation, drives
''' CheckMenu's enabling of menu items. PlayArea must be assigned before most actions, since nearly
''' all of them dereference it.
''' </summary>
Public Class ctrlCard

    Friend WithEvents mnuBurden As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHeal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWound As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemBurden As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Set on a left press and cleared on a left release; CardMouseMove drags only while it is
    ''' True.
    ''' </summary>
    Dim mbMoving As Boolean = False
    ''' <summary>
    ''' Normal card size in pixels; a Site uses these swapped so it lies landscape at 105 x 70.
    ''' </summary>
    Private Const SZ_NM_WIDTH As Integer = 70
    Private Const SZ_NM_HEIGHT As Integer = 105
    Private Const SZ_SM_WIDTH As Integer = 56
    Private Const SZ_SM_HEIGHT As Integer = 84
    Private Const BD_NM_SPACING As Integer = 8
    Private Const BD_SM_SPACING As Integer = 6
    Private _BurdenSpacing As Integer
    ''' <summary>
    ''' Whether the local player owns the card; the Show/Hide methods use it for visibility, and
    ''' CardMouseUp uses it to decide whether a right-click opens flyCard.
    ''' </summary>
    Private _MyCard As Boolean
    ''' <summary>
    ''' Where the left press landed inside the card, so a drag keeps that point under the cursor;
    ''' also exposed as Coordinates.
    ''' </summary>
    Private pPointToTop As Point
    Private _CardLoc As eCardLocation
    Private _HasImage As Boolean

    Public _Card As PlayCard
    Private _PlayArea As PlayArea
    ''' <summary>
    ''' Cards attached to this one as host, in attach order; each one's index sets how far
    ''' PlaceAttachedCards fans it out.
    ''' </summary>
    Protected _LinkedCards As ArrayList = New ArrayList()
    ''' <summary>
    ''' The host this card is attached to, or Nothing when it stands alone.
    ''' </summary>
    Private _AttachedTo As ctrlCard
    ''' <summary>
    ''' Token controls in the order they were added; each is also a child control of this card, and
    ''' removal always takes the last one.
    ''' </summary>
    Public _Burdens As ArrayList = New ArrayList()
    Public _Wounds As ArrayList = New ArrayList()
    ''' <summary>
    ''' The site-control token shown on a site, or Nothing while the site is uncontrolled.
    ''' </summary>
    Private _SiteCont As Token

    Private _game As MelvoLinGame

    ''' <summary>
    ''' Codes compared with _Card.Side: "F", "R" and "Frodo" all count as fellowship, and "S" counts
    ''' as shadow.
    ''' </summary>
    Private Const FELLOWSHIP As String = "F"
    Private Const RING As String = "R"
    Private Const FRODO As String = "Frodo"
    Private Const SHADOW As String = "S"

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets the tooltip, then sizes the control by card type. Companion, Minion and Ally get Wound,
    ''' Heal and burden items. Condition and Possession get token items. Any other type adds no
    ''' extra items, so mnuWound and its siblings stay Nothing for it.
    ''' </summary>
    Sub New(ByVal oCard As PlayCard)
        MyBase.New()

        InitializeComponent()

        _Card = oCard

        Dim tip As String
        tip = _Card.FullText
        ' The tooltip goes on both the picture and the control because a loaded picture covers the
        ' whole card.
        ttpText.SetToolTip(Me.picImg, tip)
        ttpText.SetToolTip(Me, tip)

        If _Card.CardType = "Site" Then
            Me.Size = New Size(SZ_NM_HEIGHT, SZ_NM_WIDTH)

            If Not (_Card.Image Is Nothing) Then
                InitializeCard(True)
            Else
                InitializeCard(False)
            End If
        Else
            If _Card.CardType = "Companion" Or _Card.CardType = "Minion" Or _Card.CardType = "Ally" Then

                mnuWound = New MenuItem()
                mnuHeal = New MenuItem()
                mnuBurden = New MenuItem()
                mnuRemBurden = New MenuItem()

                ' Setting Index after the items are added moves each one to that slot in flyCard,
                ' so Wound through Remove Burden sit at positions 2 to 5 among the designer's
                ' items.
                flyCard.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWound, Me.mnuHeal, Me.mnuBurden, mnuRemBurden})

                mnuWound.Index = 2
                mnuWound.Text = "Wound"
                mnuHeal.Index = 3
                mnuHeal.Text = "Heal"
                mnuBurden.Index = 4
                mnuBurden.Text = "Add Burden"
                mnuRemBurden.Index = 5
                mnuRemBurden.Text = "Remove Burden"

            End If

            If _Card.CardType = "Condition" Or _Card.CardType = "Possession" Then

                ' The burden items are reused with token wording; the Burden and RemoveBurden
                ' handlers choose the message by the card's side.
                mnuBurden = New MenuItem()
                mnuRemBurden = New MenuItem()

                flyCard.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBurden, mnuRemBurden})

                mnuBurden.Text = "Add Token"
                mnuRemBurden.Text = "Remove Token"
            End If


            Me.Size = New Size(SZ_NM_WIDTH, SZ_NM_HEIGHT)

            If Not (_Card.Image Is Nothing) Then
                InitializeCard(True)
            Else
                InitializeCard(False)
            End If

            ' Only non-Site cards get a burden spacing value.
            _BurdenSpacing = BD_NM_SPACING
        End If

    End Sub

    ''' <summary>
    ''' Shows the card when it is one of the player's own fellowship-side cards or one of the
    ''' opponent's shadow-side cards; HideFellowship below hides the same set.
    ''' </summary>
    Public Sub ShowFellowship()
        If Me.IsCardFellowShip And _MyCard Then
            Me.Show()
        End If

        If Me.IsCardShadow And Not _MyCard Then
            Me.Show()
        End If
    End Sub

    Public Sub HideFellowship()
        If Me.IsCardFellowShip And _MyCard Then
            Me.Hide()
        End If

        If Me.IsCardShadow And Not _MyCard Then
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of ShowFellowship: shows the opponent's fellowship-side cards and the player's own
    ''' shadow-side cards; HideOppFellowship hides the same set.
    ''' </summary>
    Public Sub ShowOppFellowship()
        If Me.IsCardFellowShip And Not _MyCard Then
            Me.Show()
        End If

        If Me.IsCardShadow And _MyCard Then
            Me.Show()
        End If
    End Sub

    Public Sub HideOppFellowship()
        If Me.IsCardFellowShip And Not _MyCard Then
            Me.Hide()
        End If
        If Me.IsCardShadow And _MyCard Then
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' True for side "F", "R" or "Frodo". Since IsCardShadow needs "S", no card counts as both.
    ''' </summary>
    Private Function IsCardFellowShip() As Boolean
        If _Card.Side = FELLOWSHIP Or _Card.Side = RING Or _Card.Side = FRODO Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function IsCardShadow() As Boolean
        If _Card.Side = SHADOW Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' With an image, the download button is disposed and the handlers go on the picture, which is
    ''' the control that receives the mouse. Without one, the picture is removed and the handlers go
    ''' on the control itself. A Site gets only hover and mouse-up, so it can't be dragged and a
    ''' click on it never completes an attachment. DownloadComplete calls this again with True once
    ''' an image arrives.
    ''' </summary>
    Private Sub InitializeCard(ByVal HasImage As Boolean)
        If _Card.CardType = "Site" Then
            If HasImage Then
                Me.Controls.Remove(Me.btnDownload)
                Me.btnDownload.Dispose()
                If Not Me.Controls.Contains(picImg) Then Me.Controls.Add(picImg)
                picImg.Image = _Card.Image

                AddHandler picImg.MouseHover, AddressOf CardMouseHover
                AddHandler picImg.MouseUp, AddressOf CardMouseUp
            Else
                Me.Controls.Remove(picImg)
                AddHandler Me.MouseHover, AddressOf Me.CardMouseHover
                AddHandler Me.MouseUp, AddressOf Me.CardMouseUp
            End If
        Else
            If HasImage Then
                Me.Controls.Remove(Me.btnDownload)
                Me.btnDownload.Dispose()
                If Me.Controls.Contains(picImg) = False Then
                    ' Docked to fill, so the picture's mouse coordinates equal the card's own,
                    ' which CardMouseDown and CardMouseMove rely on.
                    picImg.Location = New Point(0, 0)
                    picImg.Dock = DockStyle.Fill
                    Me.Controls.Add(picImg)
                End If

                picImg.Image = _Card.Image

                AddHandler picImg.MouseDown, AddressOf Me.CardMouseDown
                AddHandler picImg.MouseMove, AddressOf Me.CardMouseMove
                AddHandler picImg.MouseUp, AddressOf Me.CardMouseUp
                AddHandler picImg.MouseHover, AddressOf Me.CardMouseHover
                AddHandler picImg.Click, AddressOf Me.CardClick
            Else
                Me.Controls.Remove(picImg)
                AddHandler Me.MouseDown, AddressOf Me.CardMouseDown
                AddHandler Me.MouseMove, AddressOf Me.CardMouseMove
                AddHandler Me.MouseUp, AddressOf Me.CardMouseUp
                AddHandler Me.MouseHover, AddressOf Me.CardMouseHover
                AddHandler Me.Click, AddressOf Me.CardClick

            End If
        End If
    End Sub

#Region " Properties "
    Public ReadOnly Property SiteCont() As Token
        Get
            Return _SiteCont
        End Get
    End Property

    Public ReadOnly Property MelvoLinCard() As PlayCard
        Get
            Return _Card
        End Get
    End Property

    Public ReadOnly Property CardLoc() As eCardLocation
        Get
            Return _CardLoc
        End Get
    End Property

    Public ReadOnly Property Coordinates() As Point
        Get
            Return pPointToTop
        End Get
    End Property

    Public ReadOnly Property AttachedCards() As ArrayList
        Get
            Return _LinkedCards
        End Get
    End Property

    Public Property MyCard() As Boolean
        Get
            Return _MyCard
        End Get
        Set(ByVal value As Boolean)
            _MyCard = value
        End Set
    End Property

    ''' <summary>
    ''' The setter assumes a non-Nothing host. It records this card in the host's list, re-fans the
    ''' host's attachments and swaps Attach for Unattach in the menu. Assigning the same host again
    ''' adds a second entry to that list.
    ''' </summary>
    Public Property AttachedTo() As ctrlCard
        Get
            Return _AttachedTo
        End Get
        Set(ByVal value As ctrlCard)
            _AttachedTo = value
            mnuAttach.Enabled = False
            mnuUnattach.Enabled = True
            value.AttachedCards.Add(Me)
            value.PlaceAttachedCards()
            value.BringToFront()
        End Set
    End Property


    Public Property PlayArea() As PlayArea
        Get
            Return _PlayArea
        End Get
        Set(ByVal value As PlayArea)
            _PlayArea = value
            ' The game is cached here, so PlayArea must be set before the deck menu items are
            ' used.
            _game = _PlayArea.Game
        End Set
    End Property

    Public ReadOnly Property Image() As System.Drawing.Image
        Get
            Return _Card.Image
        End Get
    End Property

    ''' <summary>
    ''' Unlike SetLocation, this setter sends no REMOVE message; it only stores the location and
    ''' refreshes the menus.
    ''' </summary>
    Public Property GameLocation() As eCardLocation
        Get
            Return _CardLoc
        End Get
        Set(ByVal value As eCardLocation)
            _CardLoc = value
            CheckMenu()
        End Set
    End Property
#End Region


#Region " Methods "
    ''' <summary>
    ''' Attached card i goes to GetLocation(i + 1), up and to the left of the host. For a host at
    ''' (100, 200), the first two go to (84, 186) and (68, 172). The second loop brings them forward
    ''' from last to first, so earlier attachments cover later ones, and the host ends on top of
    ''' all.
    ''' </summary>
    Friend Sub PlaceAttachedCards()
        If _LinkedCards.Count > 0 Then
            Dim oCard As ctrlCard
            Dim i As Integer
            For i = 0 To _LinkedCards.Count - 1
                oCard = DirectCast(_LinkedCards(i), ctrlCard)
                oCard.Location = GetLocation(i + 1)
            Next

            For i = _LinkedCards.Count - 1 To 0 Step -1
                DirectCast(_LinkedCards(i), ctrlCard).BringToFront()
            Next

            Me.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The colour starts from the Burden setting: "0" gives black, "1" gives Black2, and any other
    ''' value keeps the default Token. When CultureTokens is "Y", a Condition or Possession of a
    ''' listed culture overrides that colour; an unlisted culture keeps the burden colour.
    ''' </summary>
    Public Sub AddBurden()
        Dim tip As String
        tip = _Card.FullText

        Dim tokControl As Token
        tokControl = New Token()

        If XmlSettings.Burden = "0" Then
            tokControl = New Token(eTokenColor.Black)
        ElseIf XmlSettings.Burden = "1" Then
            tokControl = New Token(eTokenColor.Black2)
        End If

        If XmlSettings.CultureTokens = "Y" Then
            If _Card.CardType = "Condition" Or _Card.CardType = "Possession" Then
                If _Card.Culture = "Dwarven" Then
                    tokControl = New Token(eTokenColor.Dwarf)
                End If
                If _Card.Culture = "Elven" Then
                    tokControl = New Token(eTokenColor.Elven)
                End If
                If _Card.Culture = "Gondor" Then
                    tokControl = New Token(eTokenColor.Gondor)
                End If
                If _Card.Culture = "Raider" Then
                    tokControl = New Token(eTokenColor.Raider)
                End If
                If _Card.Culture = "Rohan" Then
                    tokControl = New Token(eTokenColor.Rohan)
                End If

                If _Card.Culture = "Sauron" Then
                    tokControl = New Token(eTokenColor.SiteOpposition)
                End If

                If _Card.Culture = "Ringwraith" Then
                    tokControl = New Token(eTokenColor.Elven)
                End If

                If _Card.Culture = "Shire" Then
                    tokControl = New Token(eTokenColor.Uruk_Hai)
                End If

                If _Card.Culture = "Uruk-Hai" Then
                    tokControl = New Token(eTokenColor.Uruk_Hai)
                End If

                If _Card.Culture = "Gandalf" Then
                    tokControl = New Token(eTokenColor.Raider)
                End If

                If _Card.Culture = "Smeagol" Then
                    tokControl = New Token(eTokenColor.Smeagol)
                End If

                If _Card.Culture = "Gollum" Then
                    tokControl = New Token(eTokenColor.Gondor)
                End If

                If _Card.Culture = "Isengard" Then
                    tokControl = New Token(eTokenColor.Gondor)
                End If
                If _Card.Culture = "Men" Then
                    tokControl = New Token(eTokenColor.Men)
                End If
                If _Card.Culture = "Orc" Then
                    tokControl = New Token(eTokenColor.Men)
                End If
                If _Card.Culture = "Moria" Then
                    tokControl = New Token(eTokenColor.Men)
                End If
                If _Card.Culture = "Dunland" Then
                    tokControl = New Token(eTokenColor.Dwarf)
                End If
            End If
        End If

        _Burdens.Add(tokControl)
        Me.Controls.Add(tokControl)
        tokControl.AttachedTo = Me
        ' The new token's index is Count - 1, so the first token is placed at index 0.
        tokControl.Location = GetBurdenLocation(_Burdens.Count - 1)
        tokControl.BringToFront()

        ' Only the control's own tooltip shows the count; the picture's tooltip keeps the plain
        ' text set in the constructor.
        ttpText.SetToolTip(Me, tip & vbNewLine & _Burdens.Count.ToString() & " Burdens/Tokens")
    End Sub

    ''' <summary>
    ''' Removes and disposes the newest token; does nothing when there are none.
    ''' </summary>
    Public Sub RemoveBurden()
        If _Burdens.Count > 0 Then
            Dim ctrlCnav As Control
            Dim tip As String
            tip = _Card.FullText

            ctrlCnav = DirectCast(_Burdens.Item(_Burdens.Count - 1), Control)

            Me.Controls.Remove(ctrlCnav)
            _Burdens.Remove(ctrlCnav)
            ctrlCnav.Dispose()
            ttpText.SetToolTip(Me, tip & vbNewLine & _Burdens.Count.ToString() & " Burdens/Tokens")

        End If
    End Sub

    ''' <summary>
    ''' Same flow as AddBurden without culture colours: "0" gives Red, "1" gives Red2, and any other
    ''' value keeps the default token, laid in the top row by GetWoundLocation.
    ''' </summary>
    Public Sub AddWound()
        Dim tokControl As New Token()

        If XmlSettings.Wound = "0" Then
            tokControl = New Token(eTokenColor.Red)
        ElseIf XmlSettings.Wound = "1" Then
            tokControl = New Token(eTokenColor.Red2)
        End If

        _Wounds.Add(tokControl)
        Me.Controls.Add(tokControl)
        tokControl.AttachedTo = Me

        tokControl.Location = GetWoundLocation(_Wounds.Count - 1)
        tokControl.BringToFront()
    End Sub

    ''' <summary>
    ''' Removes and disposes the newest wound; does nothing when there are none.
    ''' </summary>
    Public Sub HealWound()
        If _Wounds.Count > 0 Then
            Dim ctrlCnav As Control

            ctrlCnav = DirectCast(_Wounds.Item(_Wounds.Count - 1), Control)

            Me.Controls.Remove(ctrlCnav)
            _Wounds.Remove(ctrlCnav)
            ctrlCnav.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' RemoveAll runs first, so wounds, tokens and attached cards don't travel with the card. A
    ''' card in the Hand is moved onto the table panel before it flies. A Table card flies from
    ''' where it stands. From any other location there is no flight, only the AddCardToTable call at
    ''' the end.
    ''' </summary>
    Public Sub Discard(ByVal Mine As Boolean)
        RemoveAll(Mine)

        Dim pDest As Point

        If Mine Then
            pDest = _PlayArea.pnlDiscard.Location
        Else
            pDest = _PlayArea.pnlOppDiscard.Location
        End If

        If _CardLoc = eCardLocation.Hand Then
            Dim pFrom As Point
            Dim pTo As Point

            ' With reads Location once, so .Y stays the card's Y inside the hand panel even after
            ' the card moves to the table panel.
            With Me.Location

                pFrom = New Point(0, .Y)
                pTo = New Point()

                pTo = pDest

                _PlayArea.pnlHand.Controls.Remove(Me)
                _PlayArea.pnlTable.Controls.Add(Me)

                ' Placing the card at x = 0 on the table at its hand Y makes the flight start from
                ' the table's left edge.
                Me.Location = New Point(0, .Y)
                _PlayArea.FlyCard(Me, pFrom, pTo)
            End With
        ElseIf _CardLoc = eCardLocation.Table Then
            Dim pFrom As Point
            Dim pTo As Point

            pFrom = New Point()
            pTo = New Point()

            pFrom = Me.Location
            pTo = pDest

            _PlayArea.FlyCard(Me, pFrom, pTo)

        End If

        If Mine Then
            _PlayArea.AddCardToTable(Me, eLocation.Discard)
        Else
            _PlayArea.AddCardToTable(Me, eLocation.OppDiscard)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as Discard, aimed at the player's or the opponent's dead pile.
    ''' </summary>
    Public Sub SendToDead(ByVal Mine As Boolean)
        RemoveAll(Mine)

        Dim pDest As Point

        If Mine Then
            pDest = _PlayArea.pnlDead.Location
        Else
            pDest = _PlayArea.pnlOppDead.Location
        End If

        If _CardLoc = eCardLocation.Hand Then
            Dim pFrom As Point
            Dim pTo As Point

            With Me.Location

                pFrom = New Point(0, .Y)
                pTo = New Point()

                pTo = pDest

                _PlayArea.pnlHand.Controls.Remove(Me)
                _PlayArea.pnlTable.Controls.Add(Me)

                Me.Location = New Point(0, .Y)
                _PlayArea.FlyCard(Me, pFrom, pTo)
            End With
        ElseIf _CardLoc = eCardLocation.Table Then
            Dim pFrom As Point
            Dim pTo As Point

            pFrom = New Point()
            pTo = New Point()

            pFrom = Me.Location
            pTo = pDest

            _PlayArea.FlyCard(Me, pFrom, pTo)

        End If

        If Mine Then
            _PlayArea.AddCardToTable(Me, eLocation.DeadPile)
        Else
            _PlayArea.AddCardToTable(Me, eLocation.OppDead)
        End If

    End Sub

    ''' <summary>
    ''' Needs a host. Only this card leaves the host's list; the host's remaining attachments keep
    ''' their places until PlaceAttachedCards runs again.
    ''' </summary>
    Public Sub Unattach()
        _AttachedTo.AttachedCards.Remove(Me)
        _AttachedTo = Nothing
        mnuUnattach.Enabled = False
        mnuAttach.Enabled = True
    End Sub

    ''' <summary>
    ''' The new token is centred on the site. The mnuControl handler calls this only when no token
    ''' is present.
    ''' </summary>
    Public Sub ControlSite(ByVal Mine As Boolean)
        If Mine Then
            _SiteCont = New Token(eTokenColor.SiteMine)
        Else
            _SiteCont = New Token(eTokenColor.SiteOpposition)
        End If

        ' GetSiteControlLoc reads _SiteCont's size, so the token must be assigned before this
        ' line.
        _SiteCont.Location = GetSiteControlLoc()
        Me.Controls.Add(_SiteCont)
        _SiteCont.BringToFront()
    End Sub

    ''' <summary>
    ''' Needs an existing token, which the mnuLiberate handler checks.
    ''' </summary>
    Public Sub LiberateSite()
        Me.Controls.Remove(_SiteCont)
        _SiteCont.Dispose()
        _SiteCont = Nothing
    End Sub

    ''' <summary>
    ''' Clears every control of the parent, this card included.
    ''' </summary>
    Public Sub RemoveSite()
        Me.Parent.Controls.Clear()
        _SiteCont = Nothing
    End Sub

    ''' <summary>
    ''' Nothing goes out when PlayArea has no Comm, not even a system message. Chat and Command are
    ''' broadcast as CHAT and ACTION, and SysMsg is handed to PlayArea.SendMessage.
    ''' </summary>
    Private Sub SendMessage(ByVal Type As Connect.eType, ByVal Message As String)
        If Not (_PlayArea.Comm Is Nothing) Then
            Select Case Type
                Case Connect.eType.Chat
                    _PlayArea.Comm.BroadCast(Commands.CHAT, Message)
                Case Connect.eType.Command
                    _PlayArea.Comm.BroadCast(Commands.ACTION, Message)
                Case Connect.eType.SysMsg
                    _PlayArea.SendMessage(Connect.eType.SysMsg, Message)
            End Select
        End If
    End Sub
#End Region

#Region " Event handlers "

    ''' <summary>
    ''' Stores the grab offset in card coordinates. Any left press starts a drag state, even one
    ''' without motion.
    ''' </summary>
    Private Sub CardMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            pPointToTop = New Point(e.X, e.Y)
            mbMoving = True
        End If
    End Sub

    ''' <summary>
    ''' The cursor's drift from the grab point is added to the card's position. Each axis moves only
    ''' if the whole card stays inside the parent. With Top = 10 and pMove.Y = -15, the new top is
    ''' -5, so Top stays put while Left may still change. Attached cards follow on every step.
    ''' </summary>
    Private Sub CardMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mbMoving Then
            Dim pMove As Point = New Point(e.X - pPointToTop.X, e.Y - pPointToTop.Y)
            Dim iNewTop, iNewBottom, iNewLeft, iNewRight As Integer

            iNewTop = Me.Top + pMove.Y
            iNewLeft = Me.Left + pMove.X
            iNewBottom = iNewTop + Me.Height
            iNewRight = iNewLeft + Me.Width

            If iNewTop >= 0 And iNewBottom <= Parent.Height Then
                Me.Top = iNewTop
            End If

            If iNewLeft >= 0 And iNewRight <= Parent.Width Then
                Me.Left = iNewLeft
            End If

            PlaceAttachedCards()
            Me.BringToFront()
        End If
    End Sub

    Private Sub CardMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            ' Because any left press sets mbMoving, a plain click with no motion also sends a MOVE
            ' carrying the card's relative position.
            If mbMoving Then
                Dim sMsg As String

                sMsg = Actions.MOVE & Actions.CMDSEP & _Card.UniqueID & Actions.CMDSEP & GetCardRelativeLocation()

                SendMessage(Connect.eType.Command, sMsg)
            End If
            mbMoving = False
        End If

        ' The Site test comes first, so a site always opens flySite whoever owns it; other cards
        ' open flyCard only for their owner.
        If e.Button = MouseButtons.Right And _Card.CardType = "Site" Then
            flySite.Show(Me, New Point(e.X, e.Y))
        ElseIf e.Button = MouseButtons.Right And _MyCard = True Then
            flyCard.Show(Me, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub CardMouseHover(ByVal sender As Object, ByVal e As EventArgs)
        _PlayArea.CurrentCard = Me
    End Sub

    ''' <summary>
    ''' Completes the attach mode started by AttachCard: the card waiting in ToAttachCard is
    ''' attached to the clicked card. Attach mode ends on any click, including a click on the card
    ''' being attached itself.
    ''' </summary>
    Private Sub CardClick(ByVal sender As Object, ByVal e As EventArgs)
        If _PlayArea.AttachingCard Then
            Dim CardToAttach As ctrlCard
            CardToAttach = _PlayArea.ToAttachCard
            If Not CardToAttach Is Nothing Then
                If Not CardToAttach Is Me Then
                    CardToAttach.AttachedTo = Me
                    _PlayArea.ToAttachCard = Nothing
                End If
            End If
            _PlayArea.AttachingCard = False

            PlaceAttachedCards()
            Dim sMsg As String
            ' The message carries the host's UniqueID first, then the attached card's. A click on
            ' the card being attached sends nothing.
            sMsg = Actions.ATTACH & Actions.CMDSEP & _Card.UniqueID & Actions.CMDSEP & CardToAttach.MelvoLinCard.UniqueID
            If Not CardToAttach Is Me Then SendMessage(Connect.eType.Command, sMsg)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' For a card without an image, draws the title in white on black at the top left.
    ''' MeasureString and DrawString are given the card's size as the layout area, so a long title
    ''' wraps within the card's width.
    ''' </summary>
    Protected Overloads Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        If _HasImage = False Then
            Dim textBrush As SolidBrush

            Me.BackColor = Color.Black

            Dim tittle As String = _Card.Tittle

            textBrush = New SolidBrush(Color.White)

            Dim textSize As SizeF = New SizeF()

            textSize = e.Graphics.MeasureString(tittle, Me.Font, New SizeF(Me.Width, Me.Height))

            Dim rectFont As RectangleF = New RectangleF(0, 0, textSize.Width, textSize.Height)
            e.Graphics.DrawString(tittle, Me.Font, textBrush, rectFont)
            textBrush.Dispose()
        End If

        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Offset for fan depth d: 16d pixels left and 14d pixels up from the host, in the parent's
    ''' coordinates.
    ''' </summary>
    Private Function GetLocation(ByVal depth As Integer) As System.Drawing.Point
        Dim pNew As Point = New Point()
        pNew.X = Me.Location.X - 16 * (depth)
        pNew.Y = Me.Location.Y - 14 * (depth)
        Return pNew
    End Function

    ''' <summary>
    ''' Wound n sits at x = 8n in the top row. The row never wraps, so index 9 sits at x = 72,
    ''' beyond a 70-pixel-wide card.
    ''' </summary>
    Private Function GetWoundLocation(ByVal TokenNumber As Integer) As Point
        Dim newPoint As New Point(0, 0)
        newPoint.X = 8 * TokenNumber
        newPoint.Y = 0
        Return newPoint
    End Function

    ''' <summary>
    ''' Rows hold eight tokens 8 pixels apart. The first row is 24 pixels above the bottom, and each
    ''' later row is 12 pixels higher. On a 105-pixel card, index 10 gives X = 8 * 2 = 16 and Y =
    ''' 105 - 24 - 12 = 69.
    ''' </summary>
    Private Function GetBurdenLocation(ByVal TokenNumber As Integer) As Point
        Dim newPoint As New Point(0, 0)
        Dim nCount As Decimal = New Decimal(TokenNumber)
        newPoint.X = 8 * (TokenNumber Mod 8)
        newPoint.Y = Me.Height - 12 * 2 - (12 * CInt(Decimal.Floor(nCount / 8)))

        Return newPoint
    End Function

    ''' <summary>
    ''' X is the fraction of the table width. Y is 2 - bottom / (height / 2): a card whose bottom is
    ''' on the table's midline gives 1, and one on the bottom edge gives 0. For an 800 x 600 table
    ''' and a 105-high card at (200, 100), the result is 0.25 and about 1.3167. Double.ToString
    ''' follows the current culture's decimal separator.
    ''' </summary>
    Private Function GetCardRelativeLocation() As String
        Dim szTable As Size = _PlayArea.GameTable.Size
        Dim iWidth As Integer = szTable.Width
        Dim iHeight As Integer = szTable.Height
        Dim pLoc As Point = Me.Location
        Dim dX As Double = pLoc.X / iWidth
        Dim dHalf As Double = iHeight / 2
        Dim dBottom As Double = (pLoc.Y + Me.Height) - dHalf
        Dim dRel As Double = dBottom / dHalf
        Dim dY As Double = 1 - dRel

        Return dX.ToString() & ";" & dY.ToString()
    End Function

    ''' <summary>
    ''' Disposes all wounds and tokens, detaches this card from its host, and sends each attached
    ''' card to its owner's discard pile.
    ''' </summary>
    Private Sub RemoveAll(ByVal Mine As Boolean)

        'Remove Wounds, tokens, burdens and cards
        Dim oObj As Object
        For Each oObj In _Wounds
            Me.Controls.Remove(oObj)
            DirectCast(oObj, Control).Dispose()
        Next

        For Each oObj In _Burdens
            Me.Controls.Remove(oObj)
            DirectCast(oObj, Control).Dispose()
        Next

        If Not _AttachedTo Is Nothing Then
            Unattach()
        End If
        For Each oObj In _LinkedCards
            Dim oCard As ctrlCard
            oCard = CType(oObj, ctrlCard)

            If oCard.MyCard Then
                ' The attached card is on the table, so SetLocation broadcasts a Table REMOVE for
                ' it before its location changes.
                oCard.SetLocation(eCardLocation.Discard)
                _PlayArea.AddCardToTable(oCard, eLocation.Discard)
            Else
                oCard.SetLocation(eCardLocation.OppDiscard)
                _PlayArea.AddCardToTable(oCard, eLocation.OppDiscard)
            End If
        Next


        ' The lists are cleared only after the loops, because changing an ArrayList while For Each
        ' walks it throws.
        _Wounds.Clear()
        _Burdens.Clear()
        _LinkedCards.Clear()

    End Sub

#Region " Menu Items functions "
    ''' <summary>
    ''' The old location decides the REMOVE message. Leaving Dead reports OppDead, leaving Discard
    ''' reports OppDiscard (the pile as the opponent sees it), and leaving Table reports Table.
    ''' Leaving any other location sends nothing. CStr on the enum sends its numeric value.
    ''' </summary>
    Friend Sub SetLocation(ByVal Location As eCardLocation)
        'Tell the opponent that the card is no longer in its previous place
        Dim bTell As Boolean
        bTell = False
        Dim prevLoc As eCardLocation
        Select Case _CardLoc
            Case eCardLocation.Dead
                bTell = True
                prevLoc = eCardLocation.OppDead

            Case eCardLocation.Discard
                bTell = True
                prevLoc = eCardLocation.OppDiscard
            Case eCardLocation.Table
                bTell = True
                prevLoc = eCardLocation.Table
        End Select
        If bTell Then
            SendMessage(Connect.eType.Command, Actions.REMOVE & Actions.CMDSEP & CStr(prevLoc) & Actions.CMDSEP & _Card.UniqueID)
        End If

        _CardLoc = Location
        CheckMenu()
    End Sub

    ''' <summary>
    ''' The old View item is always removed first, so at most one ever exists. Table leaves
    ''' mnuUnattach as the attach and unattach code set it. Any location without a case, such as
    ''' Deck, only loses the View item.
    ''' </summary>
    Private Sub CheckMenu()
        'Show the Proper options for this card
        If Not mnuView Is Nothing AndAlso flyCard.MenuItems.Contains(mnuView) Then
            flyCard.MenuItems.Remove(mnuView)
        End If

        Select Case _CardLoc
            Case eCardLocation.Hand
                mnuPlay.Enabled = True
                mnuDDiscard.Enabled = True
                mnuDiscard.Enabled = True
                mnuAttach.Enabled = False
                mnuUnattach.Enabled = False

                SpecialMenus(False)
            Case eCardLocation.Table
                mnuPlay.Enabled = False
                mnuDDiscard.Enabled = True
                mnuDiscard.Enabled = True
                mnuAttach.Enabled = True

                SpecialMenus(True)
            Case eCardLocation.Discard
                mnuPlay.Enabled = True
                mnuDDiscard.Enabled = False
                mnuDiscard.Enabled = False
                mnuAttach.Enabled = False
                mnuUnattach.Enabled = False

                SpecialMenus(False)

                ' mnuView is WithEvents, so assigning a fresh item wires ViewPiles to its Click.
                mnuView = New MenuItem
                mnuView.Text = "View Discard"

                flyCard.MenuItems.Add(mnuView)
            Case eCardLocation.Dead
                mnuPlay.Enabled = True
                mnuDDiscard.Enabled = True
                mnuDiscard.Enabled = True
                mnuAttach.Enabled = False
                mnuUnattach.Enabled = False

                SpecialMenus(False)

                mnuView = New MenuItem
                mnuView.Text = "View Dead"

                flyCard.MenuItems.Add(mnuView)
        End Select
    End Sub

    ''' <summary>
    ''' Enables or disables wound, heal and burden items by Allow for Companion, Minion and Ally. A
    ''' Frodo-side card or a Condition also gets its burden items switched.
    ''' </summary>
    Private Sub SpecialMenus(ByVal Allow As Boolean)
        If _Card.CardType = "Companion" Or _Card.CardType = "Minion" Or _Card.CardType = "Ally" Then

            mnuWound.Enabled = Allow
            mnuHeal.Enabled = Allow
            mnuBurden.Enabled = Allow
            mnuRemBurden.Enabled = Allow
        End If

        If _Card.Side = FRODO Or _Card.CardType = "Condition" Then
            mnuBurden.Enabled = Allow
            mnuRemBurden.Enabled = Allow
        End If

    End Sub

#End Region

#Region " Menu Items event handlers "
    ''' <summary>
    ''' Centres the site-control token. Division yields Double, and assigning it to X or Y rounds
    ''' half to even: 105 / 2 - 20 / 2 = 42.5 becomes 42.
    ''' </summary>
    Private Function GetSiteControlLoc() As Point
        Dim newPoint As New Point(0, 0)
        newPoint.X = Me.Width / 2 - _SiteCont.Width / 2
        newPoint.Y = Me.Height / 2 - _SiteCont.Height / 2

        Return newPoint
    End Function

    ''' <summary>
    ''' Only a card in the Hand is reparented and flown to AboveDeck. From any location the card is
    ''' then marked Table and registered as TableMine, and PLAY goes out with the card's ID and
    ''' UniqueID.
    ''' </summary>
    Private Sub PlayCard(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPlay.Click
        Dim sMsg As String

        If Me._CardLoc = eCardLocation.Hand Then
            Dim pFrom, pTo As Point

            pFrom = Nothing
            pTo = Nothing

            pFrom = New Point(0, Me.Location.Y)

            pTo = _PlayArea.AboveDeck

            _PlayArea.pnlHand.Controls.Remove(Me)
            _PlayArea.pnlTable.Controls.Add(Me)

            Me.Location = New Point(0, Me.Location.Y)
            _PlayArea.FlyCard(Me, pFrom, pTo)
        End If

        ' Coming from Hand, SetLocation sends no REMOVE, since only Dead, Discard and Table
        ' leavers report one; the PLAY message below tells the opponent instead. Coming from
        ' Discard, a REMOVE for OppDiscard goes out first.
        Me.SetLocation(eCardLocation.Table)

        _PlayArea.AddCardToTable(Me, eLocation.TableMine)

        sMsg = Actions.PLAY & Actions.CMDSEP & _Card.ID & Actions.CMDSEP & _Card.UniqueID
        SendMessage(Connect.eType.Command, sMsg)

        SendMessage(Connect.eType.SysMsg, "Plays " & _Card.Tittle)

        _PlayArea.UpdateCardsInHand()
    End Sub

    ''' <summary>
    ''' Enters attach mode; the next click on another card, handled by CardClick, makes that card
    ''' the host.
    ''' </summary>
    Private Sub AttachCard(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAttach.Click
        _PlayArea.AttachingCard = True
        _PlayArea.ToAttachCard = Me
    End Sub

    ''' <summary>
    ''' Detaches locally, then sends UNATTACH with this card's UniqueID so the other side can detach
    ''' it too.
    ''' </summary>
    Private Sub UnAttachCard(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnattach.Click
        Dim message As String

        Unattach()

        message = Me._Card.UniqueID
        SendMessage(Connect.eType.Command, Actions.UNATTACH & Actions.CMDSEP & message)

    End Sub

    Private Sub Wound(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWound.Click

        AddWound()

        SendMessage(Connect.eType.Command, Actions.WOUND & Actions.CMDSEP & Me._Card.UniqueID)
        SendMessage(Connect.eType.SysMsg, "Wounds " & _Card.Tittle)
    End Sub

    ''' <summary>
    ''' A Frodo-side card sends BURDEN with no card ID; any other card sends TOKEN with its
    ''' UniqueID.
    ''' </summary>
    Private Sub Burden(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBurden.Click
        AddBurden()

        If _Card.Side = FRODO Then
            SendMessage(Connect.eType.Command, Actions.BURDEN)

            SendMessage(Connect.eType.SysMsg, "Adds a Burden to " & _Card.Tittle)
        Else
            SendMessage(Connect.eType.Command, Actions.TOKEN & Actions.CMDSEP & Me._Card.UniqueID)
            SendMessage(Connect.eType.SysMsg, "Adds a Token to " & _Card.Tittle)
        End If
    End Sub


    ''' <summary>
    ''' DISCARD goes out before the local discard, so any REMOVE messages that RemoveAll sends for
    ''' attached cards follow it.
    ''' </summary>
    Private Sub Discard(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDiscard.Click, mnuDDiscard.Click
        SendMessage(Connect.eType.Command, Actions.DISCARD & Actions.CMDSEP & Me._Card.ID & Actions.CMDSEP & Me._Card.UniqueID)
        Discard(True)
        SendMessage(Connect.eType.SysMsg, "Discards " & _Card.Tittle)
        _PlayArea.UpdateCardsInHand()
    End Sub

    ''' <summary>
    ''' Same order as Discard: DEAD first, then the local move and any REMOVE messages for attached
    ''' cards.
    ''' </summary>
    Private Sub Dead(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDead.Click
        SendMessage(Connect.eType.Command, Actions.DEAD & Actions.CMDSEP & Me._Card.ID & Actions.CMDSEP & Me._Card.UniqueID)
        SendToDead(True)
        SendMessage(Connect.eType.SysMsg, "Puts " & _Card.Tittle & " in DeadPile")
        _PlayArea.UpdateCardsInHand()
    End Sub

    ''' <summary>
    ''' A Table card flies from where it stands to the table's origin. A Discard or Dead card is
    ''' first moved onto the table at its pile's location. SetLocation then reports leaving Table,
    ''' Discard or Dead, and the hand is rearranged.
    ''' </summary>
    Private Sub Hand(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHand.Click
        Dim pFrom, pTo As Point

        pFrom = Nothing
        pTo = Nothing

        If _CardLoc = eCardLocation.Table Then

            Dim CardY As Integer
            CardY = Me.Location.Y
            pFrom = New Point()
            pTo = New Point(0, 0)
            pFrom = Me.Location

            _PlayArea.FlyCard(Me, pFrom, pTo)

        ElseIf _CardLoc = eCardLocation.Discard Then

            Dim CardY As Integer
            CardY = Me.Location.Y
            pFrom = New Point()
            pTo = New Point(0, 0)
            pFrom = _PlayArea.pnlDiscard.Location

            _PlayArea.pnlDiscard.Controls.Remove(Me)
            _PlayArea.pnlTable.Controls.Add(Me)

            Me.Location = _PlayArea.pnlDiscard.Location

            _PlayArea.FlyCard(Me, pFrom, pTo)

        ElseIf _CardLoc = eCardLocation.Dead Then

            Dim CardY As Integer
            CardY = Me.Location.Y
            pFrom = New Point()
            pTo = New Point(0, 0)
            pFrom = _PlayArea.pnlDead.Location

            _PlayArea.pnlDead.Controls.Remove(Me)
            _PlayArea.pnlTable.Controls.Add(Me)

            Me.Location = _PlayArea.pnlDead.Location

            _PlayArea.FlyCard(Me, pFrom, pTo)

        End If

        SetLocation(eCardLocation.Hand)
        _PlayArea.AddCardToTable(Me, eLocation.Hand)
        SendMessage(Connect.eType.SysMsg, "Puts " & _Card.Tittle & " in Hand")
        _PlayArea.ArrangeCards()
        _PlayArea.UpdateCardsInHand()

    End Sub

    ''' <summary>
    ''' The card leaves its parent, SetLocation reports where it came from, and its PlayCard goes on
    ''' top of the game's draw deck; _game comes from the PlayArea setter.
    ''' </summary>
    Private Sub TopOfDeck(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeckTop.Click
        Dim pFrom As Point
        Dim pTo As Point

        If _CardLoc = eCardLocation.Hand Then

            Me.Parent.Controls.Remove(Me)

            With Me.Location
                pFrom = New Point(0, .Y)

                pTo = New Point()
                pTo = _PlayArea.pnlDeck.Location

                _PlayArea.FlyCard(Me, pFrom, pTo)
                Me.Parent.Controls.Remove(Me)
            End With
        ElseIf _CardLoc = eCardLocation.Table Then
            pFrom = New Point()
            pTo = New Point()
            pTo = _PlayArea.pnlDeck.Location
            pFrom = Me.Location
            _PlayArea.FlyCard(Me, pFrom, pTo)
            Me.Parent.Controls.Remove(Me)
        Else

            Me.Parent.Controls.Remove(Me)

        End If

        SetLocation(eCardLocation.Deck)
        _game.DrawDeck.AddToTop(_Card)

        SendMessage(Connect.eType.SysMsg, "Puts " & _Card.Tittle & " on top of Deck")
        _PlayArea.SetCardsInDeck()
        _PlayArea.UpdateCardsInHand()
    End Sub

    ''' <summary>
    ''' Same steps as TopOfDeck, but the card goes to the bottom of the draw deck.
    ''' </summary>
    Private Sub BottomOfDeck(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeckBottom.Click
        Dim pFrom As Point
        Dim pTo As Point

        If _CardLoc = eCardLocation.Hand Then

            Me.Parent.Controls.Remove(Me)
            Dim CardY As Integer
            CardY = Me.Location.Y
            pFrom = New Point(0, CardY)
            pTo = New Point()
            pTo = _PlayArea.pnlDeck.Location
            _PlayArea.FlyCard(Me, pFrom, pTo)
            Me.Parent.Controls.Remove(Me)
        ElseIf _CardLoc = eCardLocation.Table Then
            pFrom = New Point()
            pTo = New Point()
            pTo = _PlayArea.pnlDeck.Location
            pFrom = Me.Location
            _PlayArea.FlyCard(Me, pFrom, pTo)
            Me.Parent.Controls.Remove(Me)
        Else

            Me.Parent.Controls.Remove(Me)

        End If

        SetLocation(eCardLocation.Deck)
        _game.DrawDeck.AddToBottom(_Card)

        SendMessage(Connect.eType.SysMsg, "Puts " & _Card.Tittle & " on bottom of Deck")
        _PlayArea.SetCardsInDeck()
        _PlayArea.UpdateCardsInHand()
    End Sub

    Private Sub Heal(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHeal.Click
        ' The check stops a Heal message from going out when there is no wound to heal.
        If Me._Wounds.Count > 0 Then
            HealWound()
            SendMessage(Connect.eType.Command, Actions.HEAL & Actions.CMDSEP & Me._Card.UniqueID)
            SendMessage(Connect.eType.SysMsg, "Heals " & _Card.Tittle)
        End If

    End Sub

    ''' <summary>
    ''' A Frodo-side card sends REMBURDEN and a system message; any other card sends REMTOKEN with
    ''' its UniqueID and no system message.
    ''' </summary>
    Private Sub RemoveBurden(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRemBurden.Click
        If Me._Burdens.Count > 0 Then
            RemoveBurden()

            If _Card.Side = FRODO Then
                SendMessage(Connect.eType.Command, Actions.REMBURDEN)
                SendMessage(Connect.eType.SysMsg, "Removes Burden from " & _Card.Tittle)
            Else
                SendMessage(Connect.eType.Command, Actions.REMTOKEN & Actions.CMDSEP & Me._Card.UniqueID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects the PlayCard of each ctrlCard in the pile panel, skipping any other controls. It
    ''' announces the view, opens ShowSearch, and sends the stop message after ShowSearch returns.
    ''' </summary>
    Private Sub ViewPiles(ByVal sender As Object, ByVal e As EventArgs) Handles mnuView.Click
        Dim oControls As Control
        Dim oCard As ctrlCard
        Dim cards As PlayCardCollection
        Dim ctrlPile As Control

        Dim sMsg As String
        Dim pile As ePile
        Dim showD As Boolean
        showD = False

        If Me._CardLoc = eCardLocation.Dead Then
            ctrlPile = _PlayArea.pnlDead
            sMsg = "Views dead pile"
            pile = ePile.Dead
        Else
            ctrlPile = _PlayArea.pnlDiscard
            sMsg = "Views discard pile"
            pile = ePile.Discard
            showD = True
        End If

        cards = New PlayCardCollection()

        For Each oControls In ctrlPile.Controls
            If TypeOf oControls Is ctrlCard Then
                oCard = DirectCast(oControls, ctrlCard)
                cards.Add(oCard.MelvoLinCard)
            End If
        Next

        SendMessage(Connect.eType.SysMsg, sMsg)
        _PlayArea.ShowSearch(cards, pile, False, True)

        If showD Then
            sMsg = "Stops viewing Discard pile"
        Else
            sMsg = "Stops viewing Dead pile"
        End If

        SendMessage(Connect.eType.SysMsg, sMsg)
    End Sub

    Private Sub MoveToSite(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMove.Click
        Dim iSite As Integer
        ' Everything after the first five characters of the parent's name is the site number, as
        ' in "abcde12" giving 12; Convert.ToInt32 throws on non-digits.
        iSite = Convert.ToInt32(Me.Parent.Name.Substring(5))
        _PlayArea.MoveTo(iSite, True)

        SendMessage(Connect.eType.Command, Actions.SITEMOVE & Actions.CMDSEP & CStr(iSite))
    End Sub

    Private Sub ControlSite(ByVal sender As Object, ByVal e As EventArgs) Handles mnuControl.Click
        ' Acts only on an uncontrolled site. The site number sent is the single character at index
        ' 5 of the parent's name, as in "abcde7" giving "7".
        If _SiteCont Is Nothing Then
            ControlSite(True)

            Dim SiteName As String
            SiteName = Me.Parent.Name
            Dim iSite As String
            iSite = SiteName.Substring(5, 1)
            SendMessage(Connect.eType.Command, Actions.SITECONT & Actions.CMDSEP & iSite)
        End If
    End Sub

    Private Sub LiberateSite(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLiberate.Click
        ' Acts only on a controlled site and sends the same single-character site number as
        ' ControlSite.
        If Not _SiteCont Is Nothing Then
            LiberateSite()
            Dim SiteName As String

            SiteName = Me.Parent.Name
            Dim iSite As String
            iSite = SiteName.Substring(5, 1)
            SendMessage(Connect.eType.Command, Actions.SITELIB & Actions.CMDSEP & iSite)
        End If
    End Sub

    Private Sub RemoveSite(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRemove.Click
        Dim SiteName As String
        ' The parent's name is read before RemoveSite, because clearing the parent's controls
        ' takes this card out of it.
        SiteName = Me.Parent.Name()

        RemoveSite()

        SendMessage(Connect.eType.Command, Actions.SITEREM & Actions.CMDSEP & SiteName)
    End Sub


    ''' <summary>
    ''' WithEvents, so each new request assigned in Download is wired to DownloadComplete and
    ''' DownloadError.
    ''' </summary>
    Dim WithEvents webReq As AsyncWebReq

    ''' <summary>
    ''' Disables the button for the fetch. Setting Url is the only call made here; the request's
    ''' events handle the rest.
    ''' </summary>
    Private Sub Download(ByVal sender As Object, ByVal e As EventArgs) Handles btnDownload.Click

        btnDownload.Text = "Getting"
        btnDownload.Enabled = False

        webReq = New AsyncWebReq()
        webReq.Url = _Card.Href

    End Sub

    Private Sub DownloadComplete(ByVal stream As System.IO.MemoryStream) Handles webReq.DownloadComplete
        ' The event may be raised on another thread, so Invoke re-enters this method on the
        ' control's thread.
        If Me.InvokeRequired Then
            Me.Invoke(New DownloadCompleteHandler(AddressOf DownloadComplete), New Object() {stream})
        Else
            Try
                Dim newImg As Image
                Dim szFileName As String
                Dim szFile As String

                ' The file name is the last URL segment with its slash turned into the platform's path
                ' separator, so ".../abc.jpg" is saved as Images & "\abc.jpg" on Windows.
                szFileName = _Card.Href.Substring(_Card.Href.LastIndexOf("/"))
                szFileName = szFileName.Replace("/", System.IO.Path.DirectorySeparatorChar)

                szFile = XmlSettings.Images & szFileName
                newImg = Image.FromStream(stream)
                newImg.Save(szFile)
                ' A copy, since a picture read from a stream needs the stream, which is closed below.
                _Card.Image = New Bitmap(newImg)

                ' Any failure while decoding or saving restores the button, and the stream is
                ' closed either way.
                InitializeCard(True)
            Catch ex As Exception
                btnDownload.Text = "Get Image"
                btnDownload.Enabled = True
            Finally
                stream.Close()
            End Try
        End If
    End Sub

    Private Sub DownloadError(ByVal ex As Exception) Handles webReq.AsyncError
        ' Marshals to the control's thread as DownloadComplete does, then re-enables the button
        ' for another try.
        If Me.InvokeRequired Then
            Me.Invoke(New AsyncWebReq.AsyncErrorEventHandler(AddressOf DownloadError), New Object() {ex})
        Else
            btnDownload.Text = "Get Image"
            btnDownload.Enabled = True
        End If
    End Sub

#End Region


    ''' <summary>
    ''' From the Hand, plays the card as PlayCard does. For the player's own Table card, discards it
    ''' as the Discard menu does. From Discard or Dead, opens that pile as ViewPiles does. In any
    ''' other case, such as an opponent's table card, nothing happens.
    ''' </summary>
    Private Sub cardDouble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick, picImg.DoubleClick
        If Me._CardLoc = eCardLocation.Hand Then
            Dim pFrom, pTo As Point

            pFrom = Nothing
            pTo = Nothing

            pFrom = New Point(0, Me.Location.Y)

            pTo = _PlayArea.AboveDeck

            _PlayArea.pnlHand.Controls.Remove(Me)
            _PlayArea.pnlTable.Controls.Add(Me)

            Me.Location = New Point(0, Me.Location.Y)
            _PlayArea.FlyCard(Me, pFrom, pTo)

            Me.SetLocation(eCardLocation.Table)

            _PlayArea.AddCardToTable(Me, eLocation.TableMine)

            Dim sMsg As String
            sMsg = Actions.PLAY & Actions.CMDSEP & _Card.ID & Actions.CMDSEP & _Card.UniqueID
            SendMessage(Connect.eType.Command, sMsg)

            SendMessage(Connect.eType.SysMsg, "Plays " & _Card.Tittle)

            _PlayArea.UpdateCardsInHand()
        ElseIf Me.CardLoc = eCardLocation.Table And _MyCard Then
            SendMessage(Connect.eType.Command, Actions.DISCARD & Actions.CMDSEP & Me._Card.ID & Actions.CMDSEP & Me._Card.UniqueID)
            Discard(True)
            SendMessage(Connect.eType.SysMsg, "Discards " & _Card.Tittle)
            _PlayArea.UpdateCardsInHand()
        ElseIf Me.CardLoc = eCardLocation.Discard Or Me.CardLoc = eCardLocation.Dead Then

            Dim oControls As Control
            Dim oCard As ctrlCard
            Dim cards As PlayCardCollection
            Dim ctrlPile As Control

            Dim sMsg As String
            Dim pile As ePile
            Dim showD As Boolean
            showD = False

            If Me._CardLoc = eCardLocation.Dead Then
                ctrlPile = _PlayArea.pnlDead
                sMsg = "Views dead pile"
                pile = ePile.Dead
            Else
                ctrlPile = _PlayArea.pnlDiscard
                sMsg = "Views discard pile"
                pile = ePile.Discard
                showD = True
            End If

            cards = New PlayCardCollection()

            For Each oControls In ctrlPile.Controls
                If TypeOf oControls Is ctrlCard Then
                    oCard = DirectCast(oControls, ctrlCard)
                    cards.Add(oCard.MelvoLinCard)
                End If
            Next

            SendMessage(Connect.eType.SysMsg, sMsg)
            _PlayArea.ShowSearch(cards, pile, False, True)

            If showD Then
                sMsg = "Stops viewing Discard pile"
            Else
                sMsg = "Stops viewing Dead pile"
            End If

            SendMessage(Connect.eType.SysMsg, sMsg)
        End If
    End Sub
End Class
