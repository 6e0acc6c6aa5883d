' Fills the lookup tables for colours and image file names, keeps references to the play area,
' twilight and chat panels, and then copies the saved XmlSettings values into this control's radio
' buttons, combo boxes and text boxes. In Windows Forms, setting Checked or SelectedIndex to a new
' value raises CheckedChanged or SelectedIndexChanged, so loading the settings also fires any
' handlers attached to these controls. For that reason the tables and panel references are filled
' before any control is touched. The skin choice is loaded first, then the combo indexes, then the
' play area and hand area types, and finally the Skins or Custom category.
Imports System.IO
Imports System.String

Partial Public Class DisplaySettings
    Inherits System.Windows.Forms.UserControl

    ' Graphic Arrays


    Public Sub setPlayArea(ByVal changeBool As Boolean, ByVal fPlayArea As PlayArea, ByVal pnlTwilight As TwilightManager, ByVal pnlChatControl As ChatControl)

        ' Two parallel tables share one index: colorArray holds the Color and colorName holds its
        ' display text. Indexes 0 to 98 are used here, 99 entries in all, so both arrays need at
        ' least 99 slots. If an entry is inserted or reordered, both arrays must change together
        ' or the names will no longer match the colours.
        colorArray(0) = Color.Black
        colorName(0) = "Black"
        colorArray(1) = Color.DimGray
        colorName(1) = "Dim Gray"
        colorArray(2) = Color.Gray
        colorName(2) = "Gray"
        colorArray(3) = Color.DarkGray
        colorName(3) = "Dark Gray"
        colorArray(4) = Color.Silver
        colorName(4) = "Silver"
        colorArray(5) = Color.LightGray
        colorName(5) = "Light Gray"
        colorArray(6) = Color.Gainsboro
        colorName(6) = "Gainsboro"
        colorArray(7) = Color.WhiteSmoke
        colorName(7) = "White Smoke"
        colorArray(8) = Color.White
        colorName(8) = "White"
        colorArray(9) = Color.RosyBrown
        colorName(9) = "Rosy Brown"
        colorArray(10) = Color.IndianRed
        colorName(10) = "Indian Red"
        colorArray(11) = Color.Brown
        colorName(11) = "Brown"
        colorArray(12) = Color.LightCoral
        colorName(12) = "Light Coral"
        colorArray(13) = Color.Maroon
        colorName(13) = "Maroon"
        colorArray(14) = Color.DarkRed
        colorName(14) = "Dark Red"
        colorArray(15) = Color.Red
        colorName(15) = "Red"
        colorArray(16) = Color.MistyRose
        colorName(16) = "Misty Rose"
        colorArray(17) = Color.Salmon
        colorName(17) = "Salmon"
        colorArray(18) = Color.Tomato
        colorName(18) = "Tomato"
        colorArray(19) = Color.DarkSalmon
        colorName(19) = "Dark Salmon"
        colorArray(20) = Color.Coral
        colorName(20) = "Coral"
        colorArray(21) = Color.OrangeRed
        colorName(21) = "Orange Red"
        colorArray(22) = Color.LightSalmon
        colorName(22) = "Light Salmon"
        colorArray(23) = Color.Sienna
        colorName(23) = "Sienna"
        colorArray(24) = Color.Chocolate
        colorName(24) = "Chocolate"
        colorArray(25) = Color.SaddleBrown
        colorName(25) = "Saddle Brown"
        colorArray(26) = Color.SandyBrown
        colorName(26) = "Sandy Brown"
        colorArray(27) = Color.PeachPuff
        colorName(27) = "Peach Puff"
        colorArray(28) = Color.Peru
        colorName(28) = "Peru"
        colorArray(29) = Color.Bisque
        colorName(29) = "Bisque"
        colorArray(30) = Color.DarkOrange
        colorName(30) = "Dark Orange"
        colorArray(31) = Color.BurlyWood
        colorName(31) = "BurlyWood"
        colorArray(32) = Color.Tan
        colorName(32) = "Tan"
        colorArray(33) = Color.NavajoWhite
        colorName(33) = "Navajo White"
        colorArray(34) = Color.Moccasin
        colorName(34) = "Moccasin"
        colorArray(35) = Color.Orange
        colorName(35) = "Orange"
        colorArray(36) = Color.Wheat
        colorName(36) = "Wheat"
        colorArray(37) = Color.FloralWhite
        colorName(37) = "Floral White"
        colorArray(38) = Color.DarkGoldenrod
        colorName(38) = "Dark GoldenRod"
        colorArray(39) = Color.Goldenrod
        colorName(39) = "GoldenRod"
        colorArray(40) = Color.Gold
        colorName(40) = "Gold"
        colorArray(41) = Color.Khaki
        colorName(41) = "Khaki"
        colorArray(42) = Color.DarkKhaki
        colorName(42) = "Dark Khaki"
        colorArray(43) = Color.Beige
        colorName(43) = "Beige"
        colorArray(44) = Color.Olive
        colorName(44) = "Olive"
        colorArray(45) = Color.Yellow
        colorName(45) = "Yellow"
        colorArray(46) = Color.OliveDrab
        colorName(46) = "Olive Drab"
        colorArray(47) = Color.YellowGreen
        colorName(47) = "Yellow Green"
        colorArray(48) = Color.DarkOliveGreen
        colorName(48) = "Dark Olive Green"
        colorArray(49) = Color.GreenYellow
        colorName(49) = "Green Yellow"
        colorArray(50) = Color.Chartreuse
        colorName(50) = "Chartreuse"
        colorArray(51) = Color.LawnGreen
        colorName(51) = "Lawn Green"
        colorArray(52) = Color.DarkSeaGreen
        colorName(52) = "Dark SeaGreen"
        colorArray(53) = Color.ForestGreen
        colorName(53) = "Forest Green"
        colorArray(54) = Color.LimeGreen
        colorName(54) = "LimeGreen"
        colorArray(55) = Color.LightGreen
        colorName(55) = "Light Green"
        colorArray(56) = Color.PaleGreen
        colorName(56) = "Pale Green"
        colorArray(57) = Color.DarkGreen
        colorName(57) = "Dark Green"
        colorArray(58) = Color.Green
        colorName(58) = "Green"
        colorArray(59) = Color.Lime
        colorName(59) = "Lime"
        colorArray(60) = Color.SeaGreen
        colorName(60) = "SeaGreen"
        colorArray(61) = Color.SpringGreen
        colorName(61) = "Spring Green"
        colorArray(62) = Color.Aquamarine
        colorName(62) = "Aquamarine"
        colorArray(63) = Color.Turquoise
        colorName(63) = "Turquoise"
        colorArray(64) = Color.PaleTurquoise
        colorName(64) = "Pale Turquoise"
        colorArray(65) = Color.Teal
        colorName(65) = "Teal"
        colorArray(66) = Color.Aqua
        colorName(66) = "Aqua"
        colorArray(67) = Color.Azure
        colorName(67) = "Azure"
        colorArray(68) = Color.CadetBlue
        colorName(68) = "Cadet Blue"
        colorArray(69) = Color.PowderBlue
        colorName(69) = "Powder Blue"
        colorArray(70) = Color.DeepSkyBlue
        colorName(70) = "Deep SkyBlue"
        colorArray(71) = Color.SkyBlue
        colorName(71) = "SkyBlue"
        colorArray(72) = Color.SteelBlue
        colorName(72) = "Steel Blue"
        colorArray(73) = Color.DodgerBlue
        colorName(73) = "Dodger Blue"
        colorArray(74) = Color.SlateGray
        colorName(74) = "Slate Gray"
        colorArray(75) = Color.CornflowerBlue
        colorName(75) = "Cornflower Blue"
        colorArray(76) = Color.RoyalBlue
        colorName(76) = "Royal Blue"
        colorArray(77) = Color.MidnightBlue
        colorName(77) = "Midnight Blue"
        colorArray(78) = Color.Lavender
        colorName(78) = "Lavender"
        colorArray(79) = Color.Navy
        colorName(79) = "Navy"
        colorArray(80) = Color.Blue
        colorName(80) = "Blue"
        colorArray(81) = Color.SlateBlue
        colorName(81) = "Slate Blue"
        colorArray(82) = Color.DarkSlateBlue
        colorName(82) = "Dark Slate Blue"
        colorArray(83) = Color.MediumPurple
        colorName(83) = "Medium Purple"
        colorArray(84) = Color.BlueViolet
        colorName(84) = "Blue Violet"
        colorArray(85) = Color.Indigo
        colorName(85) = "Indigo"
        colorArray(86) = Color.DarkViolet
        colorName(86) = "Dark Violet"
        colorArray(87) = Color.Thistle
        colorName(87) = "Thistle"
        colorArray(88) = Color.Plum
        colorName(88) = "Plum"
        colorArray(89) = Color.Violet
        colorName(89) = "Violet"
        colorArray(90) = Color.Purple
        colorName(90) = "Purple"
        colorArray(91) = Color.Magenta
        colorName(91) = "Magenta"
        colorArray(92) = Color.Fuchsia
        colorName(92) = "Fuchsia"
        colorArray(93) = Color.Orchid
        colorName(93) = "Orchid"
        colorArray(94) = Color.DeepPink
        colorName(94) = "Deep Pink"
        colorArray(95) = Color.HotPink
        colorName(95) = "HotPink"
        colorArray(96) = Color.Crimson
        colorName(96) = "Crimson"
        colorArray(97) = Color.Pink
        colorName(97) = "Pink"
        colorArray(98) = Color.LightPink
        colorName(98) = "Light Pink"

        ' Background image file names take indexes 0 to 28, 29 entries. Only bare file names are
        ' stored, with no folder, so whatever reads them has to add the directory.
        backImages(0) = "back1.jpg"
        backImages(1) = "back2.jpg"
        backImages(2) = "back3.jpg"
        backImages(3) = "back4.jpg"
        backImages(4) = "back5.jpg"
        backImages(5) = "back6.jpg"
        backImages(6) = "back7.jpg"
        backImages(7) = "bluefan.jpg"
        backImages(8) = "bluestone.jpg"
        backImages(9) = "bluevine.jpg"
        backImages(10) = "bubbles.jpg"
        backImages(11) = "darkmarble.jpg"
        backImages(12) = "darkmoss.jpg"
        backImages(13) = "foliage.jpg"
        backImages(14) = "funky.jpg"
        backImages(15) = "goldfrost.jpg"
        backImages(16) = "goldleaf.jpg"
        backImages(17) = "greenmarble.jpg"
        backImages(18) = "greenstone.jpg"
        backImages(19) = "marble.jpg"
        backImages(20) = "metal.jpg"
        backImages(21) = "mirage.jpg"
        backImages(22) = "paper.jpg"
        backImages(23) = "roughred.jpg"
        backImages(24) = "sandstone.jpg"
        backImages(25) = "snow.jpg"
        backImages(26) = "turf.jpg"
        backImages(27) = "water.jpg"
        backImages(28) = "whitemarble.jpg"

        ' Twilight image file names take indexes 0 to 6. Each file name starts with its own index
        ' digit.
        twilightImages(0) = "0twilight.jpg"
        twilightImages(1) = "1twilight2.jpg"
        twilightImages(2) = "2twilight2.jpg"
        twilightImages(3) = "3twilight2.jpg"
        twilightImages(4) = "4twilight2.jpg"
        twilightImages(5) = "5twilight2.jpg"
        twilightImages(6) = "6twilight2.jpg"

        ' Hand area image names also take indexes 0 to 28. Indexes 7 to 28 repeat the same files
        ' as backImages, and indexes 0 to 6 are their own side images, so the two tables match
        ' only from index 7 upward.
        handImages(0) = "sdahandbackshadow.jpg"
        handImages(1) = "skin_elfSide.jpg"
        handImages(2) = "skin_rohanside.jpg"
        handImages(3) = "skin_gondorside.jpg"
        handImages(4) = "skin_shireside.jpg"
        handImages(5) = "skin_sauronside.jpg"
        handImages(6) = "skin_wraithside.jpg"
        handImages(7) = "bluefan.jpg"
        handImages(8) = "bluestone.jpg"
        handImages(9) = "bluevine.jpg"
        handImages(10) = "bubbles.jpg"
        handImages(11) = "darkmarble.jpg"
        handImages(12) = "darkmoss.jpg"
        handImages(13) = "foliage.jpg"
        handImages(14) = "funky.jpg"
        handImages(15) = "goldfrost.jpg"
        handImages(16) = "goldleaf.jpg"
        handImages(17) = "greenmarble.jpg"
        handImages(18) = "greenstone.jpg"
        handImages(19) = "marble.jpg"
        handImages(20) = "metal.jpg"
        handImages(21) = "mirage.jpg"
        handImages(22) = "paper.jpg"
        handImages(23) = "roughred.jpg"
        handImages(24) = "sandstone.jpg"
        handImages(25) = "snow.jpg"
        handImages(26) = "turf.jpg"
        handImages(27) = "water.jpg"
        handImages(28) = "whitemarble.jpg"

        ' nochange is cleared before any control is set, and it is cleared again at the end of
        ' this method.
        nochange = False

        ' These references are stored before the controls below are changed, so that anything
        ' reacting to those change events already has the play area, twilight and chat panels to
        ' work with.
        PlayMat = fPlayArea
        TwilightPanel = pnlTwilight
        ChatControlPanel = pnlChatControl

        ' Each If is an exact string match against a skin name. A stored value that matches none
        ' of these leaves every skin radio button as it was. Checking one radio button in a group
        ' clears the others in the same container.
        If XmlSettings.Skins = "Original" Then rdoSkinOriginal.Checked = True
        If XmlSettings.Skins = "Gondor" Then rdoSkinGondor.Checked = True
        If XmlSettings.Skins = "Rohan" Then rdoSkinRohan.Checked = True
        If XmlSettings.Skins = "Elven" Then rdoSkinElven.Checked = True
        If XmlSettings.Skins = "Sauron" Then rdoSkinSauron.Checked = True
        If XmlSettings.Skins = "Shire" Then rdoSkinShire.Checked = True
        If XmlSettings.Skins = "Wraith" Then rdoSkinWraith.Checked = True

        'Flag some events...
        cboPlayAreaTile.SelectedIndex = Convert.ToInt32(XmlSettings.PlayingAreaTypeTile)
        ' Each saved value is converted with Convert.ToInt32 and used directly as a combo index.
        ' It must be -1 or less than the combo's item count, otherwise the SelectedIndex setter
        ' throws ArgumentOutOfRangeException. For example, a stored "3" selects the fourth item.
        cboPlayAreaColor.SelectedIndex = Convert.ToInt32(XmlSettings.PlayingAreaTypeColor)
        cboHandTile.SelectedIndex = Convert.ToInt32(XmlSettings.HandAreaTypeTile)
        cboHandColor.SelectedIndex = Convert.ToInt32(XmlSettings.HandAreaTypeColor)
        cboChatArea.SelectedIndex = Convert.ToInt32(XmlSettings.chatBackground)
        cboTwilight.SelectedIndex = Convert.ToInt32(XmlSettings.Twilight)

        If XmlSettings.PlayingAreaType = "Tile" Then
            ' The button is first set to False and then to True. CheckedChanged fires only when
            ' the value actually changes, so this makes the True assignment raise the event even
            ' if the button was already checked.
            rdoCustPlayAreaTile.Checked = False
            rdoCustPlayAreaTile.Checked = True
        End If

        If XmlSettings.PlayingAreaType = "Color" Then
            ' The colour index is set again just before the colour radio button is checked, so the
            ' combo shows the saved colour at the moment CheckedChanged fires. If the index is the
            ' same as before, no SelectedIndexChanged is raised.
            cboPlayAreaColor.SelectedIndex = Convert.ToInt32(XmlSettings.PlayingAreaTypeColor)
            rdoCustomPlayAreaColor.Checked = True
        End If

        ' In File mode the radio button is checked before the saved path is placed in the text
        ' box. Anything reacting to CheckedChanged therefore still sees the text box's earlier
        ' contents.
        If XmlSettings.PlayingAreaType = "File" Then
            rdoCustomPlayAreaFile.Checked = True
            txtPlayAreaFile.Text = XmlSettings.PlayingAreaTypeFile
        End If

        ' The same False-then-True toggle as for the play area makes sure the hand tile radio
        ' button raises CheckedChanged every time.
        If XmlSettings.HandAreaType = "Tile" Then
            rdoCustHandTile.Checked = False
            rdoCustHandTile.Checked = True
        End If

        ' Unlike the play area branch, this does not set the hand colour index again. It relies on
        ' the cboHandColor index that was assigned above.
        If XmlSettings.HandAreaType = "Color" Then
            rdoCustHandColor.Checked = True
        End If

        ' The hand area mirrors the play area: check File first, then show the stored path.
        If XmlSettings.HandAreaType = "File" Then
            rdoCustHandFile.Checked = True
            txtHandFile.Text = XmlSettings.HandAreaTypeFile
        End If

        ' This runs last, so the category choice is applied after all the custom controls above
        ' have raised their events. Any other stored value besides "Skins" is treated as Custom.
        If XmlSettings.GraphicsChoice = "Skins" Then
            rdoCatSkins.Checked = True
            rdoCatCustom.Checked = False
            ' In the Skins branch the custom previews are blanked. Assigning Nothing to a Color
            ' gives Color.Empty, and a control whose BackColor is Color.Empty goes back to using
            ' its parent's background colour.
            picPlayImage.BackgroundImage = Nothing
            picPlayColor.BackColor = Nothing
            picHandImage.BackgroundImage = Nothing
            picHandColor.BackColor = Nothing
        Else
            ' Both category buttons are set explicitly rather than relying on radio grouping, so
            ' the state is the same even if they sit in different containers.
            rdoCatSkins.Checked = False
            rdoCatCustom.Checked = True
        End If

        ' nochange ends as False after every control has been set, whatever values the events
        ' above have left in it.
        nochange = False

    End Sub

    ''' <summary>
    ''' The Load handler is empty. All setup comes from setPlayArea, so the controls show the saved
    ''' settings only once that method has been called.
    ''' </summary>
    Private Sub Settings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub

End Class
