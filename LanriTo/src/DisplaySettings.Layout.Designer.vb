Partial Public Class DisplaySettings
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DisplaySettings))
        Me.pnlChooseSkin = New System.Windows.Forms.Panel
        Me.grpSkins = New System.Windows.Forms.GroupBox
        Me.rdoSkinWraith = New System.Windows.Forms.RadioButton
        Me.rdoSkinSauron = New System.Windows.Forms.RadioButton
        Me.rdoSkinShire = New System.Windows.Forms.RadioButton
        Me.rdoSkinGondor = New System.Windows.Forms.RadioButton
        Me.rdoSkinRohan = New System.Windows.Forms.RadioButton
        Me.rdoSkinElven = New System.Windows.Forms.RadioButton
        Me.rdoSkinOriginal = New System.Windows.Forms.RadioButton
        Me.pnlChoose = New System.Windows.Forms.Panel
        Me.grpCategory = New System.Windows.Forms.GroupBox
        Me.rdoCatCustom = New System.Windows.Forms.RadioButton
        Me.rdoCatSkins = New System.Windows.Forms.RadioButton
        Me.pnlCustomize = New System.Windows.Forms.Panel
        Me.grpCustomize = New System.Windows.Forms.GroupBox
        Me.grpTwilight = New System.Windows.Forms.GroupBox
        Me.cboTwilight = New System.Windows.Forms.ComboBox
        Me.grpCustBackground = New System.Windows.Forms.GroupBox
        Me.picPlayColor = New System.Windows.Forms.PictureBox
        Me.picPlayImage = New System.Windows.Forms.PictureBox
        Me.btnPlayAreaFile = New System.Windows.Forms.Button
        Me.txtPlayAreaFile = New System.Windows.Forms.TextBox
        Me.cboPlayAreaColor = New System.Windows.Forms.ComboBox
        Me.cboPlayAreaTile = New System.Windows.Forms.ComboBox
        Me.rdoCustomPlayAreaFile = New System.Windows.Forms.RadioButton
        Me.rdoCustomPlayAreaColor = New System.Windows.Forms.RadioButton
        Me.rdoCustPlayAreaTile = New System.Windows.Forms.RadioButton
        Me.grpCustomHand = New System.Windows.Forms.GroupBox
        Me.picHandColor = New System.Windows.Forms.PictureBox
        Me.picHandImage = New System.Windows.Forms.PictureBox
        Me.btnHandFile = New System.Windows.Forms.Button
        Me.txtHandFile = New System.Windows.Forms.TextBox
        Me.cboHandColor = New System.Windows.Forms.ComboBox
        Me.cboHandTile = New System.Windows.Forms.ComboBox
        Me.rdoCustHandFile = New System.Windows.Forms.RadioButton
        Me.rdoCustHandColor = New System.Windows.Forms.RadioButton
        Me.rdoCustHandTile = New System.Windows.Forms.RadioButton
        Me.grpSites = New System.Windows.Forms.GroupBox
        Me.cboChatArea = New System.Windows.Forms.ComboBox
        Me.lblChatArea = New System.Windows.Forms.Label
        Me.pnlMainChoice = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkWelcome = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.rdoWound2 = New System.Windows.Forms.RadioButton
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.rdoWound1 = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.rdoBurden2 = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.rdoBurden1 = New System.Windows.Forms.RadioButton
        Me.grpChatText = New System.Windows.Forms.GroupBox
        Me.lblSystemArea = New System.Windows.Forms.Label
        Me.imgImageSwatches = New System.Windows.Forms.ImageList(Me.components)
        Me.imgLargeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.imgHandSwatchesSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.imgHandSwatchesLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlChooseSkin.SuspendLayout()
        Me.grpSkins.SuspendLayout()
        Me.pnlChoose.SuspendLayout()
        Me.grpCategory.SuspendLayout()
        Me.pnlCustomize.SuspendLayout()
        Me.grpCustomize.SuspendLayout()
        Me.grpTwilight.SuspendLayout()
        Me.grpCustBackground.SuspendLayout()
        Me.grpCustomHand.SuspendLayout()
        Me.grpSites.SuspendLayout()
        Me.pnlMainChoice.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpChatText.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlChooseSkin
        '
        Me.pnlChooseSkin.Controls.Add(Me.grpSkins)
        Me.pnlChooseSkin.Location = New System.Drawing.Point(0, 0)
        Me.pnlChooseSkin.Name = "pnlChooseSkin"
        Me.pnlChooseSkin.Size = New System.Drawing.Size(344, 88)
        Me.pnlChooseSkin.TabIndex = 0
        '
        'grpSkins
        '
        Me.grpSkins.Controls.Add(Me.rdoSkinWraith)
        Me.grpSkins.Controls.Add(Me.rdoSkinSauron)
        Me.grpSkins.Controls.Add(Me.rdoSkinShire)
        Me.grpSkins.Controls.Add(Me.rdoSkinGondor)
        Me.grpSkins.Controls.Add(Me.rdoSkinRohan)
        Me.grpSkins.Controls.Add(Me.rdoSkinElven)
        Me.grpSkins.Controls.Add(Me.rdoSkinOriginal)
        Me.grpSkins.Location = New System.Drawing.Point(2, 2)
        Me.grpSkins.Name = "grpSkins"
        Me.grpSkins.Size = New System.Drawing.Size(340, 82)
        Me.grpSkins.TabIndex = 0
        Me.grpSkins.TabStop = False
        Me.grpSkins.Text = "Choose a Skin"
        '
        'rdoSkinWraith
        '
        Me.rdoSkinWraith.Location = New System.Drawing.Point(152, 48)
        Me.rdoSkinWraith.Name = "rdoSkinWraith"
        Me.rdoSkinWraith.Size = New System.Drawing.Size(96, 24)
        Me.rdoSkinWraith.TabIndex = 6
        Me.rdoSkinWraith.Text = "Ringwraith"
        '
        'rdoSkinSauron
        '
        Me.rdoSkinSauron.Location = New System.Drawing.Point(88, 48)
        Me.rdoSkinSauron.Name = "rdoSkinSauron"
        Me.rdoSkinSauron.Size = New System.Drawing.Size(96, 24)
        Me.rdoSkinSauron.TabIndex = 5
        Me.rdoSkinSauron.Text = "Sauron"
        '
        'rdoSkinShire
        '
        Me.rdoSkinShire.Location = New System.Drawing.Point(16, 48)
        Me.rdoSkinShire.Name = "rdoSkinShire"
        Me.rdoSkinShire.Size = New System.Drawing.Size(96, 24)
        Me.rdoSkinShire.TabIndex = 4
        Me.rdoSkinShire.Text = "Shire"
        '
        'rdoSkinGondor
        '
        Me.rdoSkinGondor.Location = New System.Drawing.Point(216, 24)
        Me.rdoSkinGondor.Name = "rdoSkinGondor"
        Me.rdoSkinGondor.Size = New System.Drawing.Size(80, 24)
        Me.rdoSkinGondor.TabIndex = 3
        Me.rdoSkinGondor.Text = "Gondor"
        '
        'rdoSkinRohan
        '
        Me.rdoSkinRohan.Location = New System.Drawing.Point(152, 24)
        Me.rdoSkinRohan.Name = "rdoSkinRohan"
        Me.rdoSkinRohan.Size = New System.Drawing.Size(96, 24)
        Me.rdoSkinRohan.TabIndex = 2
        Me.rdoSkinRohan.Text = "Rohan"
        '
        'rdoSkinElven
        '
        Me.rdoSkinElven.Location = New System.Drawing.Point(88, 24)
        Me.rdoSkinElven.Name = "rdoSkinElven"
        Me.rdoSkinElven.Size = New System.Drawing.Size(96, 24)
        Me.rdoSkinElven.TabIndex = 1
        Me.rdoSkinElven.Text = "Elven"
        '
        'rdoSkinOriginal
        '
        Me.rdoSkinOriginal.Location = New System.Drawing.Point(16, 24)
        Me.rdoSkinOriginal.Name = "rdoSkinOriginal"
        Me.rdoSkinOriginal.Size = New System.Drawing.Size(96, 24)
        Me.rdoSkinOriginal.TabIndex = 0
        Me.rdoSkinOriginal.Text = "Original"
        '
        'pnlChoose
        '
        Me.pnlChoose.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlChoose.Controls.Add(Me.grpCategory)
        Me.pnlChoose.Location = New System.Drawing.Point(0, 0)
        Me.pnlChoose.Name = "pnlChoose"
        Me.pnlChoose.Size = New System.Drawing.Size(120, 88)
        Me.pnlChoose.TabIndex = 1
        '
        'grpCategory
        '
        Me.grpCategory.Controls.Add(Me.rdoCatCustom)
        Me.grpCategory.Controls.Add(Me.rdoCatSkins)
        Me.grpCategory.Location = New System.Drawing.Point(2, 0)
        Me.grpCategory.Name = "grpCategory"
        Me.grpCategory.Size = New System.Drawing.Size(112, 76)
        Me.grpCategory.TabIndex = 2
        Me.grpCategory.TabStop = False
        Me.grpCategory.Text = "Choose..."
        '
        'rdoCatCustom
        '
        Me.rdoCatCustom.Location = New System.Drawing.Point(8, 48)
        Me.rdoCatCustom.Name = "rdoCatCustom"
        Me.rdoCatCustom.Size = New System.Drawing.Size(80, 24)
        Me.rdoCatCustom.TabIndex = 2
        Me.rdoCatCustom.Text = "Customize"
        '
        'rdoCatSkins
        '
        Me.rdoCatSkins.Location = New System.Drawing.Point(8, 24)
        Me.rdoCatSkins.Name = "rdoCatSkins"
        Me.rdoCatSkins.Size = New System.Drawing.Size(80, 24)
        Me.rdoCatSkins.TabIndex = 1
        Me.rdoCatSkins.Text = "Skins"
        '
        'pnlCustomize
        '
        Me.pnlCustomize.Controls.Add(Me.grpCustomize)
        Me.pnlCustomize.Location = New System.Drawing.Point(0, 88)
        Me.pnlCustomize.Name = "pnlCustomize"
        Me.pnlCustomize.Size = New System.Drawing.Size(344, 264)
        Me.pnlCustomize.TabIndex = 2
        '
        'grpCustomize
        '
        Me.grpCustomize.Controls.Add(Me.grpTwilight)
        Me.grpCustomize.Controls.Add(Me.grpCustBackground)
        Me.grpCustomize.Controls.Add(Me.grpCustomHand)
        Me.grpCustomize.Controls.Add(Me.grpSites)
        Me.grpCustomize.Location = New System.Drawing.Point(2, 2)
        Me.grpCustomize.Name = "grpCustomize"
        Me.grpCustomize.Size = New System.Drawing.Size(340, 254)
        Me.grpCustomize.TabIndex = 0
        Me.grpCustomize.TabStop = False
        Me.grpCustomize.Text = "Customize"
        '
        'grpTwilight
        '
        Me.grpTwilight.Controls.Add(Me.cboTwilight)
        Me.grpTwilight.Location = New System.Drawing.Point(8, 208)
        Me.grpTwilight.Name = "grpTwilight"
        Me.grpTwilight.Size = New System.Drawing.Size(160, 40)
        Me.grpTwilight.TabIndex = 9
        Me.grpTwilight.TabStop = False
        Me.grpTwilight.Text = "TwilightManager"
        '
        'cboTwilight
        '
        Me.cboTwilight.Items.AddRange(New Object() {"Original", "Elven", "Rohan", "Gondor", "Shire", "Sauron", "RingWraith"})
        Me.cboTwilight.Location = New System.Drawing.Point(8, 16)
        Me.cboTwilight.Name = "cboTwilight"
        Me.cboTwilight.Size = New System.Drawing.Size(144, 21)
        Me.cboTwilight.TabIndex = 5
        Me.cboTwilight.Text = "choose..."
        '
        'grpCustBackground
        '
        Me.grpCustBackground.Controls.Add(Me.picPlayColor)
        Me.grpCustBackground.Controls.Add(Me.picPlayImage)
        Me.grpCustBackground.Controls.Add(Me.btnPlayAreaFile)
        Me.grpCustBackground.Controls.Add(Me.txtPlayAreaFile)
        Me.grpCustBackground.Controls.Add(Me.cboPlayAreaColor)
        Me.grpCustBackground.Controls.Add(Me.cboPlayAreaTile)
        Me.grpCustBackground.Controls.Add(Me.rdoCustomPlayAreaFile)
        Me.grpCustBackground.Controls.Add(Me.rdoCustomPlayAreaColor)
        Me.grpCustBackground.Controls.Add(Me.rdoCustPlayAreaTile)
        Me.grpCustBackground.Location = New System.Drawing.Point(8, 16)
        Me.grpCustBackground.Name = "grpCustBackground"
        Me.grpCustBackground.Size = New System.Drawing.Size(328, 96)
        Me.grpCustBackground.TabIndex = 0
        Me.grpCustBackground.TabStop = False
        Me.grpCustBackground.Text = "Playing Area"
        '
        'picPlayColor
        '
        Me.picPlayColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPlayColor.Location = New System.Drawing.Point(80, 40)
        Me.picPlayColor.Name = "picPlayColor"
        Me.picPlayColor.Size = New System.Drawing.Size(40, 21)
        Me.picPlayColor.TabIndex = 9
        Me.picPlayColor.TabStop = False
        '
        'picPlayImage
        '
        Me.picPlayImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPlayImage.Location = New System.Drawing.Point(80, 16)
        Me.picPlayImage.Name = "picPlayImage"
        Me.picPlayImage.Size = New System.Drawing.Size(40, 21)
        Me.picPlayImage.TabIndex = 8
        Me.picPlayImage.TabStop = False
        '
        'btnPlayAreaFile
        '
        Me.btnPlayAreaFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlayAreaFile.Location = New System.Drawing.Point(272, 64)
        Me.btnPlayAreaFile.Name = "btnPlayAreaFile"
        Me.btnPlayAreaFile.Size = New System.Drawing.Size(48, 24)
        Me.btnPlayAreaFile.TabIndex = 7
        Me.btnPlayAreaFile.Text = "Browse"
        '
        'txtPlayAreaFile
        '
        Me.txtPlayAreaFile.Location = New System.Drawing.Point(80, 64)
        Me.txtPlayAreaFile.Name = "txtPlayAreaFile"
        Me.txtPlayAreaFile.ReadOnly = True
        Me.txtPlayAreaFile.Size = New System.Drawing.Size(192, 20)
        Me.txtPlayAreaFile.TabIndex = 6
        Me.txtPlayAreaFile.Text = ""
        '
        'cboPlayAreaColor
        '
        Me.cboPlayAreaColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPlayAreaColor.Items.AddRange(New Object() {"Black", "Dim Gray", "Gray", "Dark Gray", "Silver", "Light Gray", "Gainsboro", "White Smoke", "White", "Rosy Brown", "Indian Red", "Brown", "Light Coral", "Maroon", "Dark Red", "Red", "Misty Rose", "Salmon", "Tomato", "Dark Salmon", "Coral", "Orange Red", "Light Salmon", "Sienna", "Chocolate", "Saddle Brown", "Sandy Brown", "Peach Puff", "Peru", "Bisque", "Dark Orange", "BurlyWood", "Tan", "Navajo White", "Moccasin", "Orange", "Wheat", "Floral White", "Dark GoldenRod", "GoldenRod", "Gold", "Khaki", "Dark Khaki", "Beige", "Olive", "Yellow", "Olive Drab", "Yellow Green", "Dark Olive Green", "Green Yellow", "Chartreuse", "Lawn Green", "Dark Sea Green", "Forest Green", "Lime Green", "Light Green", "Pale Green", "Dark Green", "Green", "Lime", "Sea Green", "Spring Green", "Aquamarine", "Turquoise", "Pale Turquoise", "Teal", "Aqua", "Azure", "Cadet Blue", "Powder Blue", "Deep SkyBlue", "SkyBlue", "Steel Blue", "Dodger Blue", "Slate Gray", "Cornflower Blue", "Royal Blue", "Midnight Blue", "Lavender", "Navy", "Blue", "Slate Blue", "Dark Slate Blue", "Medium Purple", "Blue Violet", "Indigo", "Dark Violet", "Thistle", "Plum", "Violet", "Purple", "Magenta", "Fuchsia", "Orchid", "Deep Pink", "Hot Pink", "Crimson", "Pink", "Light Pink"})
        Me.cboPlayAreaColor.Location = New System.Drawing.Point(128, 40)
        Me.cboPlayAreaColor.Name = "cboPlayAreaColor"
        Me.cboPlayAreaColor.Size = New System.Drawing.Size(136, 21)
        Me.cboPlayAreaColor.TabIndex = 5
        '
        'cboPlayAreaTile
        '
        Me.cboPlayAreaTile.BackColor = System.Drawing.SystemColors.Window
        Me.cboPlayAreaTile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPlayAreaTile.ItemHeight = 15
        Me.cboPlayAreaTile.Items.AddRange(New Object() {"Original", "Elven", "Rohan", "Gondor", "Shire", "Sauron", "RingWraith", "BlueFan", "BlueStone", "BlueVine", "Bubbles", "Dark Marble", "Dark Moss", "Foliage", "Funky", "Gold Frost", "Gold Leaf", "Green Marble", "Green Stone", "Marble", "Metal", "Mirage", "Paper", "Rough Red", "SandStone", "Snow", "Turf", "Water", "White Marble"})
        Me.cboPlayAreaTile.Location = New System.Drawing.Point(128, 16)
        Me.cboPlayAreaTile.Name = "cboPlayAreaTile"
        Me.cboPlayAreaTile.Size = New System.Drawing.Size(136, 21)
        Me.cboPlayAreaTile.TabIndex = 4
        '
        'rdoCustomPlayAreaFile
        '
        Me.rdoCustomPlayAreaFile.Location = New System.Drawing.Point(8, 64)
        Me.rdoCustomPlayAreaFile.Name = "rdoCustomPlayAreaFile"
        Me.rdoCustomPlayAreaFile.Size = New System.Drawing.Size(72, 24)
        Me.rdoCustomPlayAreaFile.TabIndex = 3
        Me.rdoCustomPlayAreaFile.Text = "From File"
        '
        'rdoCustomPlayAreaColor
        '
        Me.rdoCustomPlayAreaColor.Location = New System.Drawing.Point(8, 40)
        Me.rdoCustomPlayAreaColor.Name = "rdoCustomPlayAreaColor"
        Me.rdoCustomPlayAreaColor.Size = New System.Drawing.Size(72, 24)
        Me.rdoCustomPlayAreaColor.TabIndex = 2
        Me.rdoCustomPlayAreaColor.Text = "Color"
        '
        'rdoCustPlayAreaTile
        '
        Me.rdoCustPlayAreaTile.Location = New System.Drawing.Point(8, 16)
        Me.rdoCustPlayAreaTile.Name = "rdoCustPlayAreaTile"
        Me.rdoCustPlayAreaTile.Size = New System.Drawing.Size(72, 24)
        Me.rdoCustPlayAreaTile.TabIndex = 1
        Me.rdoCustPlayAreaTile.Text = "Image"
        '
        'grpCustomHand
        '
        Me.grpCustomHand.Controls.Add(Me.picHandColor)
        Me.grpCustomHand.Controls.Add(Me.picHandImage)
        Me.grpCustomHand.Controls.Add(Me.btnHandFile)
        Me.grpCustomHand.Controls.Add(Me.txtHandFile)
        Me.grpCustomHand.Controls.Add(Me.cboHandColor)
        Me.grpCustomHand.Controls.Add(Me.cboHandTile)
        Me.grpCustomHand.Controls.Add(Me.rdoCustHandFile)
        Me.grpCustomHand.Controls.Add(Me.rdoCustHandColor)
        Me.grpCustomHand.Controls.Add(Me.rdoCustHandTile)
        Me.grpCustomHand.Location = New System.Drawing.Point(8, 112)
        Me.grpCustomHand.Name = "grpCustomHand"
        Me.grpCustomHand.Size = New System.Drawing.Size(328, 96)
        Me.grpCustomHand.TabIndex = 8
        Me.grpCustomHand.TabStop = False
        Me.grpCustomHand.Text = "Hand Area"
        '
        'picHandColor
        '
        Me.picHandColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picHandColor.Location = New System.Drawing.Point(80, 40)
        Me.picHandColor.Name = "picHandColor"
        Me.picHandColor.Size = New System.Drawing.Size(40, 21)
        Me.picHandColor.TabIndex = 10
        Me.picHandColor.TabStop = False
        '
        'picHandImage
        '
        Me.picHandImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picHandImage.Location = New System.Drawing.Point(80, 16)
        Me.picHandImage.Name = "picHandImage"
        Me.picHandImage.Size = New System.Drawing.Size(40, 21)
        Me.picHandImage.TabIndex = 9
        Me.picHandImage.TabStop = False
        '
        'btnHandFile
        '
        Me.btnHandFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHandFile.Location = New System.Drawing.Point(272, 64)
        Me.btnHandFile.Name = "btnHandFile"
        Me.btnHandFile.Size = New System.Drawing.Size(48, 24)
        Me.btnHandFile.TabIndex = 7
        Me.btnHandFile.Text = "Browse"
        '
        'txtHandFile
        '
        Me.txtHandFile.Location = New System.Drawing.Point(80, 64)
        Me.txtHandFile.Name = "txtHandFile"
        Me.txtHandFile.ReadOnly = True
        Me.txtHandFile.Size = New System.Drawing.Size(192, 20)
        Me.txtHandFile.TabIndex = 6
        Me.txtHandFile.Text = ""
        '
        'cboHandColor
        '
        Me.cboHandColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboHandColor.Items.AddRange(New Object() {"Black", "Dim Gray", "Gray", "Dark Gray", "Silver", "Light Gray", "Gainsboro", "White Smoke", "White", "Rosy Brown", "Indian Red", "Brown", "Light Coral", "Maroon", "Dark Red", "Red", "Misty Rose", "Salmon", "Tomato", "Dark Salmon", "Coral", "Orange Red", "Light Salmon", "Sienna", "Chocolate", "Saddle Brown", "Sandy Brown", "Peach Puff", "Peru", "Bisque", "Dark Orange", "BurlyWood", "Tan", "Navajo White", "Moccasin", "Orange", "Wheat", "Floral White", "Dark GoldenRod", "GoldenRod", "Gold", "Khaki", "Dark Khaki", "Beige", "Olive", "Yellow", "Olive Drab", "Yellow Green", "Dark Olive Green", "Green Yellow", "Chartreuse", "Lawn Green", "Dark Sea Green", "Forest Green", "Lime Green", "Light Green", "Pale Green", "Dark Green", "Green", "Lime", "Sea Green", "Spring Green", "Aquamarine", "Turquoise", "Pale Turquoise", "Teal", "Aqua", "Azure", "Cadet Blue", "Powder Blue", "Deep SkyBlue", "SkyBlue", "Steel Blue", "Dodger Blue", "Slate Gray", "Cornflower Blue", "Royal Blue", "Midnight Blue", "Lavender", "Navy", "Blue", "Slate Blue", "Dark Slate Blue", "Medium Purple", "Blue Violet", "Indigo", "Dark Violet", "Thistle", "Plum", "Violet", "Purple", "Magenta", "Fuchsia", "Orchid", "Deep Pink", "Hot Pink", "Crimson", "Pink", "Light Pink"})
        Me.cboHandColor.Location = New System.Drawing.Point(128, 40)
        Me.cboHandColor.Name = "cboHandColor"
        Me.cboHandColor.Size = New System.Drawing.Size(136, 21)
        Me.cboHandColor.TabIndex = 5
        '
        'cboHandTile
        '
        Me.cboHandTile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboHandTile.Items.AddRange(New Object() {"Original", "Elven", "Rohan", "Gondor", "Shire", "Sauron", "RingWraith", "BlueFan", "BlueStone", "BlueVine", "Bubbles", "Dark Marble", "Dark Moss", "Foliage", "Funky", "Gold Frost", "Gold Leaf", "Green Marble", "Green Stone", "Marble", "Metal", "Mirage", "Paper", "Rough Red", "SandStone", "Snow", "Turf", "Water", "White Marble"})
        Me.cboHandTile.Location = New System.Drawing.Point(128, 16)
        Me.cboHandTile.Name = "cboHandTile"
        Me.cboHandTile.Size = New System.Drawing.Size(136, 21)
        Me.cboHandTile.TabIndex = 4
        '
        'rdoCustHandFile
        '
        Me.rdoCustHandFile.Location = New System.Drawing.Point(8, 64)
        Me.rdoCustHandFile.Name = "rdoCustHandFile"
        Me.rdoCustHandFile.Size = New System.Drawing.Size(72, 24)
        Me.rdoCustHandFile.TabIndex = 3
        Me.rdoCustHandFile.Text = "From File"
        '
        'rdoCustHandColor
        '
        Me.rdoCustHandColor.Location = New System.Drawing.Point(8, 40)
        Me.rdoCustHandColor.Name = "rdoCustHandColor"
        Me.rdoCustHandColor.Size = New System.Drawing.Size(72, 24)
        Me.rdoCustHandColor.TabIndex = 2
        Me.rdoCustHandColor.Text = "Color"
        '
        'rdoCustHandTile
        '
        Me.rdoCustHandTile.Location = New System.Drawing.Point(8, 16)
        Me.rdoCustHandTile.Name = "rdoCustHandTile"
        Me.rdoCustHandTile.Size = New System.Drawing.Size(72, 24)
        Me.rdoCustHandTile.TabIndex = 1
        Me.rdoCustHandTile.Text = "Image"
        '
        'grpSites
        '
        Me.grpSites.Controls.Add(Me.cboChatArea)
        Me.grpSites.Location = New System.Drawing.Point(168, 208)
        Me.grpSites.Name = "grpSites"
        Me.grpSites.Size = New System.Drawing.Size(168, 40)
        Me.grpSites.TabIndex = 10
        Me.grpSites.TabStop = False
        Me.grpSites.Text = "Chat Area Background"
        '
        'cboChatArea
        '
        Me.cboChatArea.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboChatArea.Items.AddRange(New Object() {"Black", "Dim Gray", "Gray", "Dark Gray", "Silver", "Light Gray", "Gainsboro", "White Smoke", "White", "Rosy Brown", "Indian Red", "Brown", "Light Coral", "Maroon", "Dark Red", "Red", "Misty Rose", "Salmon", "Tomato", "Dark Salmon", "Coral", "Orange Red", "Light Salmon", "Sienna", "Chocolate", "Saddle Brown", "Sandy Brown", "Peach Puff", "Peru", "Bisque", "Dark Orange", "BurlyWood", "Tan", "Navajo White", "Moccasin", "Orange", "Wheat", "Floral White", "Dark GoldenRod", "GoldenRod", "Gold", "Khaki", "Dark Khaki", "Beige", "Olive", "Yellow", "Olive Drab", "Yellow Green", "Dark Olive Green", "Green Yellow", "Chartreuse", "Lawn Green", "Dark Sea Green", "Forest Green", "Lime Green", "Light Green", "Pale Green", "Dark Green", "Green", "Lime", "Sea Green", "Spring Green", "Aquamarine", "Turquoise", "Pale Turquoise", "Teal", "Aqua", "Azure", "Cadet Blue", "Powder Blue", "Deep SkyBlue", "SkyBlue", "Steel Blue", "Dodger Blue", "Slate Gray", "Cornflower Blue", "Royal Blue", "Midnight Blue", "Lavender", "Navy", "Blue", "Slate Blue", "Dark Slate Blue", "Medium Purple", "Blue Violet", "Indigo", "Dark Violet", "Thistle", "Plum", "Violet", "Purple", "Magenta", "Fuchsia", "Orchid", "Deep Pink", "Hot Pink", "Crimson", "Pink", "Light Pink"})
        Me.cboChatArea.Location = New System.Drawing.Point(8, 16)
        Me.cboChatArea.Name = "cboChatArea"
        Me.cboChatArea.Size = New System.Drawing.Size(152, 21)
        Me.cboChatArea.TabIndex = 5
        Me.cboChatArea.Text = "choose..."
        '
        'lblChatArea
        '
        Me.lblChatArea.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblChatArea.Location = New System.Drawing.Point(8, 16)
        Me.lblChatArea.Name = "lblChatArea"
        Me.lblChatArea.Size = New System.Drawing.Size(88, 32)
        Me.lblChatArea.TabIndex = 12
        Me.lblChatArea.Text = "Chat Text"
        Me.lblChatArea.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMainChoice
        '
        Me.pnlMainChoice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMainChoice.Controls.Add(Me.pnlChooseSkin)
        Me.pnlMainChoice.Controls.Add(Me.pnlCustomize)
        Me.pnlMainChoice.Location = New System.Drawing.Point(120, 0)
        Me.pnlMainChoice.Name = "pnlMainChoice"
        Me.pnlMainChoice.Size = New System.Drawing.Size(352, 392)
        Me.pnlMainChoice.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chkWelcome)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.grpChatText)
        Me.Panel1.Location = New System.Drawing.Point(0, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(120, 264)
        Me.Panel1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 32)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Show welcome screen at start up"
        '
        'chkWelcome
        '
        Me.chkWelcome.Location = New System.Drawing.Point(8, 128)
        Me.chkWelcome.Name = "chkWelcome"
        Me.chkWelcome.Size = New System.Drawing.Size(16, 16)
        Me.chkWelcome.TabIndex = 4
        Me.chkWelcome.Text = "CheckBox1"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.PictureBox5)
        Me.GroupBox6.Controls.Add(Me.rdoWound2)
        Me.GroupBox6.Controls.Add(Me.PictureBox6)
        Me.GroupBox6.Controls.Add(Me.rdoWound1)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(104, 56)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Wounds"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(72, 24)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox5.TabIndex = 3
        Me.PictureBox5.TabStop = False
        '
        'rdoWound2
        '
        Me.rdoWound2.Location = New System.Drawing.Point(56, 24)
        Me.rdoWound2.Name = "rdoWound2"
        Me.rdoWound2.Size = New System.Drawing.Size(16, 24)
        Me.rdoWound2.TabIndex = 2
        Me.rdoWound2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(24, 24)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox6.TabIndex = 1
        Me.PictureBox6.TabStop = False
        '
        'rdoWound1
        '
        Me.rdoWound1.Location = New System.Drawing.Point(8, 24)
        Me.rdoWound1.Name = "rdoWound1"
        Me.rdoWound1.Size = New System.Drawing.Size(16, 24)
        Me.rdoWound1.TabIndex = 0
        Me.rdoWound1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PictureBox2)
        Me.GroupBox5.Controls.Add(Me.rdoBurden2)
        Me.GroupBox5.Controls.Add(Me.PictureBox1)
        Me.GroupBox5.Controls.Add(Me.rdoBurden1)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(104, 56)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Burdens"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(72, 24)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'rdoBurden2
        '
        Me.rdoBurden2.Location = New System.Drawing.Point(56, 24)
        Me.rdoBurden2.Name = "rdoBurden2"
        Me.rdoBurden2.Size = New System.Drawing.Size(16, 24)
        Me.rdoBurden2.TabIndex = 2
        Me.rdoBurden2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(24, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'rdoBurden1
        '
        Me.rdoBurden1.Location = New System.Drawing.Point(8, 24)
        Me.rdoBurden1.Name = "rdoBurden1"
        Me.rdoBurden1.Size = New System.Drawing.Size(16, 24)
        Me.rdoBurden1.TabIndex = 0
        Me.rdoBurden1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpChatText
        '
        Me.grpChatText.Controls.Add(Me.lblChatArea)
        Me.grpChatText.Controls.Add(Me.lblSystemArea)
        Me.grpChatText.Location = New System.Drawing.Point(8, 152)
        Me.grpChatText.Name = "grpChatText"
        Me.grpChatText.Size = New System.Drawing.Size(104, 96)
        Me.grpChatText.TabIndex = 4
        Me.grpChatText.TabStop = False
        '
        'lblSystemArea
        '
        Me.lblSystemArea.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSystemArea.ForeColor = System.Drawing.Color.Blue
        Me.lblSystemArea.Location = New System.Drawing.Point(8, 56)
        Me.lblSystemArea.Name = "lblSystemArea"
        Me.lblSystemArea.Size = New System.Drawing.Size(88, 32)
        Me.lblSystemArea.TabIndex = 13
        Me.lblSystemArea.Text = "System Text"
        Me.lblSystemArea.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imgImageSwatches
        '
        Me.imgImageSwatches.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imgImageSwatches.ImageSize = New System.Drawing.Size(40, 14)
        Me.imgImageSwatches.ImageStream = CType(resources.GetObject("imgImageSwatches.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgImageSwatches.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgLargeImages
        '
        Me.imgLargeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imgLargeImages.ImageSize = New System.Drawing.Size(40, 20)
        Me.imgLargeImages.ImageStream = CType(resources.GetObject("imgLargeImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLargeImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'dlgOpen
        '
        Me.dlgOpen.DefaultExt = "jpg"
        Me.dlgOpen.Filter = "Image files (*.jpg, *.gif, *.bmp)|*.jpg;*.gif;*.bmp"
        Me.dlgOpen.InitialDirectory = "My Pictures"
        Me.dlgOpen.RestoreDirectory = True
        Me.dlgOpen.Title = "Choose an Image"
        '
        'imgHandSwatchesSmall
        '
        Me.imgHandSwatchesSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imgHandSwatchesSmall.ImageSize = New System.Drawing.Size(40, 14)
        Me.imgHandSwatchesSmall.ImageStream = CType(resources.GetObject("imgHandSwatchesSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgHandSwatchesSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgHandSwatchesLarge
        '
        Me.imgHandSwatchesLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imgHandSwatchesLarge.ImageSize = New System.Drawing.Size(40, 20)
        Me.imgHandSwatchesLarge.ImageStream = CType(resources.GetObject("imgHandSwatchesLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgHandSwatchesLarge.TransparentColor = System.Drawing.Color.Transparent
        '
        'DisplaySettings
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlChoose)
        Me.Controls.Add(Me.pnlMainChoice)
        Me.Name = "DisplaySettings"
        Me.Size = New System.Drawing.Size(472, 392)
        Me.pnlChooseSkin.ResumeLayout(False)
        Me.grpSkins.ResumeLayout(False)
        Me.pnlChoose.ResumeLayout(False)
        Me.grpCategory.ResumeLayout(False)
        Me.pnlCustomize.ResumeLayout(False)
        Me.grpCustomize.ResumeLayout(False)
        Me.grpTwilight.ResumeLayout(False)
        Me.grpCustBackground.ResumeLayout(False)
        Me.grpCustomHand.ResumeLayout(False)
        Me.grpSites.ResumeLayout(False)
        Me.pnlMainChoice.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.grpChatText.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
