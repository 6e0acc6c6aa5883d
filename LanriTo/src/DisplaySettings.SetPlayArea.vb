' Restores this settings control from the values held in XmlSettings and keeps references to the
' play area, twilight manager and chat control passed in by the caller. setPlayArea first fills
' the index-based color and image-name tables, then stores the three targets, then copies each
' saved value onto its radio button, check box, combo box or text box. The nochange field is True
' for that whole restore and False once it ends, so any member of the class that reads it can tell
' which phase is running. Only after the flag is cleared are empty file paths given defaults and
' written back to XmlSettings.
Partial Public Class DisplaySettings
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The tables are refilled on every call, before any control is touched, so they are already
    ''' complete when setting a control below raises its change event. Passing Nothing for any
    ''' argument is not checked here; the reference is stored as given.
    ''' </summary>
    Public Sub setPlayArea(ByVal fPlayArea As PlayArea, ByVal pnlTwilight As TwilightManager, ByVal pnlChatControl As ChatControl)
        ' colorArray and colorName are parallel: slot n of colorName is the display text for the
        ' color in slot n of colorArray, over indexes 0 to 98 (99 entries). A change to one table
        ' needs the same change at the same index in the other.
        colorArray(0) = System.Drawing.Color.Black
        colorName(0) = "Black"
        colorArray(1) = System.Drawing.Color.DimGray
        colorName(1) = "Dim Gray"
        colorArray(2) = System.Drawing.Color.Gray
        colorName(2) = "Gray"
        colorArray(3) = System.Drawing.Color.DarkGray
        colorName(3) = "Dark Gray"
        colorArray(4) = System.Drawing.Color.Silver
        colorName(4) = "Silver"
        colorArray(5) = System.Drawing.Color.LightGray
        colorName(5) = "Light Gray"
        colorArray(6) = System.Drawing.Color.Gainsboro
        colorName(6) = "Gainsboro"
        colorArray(7) = System.Drawing.Color.WhiteSmoke
        colorName(7) = "White Smoke"
        colorArray(8) = System.Drawing.Color.White
        colorName(8) = "White"
        colorArray(9) = System.Drawing.Color.RosyBrown
        colorName(9) = "Rosy Brown"
        colorArray(10) = System.Drawing.Color.IndianRed
        colorName(10) = "Indian Red"
        colorArray(11) = System.Drawing.Color.Brown
        colorName(11) = "Brown"
        colorArray(12) = System.Drawing.Color.LightCoral
        colorName(12) = "Light Coral"
        colorArray(13) = System.Drawing.Color.Maroon
        colorName(13) = "Maroon"
        colorArray(14) = System.Drawing.Color.DarkRed
        colorName(14) = "Dark Red"
        colorArray(15) = System.Drawing.Color.Red
        colorName(15) = "Red"
        colorArray(16) = System.Drawing.Color.MistyRose
        colorName(16) = "Misty Rose"
        colorArray(17) = System.Drawing.Color.Salmon
        colorName(17) = "Salmon"
        colorArray(18) = System.Drawing.Color.Tomato
        colorName(18) = "Tomato"
        colorArray(19) = System.Drawing.Color.DarkSalmon
        colorName(19) = "Dark Salmon"
        colorArray(20) = System.Drawing.Color.Coral
        colorName(20) = "Coral"
        colorArray(21) = System.Drawing.Color.OrangeRed
        colorName(21) = "Orange Red"
        colorArray(22) = System.Drawing.Color.LightSalmon
        colorName(22) = "Light Salmon"
        colorArray(23) = System.Drawing.Color.Sienna
        colorName(23) = "Sienna"
        colorArray(24) = System.Drawing.Color.Chocolate
        colorName(24) = "Chocolate"
        colorArray(25) = System.Drawing.Color.SaddleBrown
        colorName(25) = "Saddle Brown"
        colorArray(26) = System.Drawing.Color.SandyBrown
        colorName(26) = "Sandy Brown"
        colorArray(27) = System.Drawing.Color.PeachPuff
        colorName(27) = "Peach Puff"
        colorArray(28) = System.Drawing.Color.Peru
        colorName(28) = "Peru"
        colorArray(29) = System.Drawing.Color.Bisque
        colorName(29) = "Bisque"
        colorArray(30) = System.Drawing.Color.DarkOrange
        colorName(30) = "Dark Orange"
        colorArray(31) = System.Drawing.Color.BurlyWood
        colorName(31) = "BurlyWood"
        colorArray(32) = System.Drawing.Color.Tan
        colorName(32) = "Tan"
        colorArray(33) = System.Drawing.Color.NavajoWhite
        colorName(33) = "Navajo White"
        colorArray(34) = System.Drawing.Color.Moccasin
        colorName(34) = "Moccasin"
        colorArray(35) = System.Drawing.Color.Orange
        colorName(35) = "Orange"
        colorArray(36) = System.Drawing.Color.Wheat
        colorName(36) = "Wheat"
        colorArray(37) = System.Drawing.Color.FloralWhite
        colorName(37) = "Floral White"
        colorArray(38) = System.Drawing.Color.DarkGoldenrod
        colorName(38) = "Dark GoldenRod"
        colorArray(39) = System.Drawing.Color.Goldenrod
        colorName(39) = "GoldenRod"
        colorArray(40) = System.Drawing.Color.Gold
        colorName(40) = "Gold"
        colorArray(41) = System.Drawing.Color.Khaki
        colorName(41) = "Khaki"
        colorArray(42) = System.Drawing.Color.DarkKhaki
        colorName(42) = "Dark Khaki"
        colorArray(43) = System.Drawing.Color.Beige
        colorName(43) = "Beige"
        colorArray(44) = System.Drawing.Color.Olive
        colorName(44) = "Olive"
        colorArray(45) = System.Drawing.Color.Yellow
        colorName(45) = "Yellow"
        colorArray(46) = System.Drawing.Color.OliveDrab
        colorName(46) = "Olive Drab"
        colorArray(47) = System.Drawing.Color.YellowGreen
        colorName(47) = "Yellow Green"
        colorArray(48) = System.Drawing.Color.DarkOliveGreen
        colorName(48) = "Dark Olive Green"
        colorArray(49) = System.Drawing.Color.GreenYellow
        colorName(49) = "Green Yellow"
        colorArray(50) = System.Drawing.Color.Chartreuse
        colorName(50) = "Chartreuse"
        colorArray(51) = System.Drawing.Color.LawnGreen
        colorName(51) = "Lawn Green"
        colorArray(52) = System.Drawing.Color.DarkSeaGreen
        colorName(52) = "Dark SeaGreen"
        colorArray(53) = System.Drawing.Color.ForestGreen
        colorName(53) = "Forest Green"
        colorArray(54) = System.Drawing.Color.LimeGreen
        colorName(54) = "LimeGreen"
        colorArray(55) = System.Drawing.Color.LightGreen
        colorName(55) = "Light Green"
        colorArray(56) = System.Drawing.Color.PaleGreen
        colorName(56) = "Pale Green"
        colorArray(57) = System.Drawing.Color.DarkGreen
        colorName(57) = "Dark Green"
        colorArray(58) = System.Drawing.Color.Green
        colorName(58) = "Green"
        colorArray(59) = System.Drawing.Color.Lime
        colorName(59) = "Lime"
        colorArray(60) = System.Drawing.Color.SeaGreen
        colorName(60) = "SeaGreen"
        colorArray(61) = System.Drawing.Color.SpringGreen
        colorName(61) = "Spring Green"
        colorArray(62) = System.Drawing.Color.Aquamarine
        colorName(62) = "Aquamarine"
        colorArray(63) = System.Drawing.Color.Turquoise
        colorName(63) = "Turquoise"
        colorArray(64) = System.Drawing.Color.PaleTurquoise
        colorName(64) = "Pale Turquoise"
        colorArray(65) = System.Drawing.Color.Teal
        colorName(65) = "Teal"
        colorArray(66) = System.Drawing.Color.Aqua
        colorName(66) = "Aqua"
        colorArray(67) = System.Drawing.Color.Azure
        colorName(67) = "Azure"
        colorArray(68) = System.Drawing.Color.CadetBlue
        colorName(68) = "Cadet Blue"
        colorArray(69) = System.Drawing.Color.PowderBlue
        colorName(69) = "Powder Blue"
        colorArray(70) = System.Drawing.Color.DeepSkyBlue
        colorName(70) = "Deep SkyBlue"
        colorArray(71) = System.Drawing.Color.SkyBlue
        colorName(71) = "SkyBlue"
        colorArray(72) = System.Drawing.Color.SteelBlue
        colorName(72) = "Steel Blue"
        colorArray(73) = System.Drawing.Color.DodgerBlue
        colorName(73) = "Dodger Blue"
        colorArray(74) = System.Drawing.Color.SlateGray
        colorName(74) = "Slate Gray"
        colorArray(75) = System.Drawing.Color.CornflowerBlue
        colorName(75) = "Cornflower Blue"
        colorArray(76) = System.Drawing.Color.RoyalBlue
        colorName(76) = "Royal Blue"
        colorArray(77) = System.Drawing.Color.MidnightBlue
        colorName(77) = "Midnight Blue"
        colorArray(78) = System.Drawing.Color.Lavender
        colorName(78) = "Lavender"
        colorArray(79) = System.Drawing.Color.Navy
        colorName(79) = "Navy"
        colorArray(80) = System.Drawing.Color.Blue
        colorName(80) = "Blue"
        colorArray(81) = System.Drawing.Color.SlateBlue
        colorName(81) = "Slate Blue"
        colorArray(82) = System.Drawing.Color.DarkSlateBlue
        colorName(82) = "Dark Slate Blue"
        colorArray(83) = System.Drawing.Color.MediumPurple
        colorName(83) = "Medium Purple"
        colorArray(84) = System.Drawing.Color.BlueViolet
        colorName(84) = "Blue Violet"
        colorArray(85) = System.Drawing.Color.Indigo
        colorName(85) = "Indigo"
        colorArray(86) = System.Drawing.Color.DarkViolet
        colorName(86) = "Dark Violet"
        colorArray(87) = System.Drawing.Color.Thistle
        colorName(87) = "Thistle"
        colorArray(88) = System.Drawing.Color.Plum
        colorName(88) = "Plum"
        colorArray(89) = System.Drawing.Color.Violet
        colorName(89) = "Violet"
        colorArray(90) = System.Drawing.Color.Purple
        colorName(90) = "Purple"
        colorArray(91) = System.Drawing.Color.Magenta
        colorName(91) = "Magenta"
        colorArray(92) = System.Drawing.Color.Fuchsia
        colorName(92) = "Fuchsia"
        colorArray(93) = System.Drawing.Color.Orchid
        colorName(93) = "Orchid"
        colorArray(94) = System.Drawing.Color.DeepPink
        colorName(94) = "Deep Pink"
        colorArray(95) = System.Drawing.Color.HotPink
        colorName(95) = "HotPink"
        colorArray(96) = System.Drawing.Color.Crimson
        colorName(96) = "Crimson"
        colorArray(97) = System.Drawing.Color.Pink
        colorName(97) = "Pink"
        colorArray(98) = System.Drawing.Color.LightPink
        colorName(98) = "Light Pink"

        ' backImages holds bare file names at indexes 0 to 28 (29 entries), with no folder part.
        ' The default play-area path near the end of this method is the folder
        ' images/Skins/backgrounds plus entry 0.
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

        ' twilightImages has seven entries, indexes 0 to 6. Each name starts with its own index
        ' digit, for example entry 3 is "3twilight2.jpg".
        twilightImages(0) = "0twilight.jpg"
        twilightImages(1) = "1twilight2.jpg"
        twilightImages(2) = "2twilight2.jpg"
        twilightImages(3) = "3twilight2.jpg"
        twilightImages(4) = "4twilight2.jpg"
        twilightImages(5) = "5twilight2.jpg"
        twilightImages(6) = "6twilight2.jpg"

        ' handImages also has 29 entries. Indexes 0 to 6 differ from backImages, and 7 to 28
        ' repeat the same file names as backImages at the same indexes. Entry 0 is also the name
        ' used in the default hand path near the end of this method.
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

        ' Raised before any control is changed and kept True until every saved value has been
        ' applied, including the forced redraws and the Skins/Custom choice.
        nochange = True

        ' The three targets are stored before the controls are set, so they are already assigned
        ' when change events fire during the restore.
        PlayMat = fPlayArea
        TwilightPanel = pnlTwilight
        ChatControlPanel = pnlChatControl

        ' Each comparison is separate and exact, including case. If Skins matches none of the
        ' seven names, no skin radio button is changed and the one already checked stays checked.
        If XmlSettings.Skins = "Original" Then rdoSkinOriginal.Checked = True
        If XmlSettings.Skins = "Gondor" Then rdoSkinGondor.Checked = True
        If XmlSettings.Skins = "Rohan" Then rdoSkinRohan.Checked = True
        If XmlSettings.Skins = "Elven" Then rdoSkinElven.Checked = True
        If XmlSettings.Skins = "Sauron" Then rdoSkinSauron.Checked = True
        If XmlSettings.Skins = "Shire" Then rdoSkinShire.Checked = True
        If XmlSettings.Skins = "Wraith" Then rdoSkinWraith.Checked = True
        ' Burden and Wound are stored as the strings "0" and "1", which map to the first and
        ' second radio button. Any other value leaves both buttons as they were.
        If XmlSettings.Burden = "0" Then rdoBurden1.Checked = True
        If XmlSettings.Burden = "1" Then rdoBurden2.Checked = True
        If XmlSettings.Wound = "0" Then rdoWound1.Checked = True
        If XmlSettings.Wound = "1" Then rdoWound2.Checked = True
        ' Any Welcome value other than exactly "Y", including an empty one, clears the box.
        If XmlSettings.Welcome = "Y" Then
            chkWelcome.Checked = True
        Else
            chkWelcome.Checked = False
        End If

        ' Each index is stored as text and converted here. Convert.ToInt32 turns Nothing into 0
        ' and throws FormatException on non-numeric text. A number outside the combo's item range
        ' makes SelectedIndex throw ArgumentOutOfRangeException. For example, a saved "15" selects
        ' the sixteenth item of its combo.
        cboPlayAreaTile.SelectedIndex = System.Convert.ToInt32(XmlSettings.PlayingAreaTypeTile)
        cboPlayAreaColor.SelectedIndex = System.Convert.ToInt32(XmlSettings.PlayingAreaTypeColor)
        cboHandTile.SelectedIndex = System.Convert.ToInt32(XmlSettings.HandAreaTypeTile)
        cboHandColor.SelectedIndex = System.Convert.ToInt32(XmlSettings.HandAreaTypeColor)
        cboChatArea.SelectedIndex = System.Convert.ToInt32(XmlSettings.chatBackground)
        cboTwilight.SelectedIndex = System.Convert.ToInt32(XmlSettings.Twilight)

        ' PlayingAreaType is expected to be "Tile", "Color" or "File". With any other value, none
        ' of these three branches changes the play-area radio buttons.
        If XmlSettings.PlayingAreaType = "Tile" Then
            ' CheckedChanged fires only when the value actually changes. Clearing the button first
            ' makes setting it to True raise the event even when the button was already checked.
            rdoCustPlayAreaTile.Checked = False ' Added to force redraw
            rdoCustPlayAreaTile.Checked = True
        End If
        ' The saved color index is applied to the combo again before the radio button is checked.
        ' Setting the same index again does not raise SelectedIndexChanged.
        If XmlSettings.PlayingAreaType = "Color" Then
            cboPlayAreaColor.SelectedIndex = System.Convert.ToInt32(XmlSettings.PlayingAreaTypeColor)
            rdoCustomPlayAreaColor.Checked = True
        End If
        ' The radio button is checked first and the path is filled in afterwards, so code reacting
        ' to the radio change still sees the text box's previous content.
        If XmlSettings.PlayingAreaType = "File" Then
            rdoCustomPlayAreaFile.Checked = True
            txtPlayAreaFile.Text = XmlSettings.PlayingAreaTypeFile
        End If
        ' The hand area follows the same three values as the play area, with the same
        ' clear-then-set step for Tile.
        If XmlSettings.HandAreaType = "Tile" Then
            rdoCustHandTile.Checked = False ' Added to force redraw
            rdoCustHandTile.Checked = True
        End If
        ' Unlike the play-area Color branch, the hand color combo is not set again here. It keeps
        ' the index set from HandAreaTypeColor above.
        If XmlSettings.HandAreaType = "Color" Then
            rdoCustHandColor.Checked = True
        End If
        ' As with the play area, the radio button is checked before the saved hand path is copied
        ' into the text box.
        If XmlSettings.HandAreaType = "File" Then
            rdoCustHandFile.Checked = True
            txtHandFile.Text = XmlSettings.HandAreaTypeFile
        End If

        ' Both category buttons are set explicitly rather than relying on one button clearing the
        ' other.
        If XmlSettings.GraphicsChoice = "Skins" Then
            rdoCatSkins.Checked = True
            rdoCatCustom.Checked = False
            ' Assigning Nothing to BackColor stores Color.Empty, which makes each preview box fall
            ' back to its parent's background color. With the images also removed, the previews
            ' show no custom choice while Skins is selected.
            picPlayImage.BackgroundImage = Nothing
            picPlayColor.BackColor = Nothing
            picHandImage.BackgroundImage = Nothing
            picHandColor.BackColor = Nothing
        Else
            ' Any GraphicsChoice value other than exactly "Skins" selects the custom category and
            ' leaves the previews as the earlier steps set them.
            rdoCatSkins.Checked = False
            rdoCatCustom.Checked = True
        End If


        ' Cleared only after every saved value has been applied. Any change events raised from
        ' this point on run with nochange False.
        nochange = False

        ' In Visual Basic, comparing a Nothing string with "" is True, so a missing value also
        ' gets the default here. The default is written to both the text box and XmlSettings so
        ' the two stay equal.
        If XmlSettings.PlayingAreaTypeFile = "" Then
            txtPlayAreaFile.Text = "images/Skins/backgrounds/back1.jpg"
            XmlSettings.PlayingAreaTypeFile = txtPlayAreaFile.Text
        End If
        ' Same default step for the hand file: the text box and XmlSettings.HandAreaTypeFile both
        ' receive the same relative path.
        If XmlSettings.HandAreaTypeFile = "" Then
            txtHandFile.Text = "images/Skins/hands/sdahandbackshadow.jpg"
            XmlSettings.HandAreaTypeFile = txtHandFile.Text
        End If

    End Sub

End Class
