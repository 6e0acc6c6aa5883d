Option Strict Off
Option Explicit On 
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlayArea
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlHand As System.Windows.Forms.Panel
    Friend WithEvents pnlTable As System.Windows.Forms.Panel
    Friend WithEvents pnlDiscard As System.Windows.Forms.Panel
    Friend WithEvents pnlDead As System.Windows.Forms.Panel
    Friend WithEvents pnlOppDead As System.Windows.Forms.Panel
    Friend WithEvents Site_1 As System.Windows.Forms.Panel
    Friend WithEvents pnlOppDiscard As System.Windows.Forms.Panel
    Friend WithEvents lblOppDead As System.Windows.Forms.Label
    Friend WithEvents lblOppDiscard As System.Windows.Forms.Label
    Friend WithEvents lblDead As System.Windows.Forms.Label
    Friend WithEvents lblDiscard As System.Windows.Forms.Label
    Friend WithEvents mnuRedraw As System.Windows.Forms.MenuItem
    Friend WithEvents pnlOppDeck As System.Windows.Forms.Panel
    Friend WithEvents pnlDeck As System.Windows.Forms.Panel
    Friend WithEvents pnlSites As System.Windows.Forms.Panel
    Friend WithEvents flyHand As System.Windows.Forms.ContextMenu
    Friend WithEvents flyDeck As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuPlayBearer As System.Windows.Forms.MenuItem
    Friend WithEvents flyPiles As System.Windows.Forms.ContextMenu
    Friend WithEvents lblCards As System.Windows.Forms.Label
    Friend WithEvents flySites As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuShuffleDeck As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeckSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeckShuffle As System.Windows.Forms.MenuItem
    Friend WithEvents lblOppCards As System.Windows.Forms.Label
    Friend WithEvents btnOppFellow As System.Windows.Forms.Button
    Friend WithEvents btnMyFellow As System.Windows.Forms.Button
    Friend WithEvents mnuShowHand As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeckView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewTop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewBottom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeckShow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowTop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowBottom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHandArrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSite1 As LanriTo.siteMenuItem
    Friend WithEvents mnuSite2 As LanriTo.siteMenuItem
    Friend WithEvents mnuSite3 As LanriTo.siteMenuItem
    Friend WithEvents mnuSite4 As LanriTo.siteMenuItem
    Friend WithEvents mnuSite5 As LanriTo.siteMenuItem
    Friend WithEvents mnuDiscardRandom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDraw5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDraw3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDraw1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeckReconcile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSite6 As LanriTo.siteMenuItem
    Friend WithEvents mnuSite7 As LanriTo.siteMenuItem
    Friend WithEvents mnuSite8 As LanriTo.siteMenuItem
    Friend WithEvents mnuDeckDraw As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSite9 As LanriTo.siteMenuItem
    Friend WithEvents mnuSites As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReconcile As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PlayArea))
        Me.pnlHand = New System.Windows.Forms.Panel
        Me.pnlTable = New System.Windows.Forms.Panel
        Me.btnMyTurn = New System.Windows.Forms.Button
        Me.btnMyFellow = New System.Windows.Forms.Button
        Me.btnOppFellow = New System.Windows.Forms.Button
        Me.pnlSites = New System.Windows.Forms.Panel
        Me.Site_1 = New System.Windows.Forms.Panel
        Me.Site_2 = New System.Windows.Forms.Panel
        Me.Site_3 = New System.Windows.Forms.Panel
        Me.Site_4 = New System.Windows.Forms.Panel
        Me.Site_5 = New System.Windows.Forms.Panel
        Me.Site_6 = New System.Windows.Forms.Panel
        Me.Site_7 = New System.Windows.Forms.Panel
        Me.Site_8 = New System.Windows.Forms.Panel
        Me.Site_9 = New System.Windows.Forms.Panel
        Me.pnlDeck = New System.Windows.Forms.Panel
        Me.lblCards = New System.Windows.Forms.Label
        Me.pnlOppDeck = New System.Windows.Forms.Panel
        Me.lblOppCards = New System.Windows.Forms.Label
        Me.pnlDiscard = New System.Windows.Forms.Panel
        Me.lblDiscard = New System.Windows.Forms.Label
        Me.pnlOppDead = New System.Windows.Forms.Panel
        Me.lblOppDead = New System.Windows.Forms.Label
        Me.pnlOppDiscard = New System.Windows.Forms.Panel
        Me.lblOppDiscard = New System.Windows.Forms.Label
        Me.pnlDead = New System.Windows.Forms.Panel
        Me.lblDead = New System.Windows.Forms.Label
        Me.btnShowSites = New System.Windows.Forms.Button
        Me.btnHideSites = New System.Windows.Forms.Button
        Me.pnlSiteStack = New System.Windows.Forms.Panel
        Me.btnSiteStack = New System.Windows.Forms.Button
        Me.flyHand = New System.Windows.Forms.ContextMenu
        Me.mnuHandArrange = New System.Windows.Forms.MenuItem
        Me.mnuReconcile = New System.Windows.Forms.MenuItem
        Me.mnuShowHand = New System.Windows.Forms.MenuItem
        Me.mnuDiscardRandom = New System.Windows.Forms.MenuItem
        Me.mnuShuffleDeck = New System.Windows.Forms.MenuItem
        Me.flyDeck = New System.Windows.Forms.ContextMenu
        Me.mnuPlayBearer = New System.Windows.Forms.MenuItem
        Me.mnuRedraw = New System.Windows.Forms.MenuItem
        Me.mnuDeckDraw = New System.Windows.Forms.MenuItem
        Me.mnuDraw1 = New System.Windows.Forms.MenuItem
        Me.mnuDraw3 = New System.Windows.Forms.MenuItem
        Me.mnuDraw5 = New System.Windows.Forms.MenuItem
        Me.mnuDeckReconcile = New System.Windows.Forms.MenuItem
        Me.mnuDeckSearch = New System.Windows.Forms.MenuItem
        Me.mnuDeckShuffle = New System.Windows.Forms.MenuItem
        Me.mnuDeckView = New System.Windows.Forms.MenuItem
        Me.mnuViewTop = New System.Windows.Forms.MenuItem
        Me.mnuViewBottom = New System.Windows.Forms.MenuItem
        Me.mnuDeckShow = New System.Windows.Forms.MenuItem
        Me.mnuShowTop = New System.Windows.Forms.MenuItem
        Me.mnuShowBottom = New System.Windows.Forms.MenuItem
        Me.flyPiles = New System.Windows.Forms.ContextMenu
        Me.flySites = New System.Windows.Forms.ContextMenu
        Me.mnuSites = New System.Windows.Forms.MenuItem
        Me.mnuSite1 = New LanriTo.siteMenuItem
        Me.mnuSite2 = New LanriTo.siteMenuItem
        Me.mnuSite3 = New LanriTo.siteMenuItem
        Me.mnuSite4 = New LanriTo.siteMenuItem
        Me.mnuSite5 = New LanriTo.siteMenuItem
        Me.mnuSite6 = New LanriTo.siteMenuItem
        Me.mnuSite7 = New LanriTo.siteMenuItem
        Me.mnuSite8 = New LanriTo.siteMenuItem
        Me.mnuSite9 = New LanriTo.siteMenuItem
        Me.flySiteStack = New System.Windows.Forms.ContextMenu
        Me.mnuItemFill = New System.Windows.Forms.MenuItem
        Me.mnuItemRemoveSite = New System.Windows.Forms.MenuItem
        Me.mnuItemRevealRandom = New System.Windows.Forms.MenuItem
        Me.pnlTable.SuspendLayout()
        Me.pnlSites.SuspendLayout()
        Me.pnlDeck.SuspendLayout()
        Me.pnlOppDeck.SuspendLayout()
        Me.pnlDiscard.SuspendLayout()
        Me.pnlOppDead.SuspendLayout()
        Me.pnlOppDiscard.SuspendLayout()
        Me.pnlDead.SuspendLayout()
        Me.pnlSiteStack.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHand
        '
        Me.pnlHand.BackColor = System.Drawing.Color.White
        Me.pnlHand.BackgroundImage = CType(resources.GetObject("pnlHand.BackgroundImage"), System.Drawing.Image)
        Me.pnlHand.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlHand.Location = New System.Drawing.Point(0, 0)
        Me.pnlHand.Name = "pnlHand"
        Me.pnlHand.Size = New System.Drawing.Size(90, 520)
        Me.pnlHand.TabIndex = 0
        '
        'pnlTable
        '
        Me.pnlTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlTable.BackgroundImage = CType(resources.GetObject("pnlTable.BackgroundImage"), System.Drawing.Image)
        Me.pnlTable.Controls.Add(Me.btnMyTurn)
        Me.pnlTable.Controls.Add(Me.btnMyFellow)
        Me.pnlTable.Controls.Add(Me.btnOppFellow)
        Me.pnlTable.Controls.Add(Me.pnlSites)
        Me.pnlTable.Controls.Add(Me.pnlDeck)
        Me.pnlTable.Controls.Add(Me.pnlOppDeck)
        Me.pnlTable.Controls.Add(Me.pnlDiscard)
        Me.pnlTable.Controls.Add(Me.pnlOppDead)
        Me.pnlTable.Controls.Add(Me.pnlOppDiscard)
        Me.pnlTable.Controls.Add(Me.pnlDead)
        Me.pnlTable.Controls.Add(Me.btnShowSites)
        Me.pnlTable.Controls.Add(Me.pnlSiteStack)
        Me.pnlTable.Location = New System.Drawing.Point(90, 0)
        Me.pnlTable.Name = "pnlTable"
        Me.pnlTable.Size = New System.Drawing.Size(486, 520)
        Me.pnlTable.TabIndex = 1
        '
        'btnMyTurn
        '
        Me.btnMyTurn.BackgroundImage = CType(resources.GetObject("btnMyTurn.BackgroundImage"), System.Drawing.Image)
        Me.btnMyTurn.Location = New System.Drawing.Point(0, 496)
        Me.btnMyTurn.Name = "btnMyTurn"
        Me.btnMyTurn.Size = New System.Drawing.Size(105, 24)
        Me.btnMyTurn.TabIndex = 26
        Me.btnMyTurn.Text = "Start My Turn"
        '
        'btnMyFellow
        '
        Me.btnMyFellow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMyFellow.BackgroundImage = CType(resources.GetObject("btnMyFellow.BackgroundImage"), System.Drawing.Image)
        Me.btnMyFellow.Location = New System.Drawing.Point(248, 480)
        Me.btnMyFellow.Name = "btnMyFellow"
        Me.btnMyFellow.Size = New System.Drawing.Size(72, 32)
        Me.btnMyFellow.TabIndex = 24
        Me.btnMyFellow.Text = "Hide FellowShip"
        '
        'btnOppFellow
        '
        Me.btnOppFellow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOppFellow.BackgroundImage = CType(resources.GetObject("btnOppFellow.BackgroundImage"), System.Drawing.Image)
        Me.btnOppFellow.Location = New System.Drawing.Point(248, 8)
        Me.btnOppFellow.Name = "btnOppFellow"
        Me.btnOppFellow.Size = New System.Drawing.Size(72, 32)
        Me.btnOppFellow.TabIndex = 23
        Me.btnOppFellow.Text = "Hide Fellowship"
        '
        'pnlSites
        '
        Me.pnlSites.BackColor = System.Drawing.Color.Black
        Me.pnlSites.Controls.Add(Me.Site_1)
        Me.pnlSites.Controls.Add(Me.Site_2)
        Me.pnlSites.Controls.Add(Me.Site_3)
        Me.pnlSites.Controls.Add(Me.Site_4)
        Me.pnlSites.Controls.Add(Me.Site_5)
        Me.pnlSites.Controls.Add(Me.Site_6)
        Me.pnlSites.Controls.Add(Me.Site_7)
        Me.pnlSites.Controls.Add(Me.Site_8)
        Me.pnlSites.Controls.Add(Me.Site_9)
        Me.pnlSites.Controls.Add(Me.btnHideSites)
        Me.pnlSites.Location = New System.Drawing.Point(0, 0)
        Me.pnlSites.Name = "pnlSites"
        Me.pnlSites.Size = New System.Drawing.Size(184, 472)
        Me.pnlSites.TabIndex = 21
        '
        'Site_1
        '
        Me.Site_1.BackColor = System.Drawing.Color.Black
        Me.Site_1.BackgroundImage = CType(resources.GetObject("Site_1.BackgroundImage"), System.Drawing.Image)
        Me.Site_1.Location = New System.Drawing.Point(0, 400)
        Me.Site_1.Name = "Site_1"
        Me.Site_1.Size = New System.Drawing.Size(105, 70)
        Me.Site_1.TabIndex = 8
        '
        'Site_2
        '
        Me.Site_2.BackColor = System.Drawing.Color.Black
        Me.Site_2.BackgroundImage = CType(resources.GetObject("Site_2.BackgroundImage"), System.Drawing.Image)
        Me.Site_2.Location = New System.Drawing.Point(0, 350)
        Me.Site_2.Name = "Site_2"
        Me.Site_2.Size = New System.Drawing.Size(105, 70)
        Me.Site_2.TabIndex = 7
        '
        'Site_3
        '
        Me.Site_3.BackColor = System.Drawing.Color.Black
        Me.Site_3.BackgroundImage = CType(resources.GetObject("Site_3.BackgroundImage"), System.Drawing.Image)
        Me.Site_3.Location = New System.Drawing.Point(0, 300)
        Me.Site_3.Name = "Site_3"
        Me.Site_3.Size = New System.Drawing.Size(105, 70)
        Me.Site_3.TabIndex = 6
        '
        'Site_4
        '
        Me.Site_4.BackColor = System.Drawing.Color.Black
        Me.Site_4.BackgroundImage = CType(resources.GetObject("Site_4.BackgroundImage"), System.Drawing.Image)
        Me.Site_4.Location = New System.Drawing.Point(0, 250)
        Me.Site_4.Name = "Site_4"
        Me.Site_4.Size = New System.Drawing.Size(105, 70)
        Me.Site_4.TabIndex = 5
        '
        'Site_5
        '
        Me.Site_5.BackColor = System.Drawing.Color.Black
        Me.Site_5.BackgroundImage = CType(resources.GetObject("Site_5.BackgroundImage"), System.Drawing.Image)
        Me.Site_5.Location = New System.Drawing.Point(0, 200)
        Me.Site_5.Name = "Site_5"
        Me.Site_5.Size = New System.Drawing.Size(105, 70)
        Me.Site_5.TabIndex = 4
        '
        'Site_6
        '
        Me.Site_6.BackColor = System.Drawing.Color.Black
        Me.Site_6.BackgroundImage = CType(resources.GetObject("Site_6.BackgroundImage"), System.Drawing.Image)
        Me.Site_6.Location = New System.Drawing.Point(0, 150)
        Me.Site_6.Name = "Site_6"
        Me.Site_6.Size = New System.Drawing.Size(105, 70)
        Me.Site_6.TabIndex = 3
        '
        'Site_7
        '
        Me.Site_7.BackColor = System.Drawing.Color.Black
        Me.Site_7.BackgroundImage = CType(resources.GetObject("Site_7.BackgroundImage"), System.Drawing.Image)
        Me.Site_7.Location = New System.Drawing.Point(0, 100)
        Me.Site_7.Name = "Site_7"
        Me.Site_7.Size = New System.Drawing.Size(105, 70)
        Me.Site_7.TabIndex = 2
        '
        'Site_8
        '
        Me.Site_8.BackColor = System.Drawing.Color.Black
        Me.Site_8.BackgroundImage = CType(resources.GetObject("Site_8.BackgroundImage"), System.Drawing.Image)
        Me.Site_8.Location = New System.Drawing.Point(0, 50)
        Me.Site_8.Name = "Site_8"
        Me.Site_8.Size = New System.Drawing.Size(105, 70)
        Me.Site_8.TabIndex = 1
        '
        'Site_9
        '
        Me.Site_9.BackColor = System.Drawing.Color.Black
        Me.Site_9.BackgroundImage = CType(resources.GetObject("Site_9.BackgroundImage"), System.Drawing.Image)
        Me.Site_9.Location = New System.Drawing.Point(0, 0)
        Me.Site_9.Name = "Site_9"
        Me.Site_9.Size = New System.Drawing.Size(105, 70)
        Me.Site_9.TabIndex = 0
        '
        'pnlDeck
        '
        Me.pnlDeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDeck.BackColor = System.Drawing.Color.Black
        Me.pnlDeck.BackgroundImage = CType(resources.GetObject("pnlDeck.BackgroundImage"), System.Drawing.Image)
        Me.pnlDeck.Controls.Add(Me.lblCards)
        Me.pnlDeck.Location = New System.Drawing.Point(328, 408)
        Me.pnlDeck.Name = "pnlDeck"
        Me.pnlDeck.Size = New System.Drawing.Size(70, 105)
        Me.pnlDeck.TabIndex = 2
        '
        'lblCards
        '
        Me.lblCards.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCards.ForeColor = System.Drawing.SystemColors.Window
        Me.lblCards.Location = New System.Drawing.Point(0, 0)
        Me.lblCards.Name = "lblCards"
        Me.lblCards.Size = New System.Drawing.Size(70, 16)
        Me.lblCards.TabIndex = 0
        Me.lblCards.Text = "Draw"
        Me.lblCards.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOppDeck
        '
        Me.pnlOppDeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOppDeck.BackColor = System.Drawing.Color.Black
        Me.pnlOppDeck.BackgroundImage = CType(resources.GetObject("pnlOppDeck.BackgroundImage"), System.Drawing.Image)
        Me.pnlOppDeck.Controls.Add(Me.lblOppCards)
        Me.pnlOppDeck.Location = New System.Drawing.Point(328, 8)
        Me.pnlOppDeck.Name = "pnlOppDeck"
        Me.pnlOppDeck.Size = New System.Drawing.Size(70, 105)
        Me.pnlOppDeck.TabIndex = 1
        '
        'lblOppCards
        '
        Me.lblOppCards.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblOppCards.ForeColor = System.Drawing.SystemColors.Window
        Me.lblOppCards.Location = New System.Drawing.Point(0, 0)
        Me.lblOppCards.Name = "lblOppCards"
        Me.lblOppCards.Size = New System.Drawing.Size(70, 16)
        Me.lblOppCards.TabIndex = 1
        Me.lblOppCards.Text = "Draw"
        Me.lblOppCards.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDiscard
        '
        Me.pnlDiscard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDiscard.BackColor = System.Drawing.Color.Transparent
        Me.pnlDiscard.BackgroundImage = CType(resources.GetObject("pnlDiscard.BackgroundImage"), System.Drawing.Image)
        Me.pnlDiscard.Controls.Add(Me.lblDiscard)
        Me.pnlDiscard.Location = New System.Drawing.Point(408, 408)
        Me.pnlDiscard.Name = "pnlDiscard"
        Me.pnlDiscard.Size = New System.Drawing.Size(72, 104)
        Me.pnlDiscard.TabIndex = 8
        '
        'lblDiscard
        '
        Me.lblDiscard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDiscard.BackColor = System.Drawing.Color.Transparent
        Me.lblDiscard.Location = New System.Drawing.Point(0, 0)
        Me.lblDiscard.Name = "lblDiscard"
        Me.lblDiscard.Size = New System.Drawing.Size(70, 24)
        Me.lblDiscard.TabIndex = 4
        Me.lblDiscard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOppDead
        '
        Me.pnlOppDead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOppDead.BackColor = System.Drawing.Color.Transparent
        Me.pnlOppDead.BackgroundImage = CType(resources.GetObject("pnlOppDead.BackgroundImage"), System.Drawing.Image)
        Me.pnlOppDead.Controls.Add(Me.lblOppDead)
        Me.pnlOppDead.Location = New System.Drawing.Point(408, 120)
        Me.pnlOppDead.Name = "pnlOppDead"
        Me.pnlOppDead.Size = New System.Drawing.Size(72, 104)
        Me.pnlOppDead.TabIndex = 10
        '
        'lblOppDead
        '
        Me.lblOppDead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOppDead.BackColor = System.Drawing.Color.Transparent
        Me.lblOppDead.Location = New System.Drawing.Point(0, 0)
        Me.lblOppDead.Name = "lblOppDead"
        Me.lblOppDead.Size = New System.Drawing.Size(70, 24)
        Me.lblOppDead.TabIndex = 7
        Me.lblOppDead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOppDiscard
        '
        Me.pnlOppDiscard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOppDiscard.BackColor = System.Drawing.Color.Transparent
        Me.pnlOppDiscard.BackgroundImage = CType(resources.GetObject("pnlOppDiscard.BackgroundImage"), System.Drawing.Image)
        Me.pnlOppDiscard.Controls.Add(Me.lblOppDiscard)
        Me.pnlOppDiscard.Location = New System.Drawing.Point(408, 8)
        Me.pnlOppDiscard.Name = "pnlOppDiscard"
        Me.pnlOppDiscard.Size = New System.Drawing.Size(72, 104)
        Me.pnlOppDiscard.TabIndex = 11
        '
        'lblOppDiscard
        '
        Me.lblOppDiscard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOppDiscard.BackColor = System.Drawing.Color.Transparent
        Me.lblOppDiscard.Location = New System.Drawing.Point(0, 0)
        Me.lblOppDiscard.Name = "lblOppDiscard"
        Me.lblOppDiscard.Size = New System.Drawing.Size(70, 24)
        Me.lblOppDiscard.TabIndex = 6
        Me.lblOppDiscard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDead
        '
        Me.pnlDead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDead.BackColor = System.Drawing.Color.Transparent
        Me.pnlDead.BackgroundImage = CType(resources.GetObject("pnlDead.BackgroundImage"), System.Drawing.Image)
        Me.pnlDead.Controls.Add(Me.lblDead)
        Me.pnlDead.Location = New System.Drawing.Point(408, 296)
        Me.pnlDead.Name = "pnlDead"
        Me.pnlDead.Size = New System.Drawing.Size(72, 104)
        Me.pnlDead.TabIndex = 9
        '
        'lblDead
        '
        Me.lblDead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDead.BackColor = System.Drawing.Color.Transparent
        Me.lblDead.Location = New System.Drawing.Point(0, 0)
        Me.lblDead.Name = "lblDead"
        Me.lblDead.Size = New System.Drawing.Size(70, 16)
        Me.lblDead.TabIndex = 5
        Me.lblDead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnShowSites
        '
        Me.btnShowSites.BackgroundImage = CType(resources.GetObject("btnShowSites.BackgroundImage"), System.Drawing.Image)
        Me.btnShowSites.Location = New System.Drawing.Point(8, 8)
        Me.btnShowSites.Name = "btnShowSites"
        Me.btnShowSites.Size = New System.Drawing.Size(72, 32)
        Me.btnShowSites.TabIndex = 25
        Me.btnShowSites.Text = "Show Sites"
        '
        'btnHideSites
        '
        Me.btnHideSites.BackColor = System.Drawing.SystemColors.Control
        Me.btnHideSites.BackgroundImage = CType(resources.GetObject("btnHideSites.BackgroundImage"), System.Drawing.Image)
        Me.btnHideSites.Location = New System.Drawing.Point(112, 8)
        Me.btnHideSites.Name = "btnHideSites"
        Me.btnHideSites.Size = New System.Drawing.Size(72, 32)
        Me.btnHideSites.TabIndex = 9
        Me.btnHideSites.Text = "Hide Sites"
        '
        'pnlSiteStack
        '
        Me.pnlSiteStack.BackgroundImage = CType(resources.GetObject("pnlSiteStack.BackgroundImage"), System.Drawing.Image)
        Me.pnlSiteStack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSiteStack.Controls.Add(Me.btnSiteStack)
        Me.pnlSiteStack.Location = New System.Drawing.Point(0, 472)
        Me.pnlSiteStack.Name = "pnlSiteStack"
        Me.pnlSiteStack.Size = New System.Drawing.Size(104, 24)
        Me.pnlSiteStack.TabIndex = 22
        '
        'btnSiteStack
        '
        Me.btnSiteStack.BackColor = System.Drawing.Color.Transparent
        Me.btnSiteStack.Location = New System.Drawing.Point(0, 0)
        Me.btnSiteStack.Name = "btnSiteStack"
        Me.btnSiteStack.Size = New System.Drawing.Size(104, 24)
        Me.btnSiteStack.TabIndex = 26
        Me.btnSiteStack.Text = "Site Stack"
        '
        'flyHand
        '
        Me.flyHand.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHandArrange, Me.mnuReconcile, Me.mnuShowHand, Me.mnuDiscardRandom, Me.mnuShuffleDeck})
        '
        'mnuHandArrange
        '
        Me.mnuHandArrange.Index = 0
        Me.mnuHandArrange.Text = "Arrange Cards"
        '
        'mnuReconcile
        '
        Me.mnuReconcile.Index = 1
        Me.mnuReconcile.Text = "Reconcile"
        '
        'mnuShowHand
        '
        Me.mnuShowHand.Index = 2
        Me.mnuShowHand.Text = "Show Hand"
        '
        'mnuDiscardRandom
        '
        Me.mnuDiscardRandom.Index = 3
        Me.mnuDiscardRandom.Text = "Discard Random"
        '
        'mnuShuffleDeck
        '
        Me.mnuShuffleDeck.Index = 4
        Me.mnuShuffleDeck.Text = "Shuffle in Deck"
        '
        'flyDeck
        '
        Me.flyDeck.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPlayBearer, Me.mnuRedraw, Me.mnuDeckDraw, Me.mnuDeckReconcile, Me.mnuDeckSearch, Me.mnuDeckShuffle, Me.mnuDeckView, Me.mnuDeckShow})
        '
        'mnuPlayBearer
        '
        Me.mnuPlayBearer.Index = 0
        Me.mnuPlayBearer.Text = "Play Bearer"
        '
        'mnuRedraw
        '
        Me.mnuRedraw.Index = 1
        Me.mnuRedraw.Text = "Re-Draw"
        '
        'mnuDeckDraw
        '
        Me.mnuDeckDraw.Index = 2
        Me.mnuDeckDraw.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDraw1, Me.mnuDraw3, Me.mnuDraw5})
        Me.mnuDeckDraw.Text = "Draw"
        '
        'mnuDraw1
        '
        Me.mnuDraw1.Index = 0
        Me.mnuDraw1.Text = "1"
        '
        'mnuDraw3
        '
        Me.mnuDraw3.Index = 1
        Me.mnuDraw3.Text = "3"
        '
        'mnuDraw5
        '
        Me.mnuDraw5.Index = 2
        Me.mnuDraw5.Text = "5"
        '
        'mnuDeckReconcile
        '
        Me.mnuDeckReconcile.Index = 3
        Me.mnuDeckReconcile.Text = "Reconcile"
        '
        'mnuDeckSearch
        '
        Me.mnuDeckSearch.Index = 4
        Me.mnuDeckSearch.Text = "Search"
        '
        'mnuDeckShuffle
        '
        Me.mnuDeckShuffle.Index = 5
        Me.mnuDeckShuffle.Text = "Shuffle"
        '
        'mnuDeckView
        '
        Me.mnuDeckView.Index = 6
        Me.mnuDeckView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewTop, Me.mnuViewBottom})
        Me.mnuDeckView.Text = "View"
        '
        'mnuViewTop
        '
        Me.mnuViewTop.Index = 0
        Me.mnuViewTop.Text = "Top..."
        '
        'mnuViewBottom
        '
        Me.mnuViewBottom.Index = 1
        Me.mnuViewBottom.Text = "Bottom..."
        '
        'mnuDeckShow
        '
        Me.mnuDeckShow.Index = 7
        Me.mnuDeckShow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowTop, Me.mnuShowBottom})
        Me.mnuDeckShow.Text = "Show"
        '
        'mnuShowTop
        '
        Me.mnuShowTop.Index = 0
        Me.mnuShowTop.Text = "Top..."
        '
        'mnuShowBottom
        '
        Me.mnuShowBottom.Index = 1
        Me.mnuShowBottom.Text = "Bottom..."
        '
        'flySites
        '
        Me.flySites.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSites})
        '
        'mnuSites
        '
        Me.mnuSites.Index = 0
        Me.mnuSites.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSite1, Me.mnuSite2, Me.mnuSite3, Me.mnuSite4, Me.mnuSite5, Me.mnuSite6, Me.mnuSite7, Me.mnuSite8, Me.mnuSite9})
        Me.mnuSites.Text = "Play Site"
        '
        'mnuSite1
        '
        Me.mnuSite1.Index = 0
        Me.mnuSite1.SiteID = Nothing
        Me.mnuSite1.Text = "1"
        '
        'mnuSite2
        '
        Me.mnuSite2.Index = 1
        Me.mnuSite2.SiteID = Nothing
        Me.mnuSite2.Text = "2"
        '
        'mnuSite3
        '
        Me.mnuSite3.Index = 2
        Me.mnuSite3.SiteID = Nothing
        Me.mnuSite3.Text = "3"
        '
        'mnuSite4
        '
        Me.mnuSite4.Index = 3
        Me.mnuSite4.SiteID = Nothing
        Me.mnuSite4.Text = "4"
        '
        'mnuSite5
        '
        Me.mnuSite5.Index = 4
        Me.mnuSite5.SiteID = Nothing
        Me.mnuSite5.Text = "5"
        '
        'mnuSite6
        '
        Me.mnuSite6.Index = 5
        Me.mnuSite6.SiteID = Nothing
        Me.mnuSite6.Text = "6"
        '
        'mnuSite7
        '
        Me.mnuSite7.Index = 6
        Me.mnuSite7.SiteID = Nothing
        Me.mnuSite7.Text = "7"
        '
        'mnuSite8
        '
        Me.mnuSite8.Index = 7
        Me.mnuSite8.SiteID = Nothing
        Me.mnuSite8.Text = "8"
        '
        'mnuSite9
        '
        Me.mnuSite9.Index = 8
        Me.mnuSite9.SiteID = Nothing
        Me.mnuSite9.Text = "9"
        '
        'flySiteStack
        '
        Me.flySiteStack.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuItemFill, Me.mnuItemRemoveSite, Me.mnuItemRevealRandom})
        '
        'mnuItemFill
        '
        Me.mnuItemFill.Index = 0
        Me.mnuItemFill.Text = "Fill"
        '
        'mnuItemRemoveSite
        '
        Me.mnuItemRemoveSite.Index = 1
        Me.mnuItemRemoveSite.Text = "Remove a site"
        '
        'mnuItemRevealRandom
        '
        Me.mnuItemRevealRandom.Index = 2
        Me.mnuItemRevealRandom.Text = "Reveal Random"
        '
        'PlayArea
        '
        Me.Controls.Add(Me.pnlTable)
        Me.Controls.Add(Me.pnlHand)
        Me.Name = "PlayArea"
        Me.Size = New System.Drawing.Size(576, 520)
        Me.pnlTable.ResumeLayout(False)
        Me.pnlSites.ResumeLayout(False)
        Me.pnlDeck.ResumeLayout(False)
        Me.pnlOppDeck.ResumeLayout(False)
        Me.pnlDiscard.ResumeLayout(False)
        Me.pnlOppDead.ResumeLayout(False)
        Me.pnlOppDiscard.ResumeLayout(False)
        Me.pnlDead.ResumeLayout(False)
        Me.pnlSiteStack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents flySiteStack As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuItemFill As System.Windows.Forms.MenuItem
    Friend WithEvents mnuItemRemoveSite As System.Windows.Forms.MenuItem
    Friend WithEvents mnuItemRevealRandom As System.Windows.Forms.MenuItem
    Friend WithEvents Site_9 As System.Windows.Forms.Panel
    Friend WithEvents Site_8 As System.Windows.Forms.Panel
    Friend WithEvents Site_7 As System.Windows.Forms.Panel
    Friend WithEvents Site_6 As System.Windows.Forms.Panel
    Friend WithEvents Site_5 As System.Windows.Forms.Panel
    Friend WithEvents Site_4 As System.Windows.Forms.Panel
    Friend WithEvents Site_3 As System.Windows.Forms.Panel
    Friend WithEvents Site_2 As System.Windows.Forms.Panel
    Friend WithEvents pnlSiteStack As System.Windows.Forms.Panel
    Friend WithEvents btnSiteStack As System.Windows.Forms.Button
    Friend WithEvents btnMyTurn As System.Windows.Forms.Button
    Friend WithEvents btnShowSites As System.Windows.Forms.Button
    Friend WithEvents btnHideSites As System.Windows.Forms.Button

End Class
