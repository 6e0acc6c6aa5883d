Partial Class fMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuOpt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeck As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHost As System.Windows.Forms.MenuItem
    Friend WithEvents pnlLower As System.Windows.Forms.Panel
    Friend WithEvents playMain As LanriTo.PlayArea
    Friend WithEvents mnuGame As System.Windows.Forms.MenuItem
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuCardView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuName As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActions As System.Windows.Forms.MenuItem
    Friend WithEvents pnlTwilight As System.Windows.Forms.Panel
    Friend WithEvents pnlChat As System.Windows.Forms.Panel
    Friend WithEvents ctrlChat As LanriTo.ChatControl
    Friend WithEvents pnlExpandedChat As System.Windows.Forms.Panel
    Friend WithEvents TwiManager As LanriTo.TwilightManager
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCoin As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisplay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChatMacros As System.Windows.Forms.MenuItem
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnFlipCoin As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnDeckBuilder As System.Windows.Forms.Button
    Friend WithEvents btnChat As System.Windows.Forms.Button
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoad As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents dlgLoadGame As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuWhatsNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fMain))
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuOpt = New System.Windows.Forms.MenuItem
        Me.mnuDeck = New System.Windows.Forms.MenuItem
        Me.mnuSep2 = New System.Windows.Forms.MenuItem
        Me.mnuHost = New System.Windows.Forms.MenuItem
        Me.mnuConn = New System.Windows.Forms.MenuItem
        Me.mnuDisc = New System.Windows.Forms.MenuItem
        Me.mnuGame = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuLoad = New System.Windows.Forms.MenuItem
        Me.mnuSep1 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuSettings = New System.Windows.Forms.MenuItem
        Me.mnuName = New System.Windows.Forms.MenuItem
        Me.mnuDisplay = New System.Windows.Forms.MenuItem
        Me.mnuChatMacros = New System.Windows.Forms.MenuItem
        Me.mnuActions = New System.Windows.Forms.MenuItem
        Me.mnuCardView = New System.Windows.Forms.MenuItem
        Me.mnuCoin = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuWhatsNew = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.pnlLower = New System.Windows.Forms.Panel
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnChat = New System.Windows.Forms.Button
        Me.btnDeckBuilder = New System.Windows.Forms.Button
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnFlipCoin = New System.Windows.Forms.Button
        Me.pnlChat = New System.Windows.Forms.Panel
        Me.ctrlChat = New LanriTo.ChatControl
        Me.pnlTwilight = New System.Windows.Forms.Panel
        Me.TwiManager = New LanriTo.TwilightManager
        Me.playMain = New LanriTo.PlayArea
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.pnlExpandedChat = New System.Windows.Forms.Panel
        Me.dlgLoadGame = New System.Windows.Forms.OpenFileDialog
        Me.pnlLower.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlChat.SuspendLayout()
        Me.pnlTwilight.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpt, Me.mnuSettings, Me.mnuActions, Me.mnuHelp})
        '
        'mnuOpt
        '
        Me.mnuOpt.Index = 0
        Me.mnuOpt.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDeck, Me.mnuSep2, Me.mnuHost, Me.mnuConn, Me.mnuDisc, Me.mnuGame, Me.MenuItem2, Me.mnuSave, Me.mnuLoad, Me.mnuSep1, Me.mnuExit})
        Me.mnuOpt.Text = "&Options"
        '
        'mnuDeck
        '
        Me.mnuDeck.Index = 0
        Me.mnuDeck.Text = "Deck &Builder"
        '
        'mnuSep2
        '
        Me.mnuSep2.Index = 1
        Me.mnuSep2.Text = "-"
        '
        'mnuHost
        '
        Me.mnuHost.Index = 2
        Me.mnuHost.Text = "&Host"
        '
        'mnuConn
        '
        Me.mnuConn.Index = 3
        Me.mnuConn.Text = "&Connect"
        '
        'mnuDisc
        '
        Me.mnuDisc.Index = 4
        Me.mnuDisc.Text = "&Disconnect"
        '
        'mnuGame
        '
        Me.mnuGame.Index = 5
        Me.mnuGame.Text = "New &Game"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 6
        Me.MenuItem2.Text = "-"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 7
        Me.mnuSave.Text = "Save Game"
        '
        'mnuLoad
        '
        Me.mnuLoad.Index = 8
        Me.mnuLoad.Text = "Load Game"
        '
        'mnuSep1
        '
        Me.mnuSep1.Index = 9
        Me.mnuSep1.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 10
        Me.mnuExit.Text = "E&xit"
        '
        'mnuSettings
        '
        Me.mnuSettings.Index = 1
        Me.mnuSettings.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuName, Me.mnuDisplay, Me.mnuChatMacros})
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuName
        '
        Me.mnuName.Index = 0
        Me.mnuName.Text = "User &Name"
        '
        'mnuDisplay
        '
        Me.mnuDisplay.Index = 1
        Me.mnuDisplay.Text = "Display Settings"
        '
        'mnuChatMacros
        '
        Me.mnuChatMacros.Index = 2
        Me.mnuChatMacros.Text = "Chat Macros"
        '
        'mnuActions
        '
        Me.mnuActions.Index = 2
        Me.mnuActions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCardView, Me.mnuCoin})
        Me.mnuActions.Text = "&Actions"
        '
        'mnuCardView
        '
        Me.mnuCardView.Enabled = False
        Me.mnuCardView.Index = 0
        Me.mnuCardView.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuCardView.Text = "Card &Viewer"
        '
        'mnuCoin
        '
        Me.mnuCoin.Index = 1
        Me.mnuCoin.Text = "Flip Coin"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWhatsNew, Me.MenuItem3, Me.mnuAbout})
        Me.mnuHelp.Text = "Help"
        '
        'mnuWhatsNew
        '
        Me.mnuWhatsNew.Index = 0
        Me.mnuWhatsNew.Text = "What's new"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 2
        Me.mnuAbout.Text = "About..."
        '
        'pnlLower
        '
        Me.pnlLower.Controls.Add(Me.pnlButtons)
        Me.pnlLower.Controls.Add(Me.pnlChat)
        Me.pnlLower.Controls.Add(Me.pnlTwilight)
        Me.pnlLower.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLower.Location = New System.Drawing.Point(0, 485)
        Me.pnlLower.Name = "pnlLower"
        Me.pnlLower.Size = New System.Drawing.Size(742, 112)
        Me.pnlLower.TabIndex = 0
        '
        'pnlButtons
        '
        Me.pnlButtons.BackgroundImage = CType(resources.GetObject("pnlButtons.BackgroundImage"), System.Drawing.Image)
        Me.pnlButtons.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlButtons.Controls.Add(Me.btnChat)
        Me.pnlButtons.Controls.Add(Me.btnDeckBuilder)
        Me.pnlButtons.Controls.Add(Me.btnDisplay)
        Me.pnlButtons.Controls.Add(Me.btnFlipCoin)
        Me.pnlButtons.Location = New System.Drawing.Point(208, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(96, 122)
        Me.pnlButtons.TabIndex = 3
        '
        'btnChat
        '
        Me.btnChat.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnChat.BackgroundImage = CType(resources.GetObject("btnChat.BackgroundImage"), System.Drawing.Image)
        Me.btnChat.Location = New System.Drawing.Point(5, 87)
        Me.btnChat.Name = "btnChat"
        Me.btnChat.Size = New System.Drawing.Size(80, 24)
        Me.btnChat.TabIndex = 3
        Me.btnChat.Text = "Chat Macros"
        '
        'btnDeckBuilder
        '
        Me.btnDeckBuilder.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnDeckBuilder.BackgroundImage = CType(resources.GetObject("btnDeckBuilder.BackgroundImage"), System.Drawing.Image)
        Me.btnDeckBuilder.Location = New System.Drawing.Point(5, 59)
        Me.btnDeckBuilder.Name = "btnDeckBuilder"
        Me.btnDeckBuilder.Size = New System.Drawing.Size(80, 24)
        Me.btnDeckBuilder.TabIndex = 2
        Me.btnDeckBuilder.Text = "DeckBuilder"
        '
        'btnDisplay
        '
        Me.btnDisplay.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnDisplay.BackgroundImage = CType(resources.GetObject("btnDisplay.BackgroundImage"), System.Drawing.Image)
        Me.btnDisplay.Location = New System.Drawing.Point(5, 31)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(80, 24)
        Me.btnDisplay.TabIndex = 1
        Me.btnDisplay.Text = "Display"
        '
        'btnFlipCoin
        '
        Me.btnFlipCoin.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnFlipCoin.BackgroundImage = CType(resources.GetObject("btnFlipCoin.BackgroundImage"), System.Drawing.Image)
        Me.btnFlipCoin.Location = New System.Drawing.Point(5, 3)
        Me.btnFlipCoin.Name = "btnFlipCoin"
        Me.btnFlipCoin.Size = New System.Drawing.Size(80, 24)
        Me.btnFlipCoin.TabIndex = 0
        Me.btnFlipCoin.Text = "Flip Coin"
        '
        'pnlChat
        '
        Me.pnlChat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlChat.Controls.Add(Me.ctrlChat)
        Me.pnlChat.Location = New System.Drawing.Point(304, 0)
        Me.pnlChat.Name = "pnlChat"
        Me.pnlChat.Size = New System.Drawing.Size(440, 112)
        Me.pnlChat.TabIndex = 2
        '
        'ctrlChat
        '
        Me.ctrlChat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlChat.Location = New System.Drawing.Point(0, 0)
        Me.ctrlChat.Name = "ctrlChat"
        Me.ctrlChat.Size = New System.Drawing.Size(440, 112)
        Me.ctrlChat.TabIndex = 1
        '
        'pnlTwilight
        '
        Me.pnlTwilight.Controls.Add(Me.TwiManager)
        Me.pnlTwilight.Location = New System.Drawing.Point(0, 0)
        Me.pnlTwilight.Name = "pnlTwilight"
        Me.pnlTwilight.Size = New System.Drawing.Size(208, 112)
        Me.pnlTwilight.TabIndex = 1
        '
        'TwiManager
        '
        Me.TwiManager.BackgroundImage = CType(resources.GetObject("TwiManager.BackgroundImage"), System.Drawing.Image)
        Me.TwiManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TwiManager.Location = New System.Drawing.Point(0, 0)
        Me.TwiManager.Name = "TwiManager"
        Me.TwiManager.Size = New System.Drawing.Size(208, 112)
        Me.TwiManager.TabIndex = 0
        '
        'playMain
        '
        Me.playMain.AttachingCard = False
        Me.playMain.AttachingToken = False
        Me.playMain.BearerPlayed = False
        Me.playMain.Comm = Nothing
        Me.playMain.CurrentCard = Nothing
        Me.playMain.Deck = Nothing
        Me.playMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.playMain.Game = Nothing
        Me.playMain.InGame = False
        Me.playMain.Location = New System.Drawing.Point(0, 0)
        Me.playMain.Name = "playMain"
        Me.playMain.SaveGame = Nothing
        Me.playMain.Size = New System.Drawing.Size(742, 485)
        Me.playMain.TabIndex = 1
        Me.playMain.ToAttachCard = Nothing
        Me.playMain.ToAttachToken = Nothing
        '
        'dlgOpen
        '
        Me.dlgOpen.DefaultExt = "dck"
        Me.dlgOpen.Filter = "Deck Files (*.dck)|*.dck|Xml Files (*.xml)|*.xml|All files (*.*)|*.*"
        Me.dlgOpen.RestoreDirectory = True
        '
        'pnlExpandedChat
        '
        Me.pnlExpandedChat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlExpandedChat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlExpandedChat.Location = New System.Drawing.Point(302, 402)
        Me.pnlExpandedChat.Name = "pnlExpandedChat"
        Me.pnlExpandedChat.Size = New System.Drawing.Size(448, 196)
        Me.pnlExpandedChat.TabIndex = 2
        '
        'dlgLoadGame
        '
        Me.dlgLoadGame.DefaultExt = "sds"
        Me.dlgLoadGame.Filter = "MELVOLIN save files (*.sds)|*.sds"
        Me.dlgLoadGame.InitialDirectory = "/save"
        Me.dlgLoadGame.RestoreDirectory = True
        '
        'fMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(742, 597)
        Me.Controls.Add(Me.playMain)
        Me.Controls.Add(Me.pnlLower)
        Me.Controls.Add(Me.pnlExpandedChat)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(750, 624)
        Me.Name = "fMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MelvoLin by Jane Doe"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlLower.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlChat.ResumeLayout(False)
        Me.pnlTwilight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
