Partial Class MelvoLinDeckBuilder
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MelvoLinDeckBuilder))
        Me.rtfCardText = New System.Windows.Forms.RichTextBox()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.cboCulture = New System.Windows.Forms.ComboBox()
        Me.cboSide = New System.Windows.Forms.ComboBox()
        Me.lstCardTypes = New System.Windows.Forms.CheckedListBox()
        Me.lstExpansions = New System.Windows.Forms.CheckedListBox()
        Me.cboFormat = New System.Windows.Forms.ComboBox()
        Me.lblFilters = New System.Windows.Forms.Label()
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.pnlCards = New System.Windows.Forms.Panel()
        Me.lstCards = New System.Windows.Forms.ListBox()
        Me.txtSearchText = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlDeck = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNoUse2 = New System.Windows.Forms.Label()
        Me.lblFellowShip = New System.Windows.Forms.Label()
        Me.lblNoUse1 = New System.Windows.Forms.Label()
        Me.cboFrodo = New System.Windows.Forms.ComboBox()
        Me.lstShadow = New System.Windows.Forms.ListBox()
        Me.cboRing = New System.Windows.Forms.ComboBox()
        Me.lstFellowShip = New System.Windows.Forms.ListBox()
        Me.lstSites = New System.Windows.Forms.ListBox()
        Me.lblShadow = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkCombine = New System.Windows.Forms.CheckBox()
        Me.txtSearchSN = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSearchVitality = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSearchStrength = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSearchTwilight = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlFilter.SuspendLayout()
        Me.pnlCards.SuspendLayout()
        Me.pnlDeck.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtfCardText
        '
        Me.rtfCardText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfCardText.Location = New System.Drawing.Point(8, 368)
        Me.rtfCardText.Name = "rtfCardText"
        Me.rtfCardText.ReadOnly = True
        Me.rtfCardText.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfCardText.Size = New System.Drawing.Size(305, 133)
        Me.rtfCardText.TabIndex = 28
        Me.rtfCardText.Text = "rtfCardText"
        '
        'pnlFilter
        '
        Me.pnlFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlFilter.Controls.Add(Me.cboCulture)
        Me.pnlFilter.Controls.Add(Me.cboSide)
        Me.pnlFilter.Controls.Add(Me.lstCardTypes)
        Me.pnlFilter.Controls.Add(Me.lstExpansions)
        Me.pnlFilter.Controls.Add(Me.cboFormat)
        Me.pnlFilter.Location = New System.Drawing.Point(0, 0)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(168, 364)
        Me.pnlFilter.TabIndex = 34
        '
        'cboCulture
        '
        Me.cboCulture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCulture.Location = New System.Drawing.Point(8, 184)
        Me.cboCulture.Name = "cboCulture"
        Me.cboCulture.Size = New System.Drawing.Size(160, 21)
        Me.cboCulture.TabIndex = 40
        '
        'cboSide
        '
        Me.cboSide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSide.Items.AddRange(New Object() {"All", "Fellowship", "Shadow", "Sites"})
        Me.cboSide.Location = New System.Drawing.Point(8, 208)
        Me.cboSide.Name = "cboSide"
        Me.cboSide.Size = New System.Drawing.Size(160, 21)
        Me.cboSide.TabIndex = 37
        '
        'lstCardTypes
        '
        Me.lstCardTypes.CheckOnClick = True
        Me.lstCardTypes.Items.AddRange(New Object() {"Ally", "Artifact", "Companion", "Condition", "Event", "Minion", "Possession", "Site"})
        Me.lstCardTypes.Location = New System.Drawing.Point(8, 232)
        Me.lstCardTypes.Name = "lstCardTypes"
        Me.lstCardTypes.Size = New System.Drawing.Size(160, 124)
        Me.lstCardTypes.TabIndex = 36
        '
        'lstExpansions
        '
        Me.lstExpansions.CheckOnClick = True
        Me.lstExpansions.Items.AddRange(New Object() {"The Fellowship of the Ring", "Mines of Moria", "Realms of the Elf-Lords", "The Two Towers", "Battle of Helm's Deep", "Ents of Fangorn", "The Return of the King", "Siege of Gondor", "Reflections", "Mount Doom", "Shadows", "Black Rider", "Bloodlines", "Expanded Middle Earth", "The Hunters", "The Wraiths Collection", "Rise of Saruman", "Treachery and Deceit", "The Great Eye", "Shelob's Lair", "Age's End"})
        Me.lstExpansions.Location = New System.Drawing.Point(8, 26)
        Me.lstExpansions.Name = "lstExpansions"
        Me.lstExpansions.Size = New System.Drawing.Size(160, 154)
        Me.lstExpansions.TabIndex = 35
        '
        'cboFormat
        '
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.Items.AddRange(New Object() {"Open", "Fellowship of the Ring", "The Two Towers", "Return of the King"})
        Me.cboFormat.Location = New System.Drawing.Point(7, 2)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(160, 21)
        Me.cboFormat.TabIndex = 34
        '
        'lblFilters
        '
        Me.lblFilters.BackColor = System.Drawing.Color.Transparent
        Me.lblFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilters.Location = New System.Drawing.Point(9, 22)
        Me.lblFilters.Name = "lblFilters"
        Me.lblFilters.Size = New System.Drawing.Size(138, 16)
        Me.lblFilters.TabIndex = 38
        Me.lblFilters.Text = "Card Name"
        Me.lblFilters.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(8, 40)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(138, 20)
        Me.txtFind.TabIndex = 39
        Me.txtFind.Text = ""
        '
        'pnlCards
        '
        Me.pnlCards.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCards.Controls.Add(Me.lstCards)
        Me.pnlCards.Location = New System.Drawing.Point(312, 0)
        Me.pnlCards.Name = "pnlCards"
        Me.pnlCards.Size = New System.Drawing.Size(192, 507)
        Me.pnlCards.TabIndex = 35
        '
        'lstCards
        '
        Me.lstCards.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCards.Location = New System.Drawing.Point(8, 5)
        Me.lstCards.Name = "lstCards"
        Me.lstCards.Size = New System.Drawing.Size(176, 498)
        Me.lstCards.TabIndex = 18
        '
        'txtSearchText
        '
        Me.txtSearchText.Location = New System.Drawing.Point(8, 80)
        Me.txtSearchText.Name = "txtSearchText"
        Me.txtSearchText.Size = New System.Drawing.Size(137, 20)
        Me.txtSearchText.TabIndex = 19
        Me.txtSearchText.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Card Text"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDeck
        '
        Me.pnlDeck.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDeck.Controls.Add(Me.Label9)
        Me.pnlDeck.Controls.Add(Me.Label8)
        Me.pnlDeck.Controls.Add(Me.lblNoUse2)
        Me.pnlDeck.Controls.Add(Me.lblFellowShip)
        Me.pnlDeck.Controls.Add(Me.lblNoUse1)
        Me.pnlDeck.Controls.Add(Me.cboFrodo)
        Me.pnlDeck.Controls.Add(Me.lstShadow)
        Me.pnlDeck.Controls.Add(Me.cboRing)
        Me.pnlDeck.Controls.Add(Me.lstFellowShip)
        Me.pnlDeck.Controls.Add(Me.lstSites)
        Me.pnlDeck.Controls.Add(Me.lblShadow)
        Me.pnlDeck.Controls.Add(Me.Label7)
        Me.pnlDeck.Location = New System.Drawing.Point(504, 0)
        Me.pnlDeck.Name = "pnlDeck"
        Me.pnlDeck.Size = New System.Drawing.Size(176, 536)
        Me.pnlDeck.TabIndex = 36
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1, 361)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 12)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "Adventure Path"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 211)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 12)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "Shadow"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNoUse2
        '
        Me.lblNoUse2.Location = New System.Drawing.Point(88, 8)
        Me.lblNoUse2.Name = "lblNoUse2"
        Me.lblNoUse2.Size = New System.Drawing.Size(56, 16)
        Me.lblNoUse2.TabIndex = 40
        Me.lblNoUse2.Text = "| Shadow:"
        Me.lblNoUse2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFellowShip
        '
        Me.lblFellowShip.Location = New System.Drawing.Point(64, 8)
        Me.lblFellowShip.Name = "lblFellowShip"
        Me.lblFellowShip.Size = New System.Drawing.Size(24, 16)
        Me.lblFellowShip.TabIndex = 39
        Me.lblFellowShip.Text = "0"
        Me.lblFellowShip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNoUse1
        '
        Me.lblNoUse1.Location = New System.Drawing.Point(0, 8)
        Me.lblNoUse1.Name = "lblNoUse1"
        Me.lblNoUse1.Size = New System.Drawing.Size(64, 16)
        Me.lblNoUse1.TabIndex = 38
        Me.lblNoUse1.Text = "Fellowship:"
        Me.lblNoUse1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFrodo
        '
        Me.cboFrodo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFrodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrodo.Location = New System.Drawing.Point(0, 48)
        Me.cboFrodo.Name = "cboFrodo"
        Me.cboFrodo.Size = New System.Drawing.Size(168, 21)
        Me.cboFrodo.TabIndex = 36
        '
        'lstShadow
        '
        Me.lstShadow.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstShadow.ForeColor = System.Drawing.Color.White
        Me.lstShadow.Location = New System.Drawing.Point(0, 225)
        Me.lstShadow.Name = "lstShadow"
        Me.lstShadow.Size = New System.Drawing.Size(168, 134)
        Me.lstShadow.TabIndex = 37
        '
        'cboRing
        '
        Me.cboRing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRing.Location = New System.Drawing.Point(0, 24)
        Me.cboRing.Name = "cboRing"
        Me.cboRing.Size = New System.Drawing.Size(168, 21)
        Me.cboRing.TabIndex = 35
        '
        'lstFellowShip
        '
        Me.lstFellowShip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFellowShip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstFellowShip.ForeColor = System.Drawing.Color.Black
        Me.lstFellowShip.Location = New System.Drawing.Point(0, 87)
        Me.lstFellowShip.Name = "lstFellowShip"
        Me.lstFellowShip.Size = New System.Drawing.Size(168, 121)
        Me.lstFellowShip.TabIndex = 34
        '
        'lstSites
        '
        Me.lstSites.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSites.BackColor = System.Drawing.Color.LightGreen
        Me.lstSites.Location = New System.Drawing.Point(0, 376)
        Me.lstSites.Name = "lstSites"
        Me.lstSites.Size = New System.Drawing.Size(168, 121)
        Me.lstSites.TabIndex = 33
        '
        'lblShadow
        '
        Me.lblShadow.Location = New System.Drawing.Point(144, 8)
        Me.lblShadow.Name = "lblShadow"
        Me.lblShadow.Size = New System.Drawing.Size(24, 16)
        Me.lblShadow.TabIndex = 41
        Me.lblShadow.Text = "0"
        Me.lblShadow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(0, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 18)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "Fellowship"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "dck"
        Me.dlgSave.Filter = "Deck Files (*.dck)|*.dck|Xml Files (*.xml)|*.xml|Html(Use to Print)|*.htm"
        Me.dlgSave.RestoreDirectory = True
        Me.dlgSave.Title = "Save Deck"
        '
        'dlgOpen
        '
        Me.dlgOpen.DefaultExt = "dck"
        Me.dlgOpen.Filter = "Deck Files (*.dck)|*.dck|Xml Files (*.xml)|*.xml|All files (*.*)|*.*"
        Me.dlgOpen.RestoreDirectory = True
        Me.dlgOpen.Title = "Open Deck"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.chkCombine)
        Me.Panel1.Controls.Add(Me.txtSearchSN)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtSearchVitality)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtSearchStrength)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtSearchTwilight)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lblFilters)
        Me.Panel1.Controls.Add(Me.txtFind)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtSearchText)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Location = New System.Drawing.Point(168, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(150, 364)
        Me.Panel1.TabIndex = 37
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(4, 303)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(145, 61)
        Me.PictureBox1.TabIndex = 56
        Me.PictureBox1.TabStop = False
        '
        'chkCombine
        '
        Me.chkCombine.Location = New System.Drawing.Point(21, 267)
        Me.chkCombine.Name = "chkCombine"
        Me.chkCombine.Size = New System.Drawing.Size(117, 28)
        Me.chkCombine.TabIndex = 52
        Me.chkCombine.Text = "Combine searches with filter options"
        '
        'txtSearchSN
        '
        Me.txtSearchSN.Location = New System.Drawing.Point(8, 224)
        Me.txtSearchSN.Name = "txtSearchSN"
        Me.txtSearchSN.Size = New System.Drawing.Size(137, 20)
        Me.txtSearchSN.TabIndex = 51
        Me.txtSearchSN.Text = ""
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 18)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Signet - Site No."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearchVitality
        '
        Me.txtSearchVitality.Location = New System.Drawing.Point(24, 176)
        Me.txtSearchVitality.Name = "txtSearchVitality"
        Me.txtSearchVitality.Size = New System.Drawing.Size(28, 20)
        Me.txtSearchVitality.TabIndex = 49
        Me.txtSearchVitality.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 18)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Vitality"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearchStrength
        '
        Me.txtSearchStrength.Location = New System.Drawing.Point(24, 144)
        Me.txtSearchStrength.Name = "txtSearchStrength"
        Me.txtSearchStrength.Size = New System.Drawing.Size(27, 20)
        Me.txtSearchStrength.TabIndex = 47
        Me.txtSearchStrength.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 16)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Strength"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearchTwilight
        '
        Me.txtSearchTwilight.Location = New System.Drawing.Point(24, 112)
        Me.txtSearchTwilight.Name = "txtSearchTwilight"
        Me.txtSearchTwilight.Size = New System.Drawing.Size(27, 20)
        Me.txtSearchTwilight.TabIndex = 45
        Me.txtSearchTwilight.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 16)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Twilight"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(149, 258)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search cards by ..."
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(2, 259)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(149, 40)
        Me.GroupBox2.TabIndex = 55
        Me.GroupBox2.TabStop = False
        '
        'MelvoLinDeckBuilder
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlDeck)
        Me.Controls.Add(Me.pnlCards)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.rtfCardText)
        Me.Name = "MelvoLinDeckBuilder"
        Me.Size = New System.Drawing.Size(686, 536)
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlCards.ResumeLayout(False)
        Me.pnlDeck.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents rtfCardText As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents pnlCards As System.Windows.Forms.Panel
    Friend WithEvents lstCards As System.Windows.Forms.ListBox
    Friend WithEvents pnlDeck As System.Windows.Forms.Panel
    Friend WithEvents lblNoUse2 As System.Windows.Forms.Label
    Friend WithEvents lblFellowShip As System.Windows.Forms.Label
    Friend WithEvents lblNoUse1 As System.Windows.Forms.Label
    Friend WithEvents cboFrodo As System.Windows.Forms.ComboBox
    Friend WithEvents lstShadow As System.Windows.Forms.ListBox
    Friend WithEvents cboRing As System.Windows.Forms.ComboBox
    Friend WithEvents lstFellowShip As System.Windows.Forms.ListBox
    Friend WithEvents lstSites As System.Windows.Forms.ListBox
    Friend WithEvents lblShadow As System.Windows.Forms.Label
    Friend WithEvents lblFilters As System.Windows.Forms.Label
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lstExpansions As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboSide As System.Windows.Forms.ComboBox
    Friend WithEvents lstCardTypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cboCulture As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearchText As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSearchTwilight As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSearchStrength As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSearchVitality As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSearchSN As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCombine As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
