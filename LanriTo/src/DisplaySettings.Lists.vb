' Builds the lookup tables behind the display options and owner-draws the four option combo boxes
' from them. OnLoad fills the tables: labels for the tile choices, parallel color and color-name
' arrays, and file-name arrays for the backgrounds. Each DrawItem handler uses the item's position
' e.Index as the shared key into these tables and into an image list, so item order in each combo
' box must match the table order. The handlers depend on OnLoad having filled the tables first.
' Each handler paints the item whose index equals the matching XmlSettings value on a highlight
' background, so the saved choice is what is marked, not the item under the mouse.
Partial Public Class DisplaySettings
    Inherits System.Windows.Forms.UserControl

#Region "Initlialize List and Load Controls"

    ''' <summary>
    ''' This routine sets up the hash table and populates lists of image and color descriptions
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' MyBase.OnLoad raises the Load event, so any Load handler runs before the tables below
        ' are filled and would find them empty.
        MyBase.OnLoad(e)

        ' Keys 0 to 28 are combo-box positions. Key i labels swatch i in both tile combo boxes,
        ' and backImages(i) and handImages(i) name the files for the same choice. For example, key
        ' 11 "Dark Marble" pairs with darkmarble.jpg in both arrays, so a new entry must be added
        ' at the same index in all three tables and both image lists.
        _htImageText.Add(0, "Original")
        _htImageText.Add(1, "Elven")
        _htImageText.Add(2, "Rohan")
        _htImageText.Add(3, "Gondor")
        _htImageText.Add(4, "Shire")
        _htImageText.Add(5, "Sauron")
        _htImageText.Add(6, "Wraith")
        _htImageText.Add(7, "Bluefan")
        _htImageText.Add(8, "Bluestone")
        _htImageText.Add(9, "Bluevine")
        _htImageText.Add(10, "Bubbles")
        _htImageText.Add(11, "Dark Marble")
        _htImageText.Add(12, "Dark Moss")
        _htImageText.Add(13, "Foliage")
        _htImageText.Add(14, "Funky")
        _htImageText.Add(15, "Gold Frost")
        _htImageText.Add(16, "Gold Leaf")
        _htImageText.Add(17, "Green Marble")
        _htImageText.Add(18, "Green Stone")
        _htImageText.Add(19, "Marble")
        _htImageText.Add(20, "Metal")
        _htImageText.Add(21, "Mirage")
        _htImageText.Add(22, "Paper")
        _htImageText.Add(23, "Rough Red")
        _htImageText.Add(24, "Sandstone")
        _htImageText.Add(25, "Snow")
        _htImageText.Add(26, "Turf")
        _htImageText.Add(27, "Water")
        _htImageText.Add(28, "Whie Marble")

        ' colorArray and colorName are parallel: index i holds a color and the text shown beside
        ' its swatch. Both color handlers read the two arrays with the same e.Index, so inserting
        ' a color means shifting both arrays together. Both arrays need an upper bound of at least
        ' 98, or these assignments throw IndexOutOfRangeException. The order runs from grays
        ' through reds, oranges, yellows, greens, blues and purples to pinks.
        colorArray(0) = Drawing.Color.Black
        colorName(0) = "Black"
        colorArray(1) = Drawing.Color.DimGray
        colorName(1) = "Dim Gray"
        colorArray(2) = Drawing.Color.Gray
        colorName(2) = "Gray"
        colorArray(3) = Drawing.Color.DarkGray
        colorName(3) = "Dark Gray"
        colorArray(4) = Drawing.Color.Silver
        colorName(4) = "Silver"
        colorArray(5) = Drawing.Color.LightGray
        colorName(5) = "Light Gray"
        colorArray(6) = Drawing.Color.Gainsboro
        colorName(6) = "Gainsboro"
        colorArray(7) = Drawing.Color.WhiteSmoke
        colorName(7) = "White Smoke"
        colorArray(8) = Drawing.Color.White
        colorName(8) = "White"
        colorArray(9) = Drawing.Color.RosyBrown
        colorName(9) = "Rosy Brown"
        colorArray(10) = Drawing.Color.IndianRed
        colorName(10) = "Indian Red"
        colorArray(11) = Drawing.Color.Brown
        colorName(11) = "Brown"
        colorArray(12) = Drawing.Color.LightCoral
        colorName(12) = "Light Coral"
        colorArray(13) = Drawing.Color.Maroon
        colorName(13) = "Maroon"
        colorArray(14) = Drawing.Color.DarkRed
        colorName(14) = "Dark Red"
        colorArray(15) = Drawing.Color.Red
        colorName(15) = "Red"
        colorArray(16) = Drawing.Color.MistyRose
        colorName(16) = "Misty Rose"
        colorArray(17) = Drawing.Color.Salmon
        colorName(17) = "Salmon"
        colorArray(18) = Drawing.Color.Tomato
        colorName(18) = "Tomato"
        colorArray(19) = Drawing.Color.DarkSalmon
        colorName(19) = "Dark Salmon"
        colorArray(20) = Drawing.Color.Coral
        colorName(20) = "Coral"
        colorArray(21) = Drawing.Color.OrangeRed
        colorName(21) = "Orange Red"
        colorArray(22) = Drawing.Color.LightSalmon
        colorName(22) = "Light Salmon"
        colorArray(23) = Drawing.Color.Sienna
        colorName(23) = "Sienna"
        colorArray(24) = Drawing.Color.Chocolate
        colorName(24) = "Chocolate"
        colorArray(25) = Drawing.Color.SaddleBrown
        colorName(25) = "Saddle Brown"
        colorArray(26) = Drawing.Color.SandyBrown
        colorName(26) = "Sandy Brown"
        colorArray(27) = Drawing.Color.PeachPuff
        colorName(27) = "Peach Puff"
        colorArray(28) = Drawing.Color.Peru
        colorName(28) = "Peru"
        colorArray(29) = Drawing.Color.Bisque
        colorName(29) = "Bisque"
        colorArray(30) = Drawing.Color.DarkOrange
        colorName(30) = "Dark Orange"
        colorArray(31) = Drawing.Color.BurlyWood
        colorName(31) = "BurlyWood"
        colorArray(32) = Drawing.Color.Tan
        colorName(32) = "Tan"
        colorArray(33) = Drawing.Color.NavajoWhite
        colorName(33) = "Navajo White"
        colorArray(34) = Drawing.Color.Moccasin
        colorName(34) = "Moccasin"
        colorArray(35) = Drawing.Color.Orange
        colorName(35) = "Orange"
        colorArray(36) = Drawing.Color.Wheat
        colorName(36) = "Wheat"
        colorArray(37) = Drawing.Color.FloralWhite
        colorName(37) = "Floral White"
        colorArray(38) = Drawing.Color.DarkGoldenrod
        colorName(38) = "Dark GoldenRod"
        colorArray(39) = Drawing.Color.Goldenrod
        colorName(39) = "GoldenRod"
        colorArray(40) = Drawing.Color.Gold
        colorName(40) = "Gold"
        colorArray(41) = Drawing.Color.Khaki
        colorName(41) = "Khaki"
        colorArray(42) = Drawing.Color.DarkKhaki
        colorName(42) = "Dark Khaki"
        colorArray(43) = Drawing.Color.Beige
        colorName(43) = "Beige"
        colorArray(44) = Drawing.Color.Olive
        colorName(44) = "Olive"
        colorArray(45) = Drawing.Color.Yellow
        colorName(45) = "Yellow"
        colorArray(46) = Drawing.Color.OliveDrab
        colorName(46) = "Olive Drab"
        colorArray(47) = Drawing.Color.YellowGreen
        colorName(47) = "Yellow Green"
        colorArray(48) = Drawing.Color.DarkOliveGreen
        colorName(48) = "Dark Olive Green"
        colorArray(49) = Drawing.Color.GreenYellow
        colorName(49) = "Green Yellow"
        colorArray(50) = Drawing.Color.Chartreuse
        colorName(50) = "Chartreuse"
        colorArray(51) = Drawing.Color.LawnGreen
        colorName(51) = "Lawn Green"
        colorArray(52) = Drawing.Color.DarkSeaGreen
        colorName(52) = "Dark SeaGreen"
        colorArray(53) = Drawing.Color.ForestGreen
        colorName(53) = "Forest Green"
        colorArray(54) = Drawing.Color.LimeGreen
        colorName(54) = "LimeGreen"
        colorArray(55) = Drawing.Color.LightGreen
        colorName(55) = "Light Green"
        colorArray(56) = Drawing.Color.PaleGreen
        colorName(56) = "Pale Green"
        colorArray(57) = Drawing.Color.DarkGreen
        colorName(57) = "Dark Green"
        colorArray(58) = Drawing.Color.Green
        colorName(58) = "Green"
        colorArray(59) = Drawing.Color.Lime
        colorName(59) = "Lime"
        colorArray(60) = Drawing.Color.SeaGreen
        colorName(60) = "SeaGreen"
        colorArray(61) = Drawing.Color.SpringGreen
        colorName(61) = "Spring Green"
        colorArray(62) = Drawing.Color.Aquamarine
        colorName(62) = "Aquamarine"
        colorArray(63) = Drawing.Color.Turquoise
        colorName(63) = "Turquoise"
        colorArray(64) = Drawing.Color.PaleTurquoise
        colorName(64) = "Pale Turquoise"
        colorArray(65) = Drawing.Color.Teal
        colorName(65) = "Teal"
        colorArray(66) = Drawing.Color.Aqua
        colorName(66) = "Aqua"
        colorArray(67) = Drawing.Color.Azure
        colorName(67) = "Azure"
        colorArray(68) = Drawing.Color.CadetBlue
        colorName(68) = "Cadet Blue"
        colorArray(69) = Drawing.Color.PowderBlue
        colorName(69) = "Powder Blue"
        colorArray(70) = Drawing.Color.DeepSkyBlue
        colorName(70) = "Deep SkyBlue"
        colorArray(71) = Drawing.Color.SkyBlue
        colorName(71) = "SkyBlue"
        colorArray(72) = Drawing.Color.SteelBlue
        colorName(72) = "Steel Blue"
        colorArray(73) = Drawing.Color.DodgerBlue
        colorName(73) = "Dodger Blue"
        colorArray(74) = Drawing.Color.SlateGray
        colorName(74) = "Slate Gray"
        colorArray(75) = Drawing.Color.CornflowerBlue
        colorName(75) = "Cornflower Blue"
        colorArray(76) = Drawing.Color.RoyalBlue
        colorName(76) = "Royal Blue"
        colorArray(77) = Drawing.Color.MidnightBlue
        colorName(77) = "Midnight Blue"
        colorArray(78) = Drawing.Color.Lavender
        colorName(78) = "Lavender"
        colorArray(79) = Drawing.Color.Navy
        colorName(79) = "Navy"
        colorArray(80) = Drawing.Color.Blue
        colorName(80) = "Blue"
        colorArray(81) = Drawing.Color.SlateBlue
        colorName(81) = "Slate Blue"
        colorArray(82) = Drawing.Color.DarkSlateBlue
        colorName(82) = "Dark Slate Blue"
        colorArray(83) = Drawing.Color.MediumPurple
        colorName(83) = "Medium Purple"
        colorArray(84) = Drawing.Color.BlueViolet
        colorName(84) = "Blue Violet"
        colorArray(85) = Drawing.Color.Indigo
        colorName(85) = "Indigo"
        colorArray(86) = Drawing.Color.DarkViolet
        colorName(86) = "Dark Violet"
        colorArray(87) = Drawing.Color.Thistle
        colorName(87) = "Thistle"
        colorArray(88) = Drawing.Color.Plum
        colorName(88) = "Plum"
        colorArray(89) = Drawing.Color.Violet
        colorName(89) = "Violet"
        colorArray(90) = Drawing.Color.Purple
        colorName(90) = "Purple"
        colorArray(91) = Drawing.Color.Magenta
        colorName(91) = "Magenta"
        colorArray(92) = Drawing.Color.Fuchsia
        colorName(92) = "Fuchsia"
        colorArray(93) = Drawing.Color.Orchid
        colorName(93) = "Orchid"
        colorArray(94) = Drawing.Color.DeepPink
        colorName(94) = "Deep Pink"
        colorArray(95) = Drawing.Color.HotPink
        colorName(95) = "HotPink"
        colorArray(96) = Drawing.Color.Crimson
        colorName(96) = "Crimson"
        colorArray(97) = Drawing.Color.Pink
        colorName(97) = "Pink"
        colorArray(98) = Drawing.Color.LightPink
        colorName(98) = "Light Pink"

        ' Uses the same indexing as _htImageText. Entries 0 to 6 use numbered file names, while 7
        ' to 28 are named after their labels, for example 23 "Rough Red" maps to roughred.jpg.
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

        ' Filled for indexes 0 to 6 only, so the array needs an upper bound of at least 6.
        twilightImages(0) = "0twilight.jpg"
        twilightImages(1) = "1twilight2.jpg"
        twilightImages(2) = "2twilight2.jpg"
        twilightImages(3) = "3twilight2.jpg"
        twilightImages(4) = "4twilight2.jpg"
        twilightImages(5) = "5twilight2.jpg"
        twilightImages(6) = "6twilight2.jpg"

        ' Entries 0 to 6 name files different from backImages at the same index. Entries 7 to 28
        ' name exactly the same files, so for those choices the hand area and the playing area
        ' resolve to the same image file.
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

    End Sub

#End Region

    ''' <summary>
    ''' Paints one row of the playing-area tile list: a swatch from imgImageSwatches, then its label
    ''' from _htImageText. The combo box must hold no more items than there are swatches and label
    ''' keys, because an index past either fails at the lookup.
    ''' </summary>
    Private Sub cboPlayAreaTile_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboPlayAreaTile.DrawItem

        Dim oBrush As SolidBrush
        Dim oText As SolidBrush
        Dim oGraphics As Drawing.Graphics

        ' An index of -1 means there is no item to draw, such as an empty edit area. Returning
        ' here happens before any brush is created, so nothing is left to dispose.
        If (e.Index < 0) Then Return
        Dim img, visibleImg As Image
        ' The label comes from the table keyed by position, not from the combo box's own item
        ' text, so the items themselves only need to exist in the right count and order.
        Dim text As String = _htImageText(e.Index).ToString()
        oGraphics = e.Graphics
        img = Me.imgImageSwatches.Images(e.Index)
        Dim isSelected As Boolean = ShouldIHighlight(e.State)
        oBrush = New SolidBrush(System.Drawing.SystemColors.Highlight)
        oText = New SolidBrush(Color.Black)

        ' The swatch is taken from the image list at the same position as the label, which keeps
        ' picture and text paired.
        visibleImg = Me.imgImageSwatches.Images(e.Index)

        ' Highlighting follows the stored setting rather than e.State. The saved choice stays
        ' marked as the user moves through the list. Convert.ToInt32 accepts the setting whether
        ' it is numeric or numeric text. Text that is not an integer throws FormatException here.
        If e.Index = Convert.ToInt32(XmlSettings.PlayingAreaTypeTile) Then
            oGraphics.FillRectangle(oBrush, e.Bounds)
            ' The x position is a fixed 5 rather than relative to e.Bounds.Left. The y offset
            ' centres the swatch with integer division: a 20-pixel row and a 16-pixel image give
            ' Top + 2. An image taller than the row gives a negative offset, for example (14 - 16)
            ' \ 2 = -1, so it starts above the row.
            oGraphics.DrawImage(visibleImg, 5, e.Bounds.Top + (e.Bounds.Height - visibleImg.Height) \ 2)
            ' The label starts 5 pixels past the swatch. With Left 0 and a 16-pixel-wide swatch,
            ' the text starts at x = 21.
            oGraphics.DrawString(text, Me.cboPlayAreaTile.Font, oText, e.Bounds.Left + visibleImg.Width + 5, e.Bounds.Top)
        Else
            ' Uses the same layout as the highlighted branch without the background fill, so
            ' marked and unmarked rows line up.
            oGraphics.DrawImage(visibleImg, 5, e.Bounds.Top + (e.Bounds.Height - visibleImg.Height) \ 2)
            oGraphics.DrawString(text, Me.cboPlayAreaTile.Font, oText, e.Bounds.Left + visibleImg.Width + 5, e.Bounds.Top)

        End If
        ' DrawItem runs for every visible row on every repaint, so the brushes are released each
        ' call rather than left for finalization.
        oBrush.Dispose()
        oText.Dispose()
    End Sub


    ''' <summary>
    ''' Paints one row of the playing-area color list: a 30 by 12 swatch filled with
    ''' colorArray(e.Index) and outlined in black, then the matching colorName entry.
    ''' </summary>
    Private Sub cboPlayAreaColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboPlayAreaColor.DrawItem
        Dim oBrush As SolidBrush
        Dim oTextBrush As SolidBrush
        Dim oColorBrush As SolidBrush

        Dim oGraphics As Drawing.Graphics

        ' Returns before any GDI+ object is created, for the same reason as in the tile handler.
        If (e.Index < 0) Then Return
        ' The caption and the fill color are read from two arrays with one index, so the two
        ' arrays must stay aligned.
        Dim text As String = colorName(e.Index)
        oGraphics = e.Graphics
        Dim isSelected As Boolean = ShouldIHighlight(e.State)
        oBrush = New SolidBrush(System.Drawing.SystemColors.Highlight)
        ' A new brush is built for each row because each row has its own color.
        oColorBrush = New SolidBrush(colorArray(e.Index))
        oTextBrush = New SolidBrush(Color.Black)
        Dim lpen As New Pen(Color.Black, 1)


        ' The marked row is the one whose index equals the stored playing-area color setting,
        ' converted the same way as in the tile handler.
        If e.Index = Convert.ToInt32(XmlSettings.PlayingAreaTypeColor) Then
            oGraphics.FillRectangle(oBrush, e.Bounds)
            ' The swatch spans x from Left+5 to Left+35 and y from Top+1 to Top+13. Rows shorter
            ' than 13 pixels cut off its lower edge.
            oGraphics.FillRectangle(oColorBrush, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
            ' The outline is drawn after the fill so the black border lies over the color's edge.
            ' This keeps pale entries such as White or Azure visible against a light background.
            oGraphics.DrawRectangle(lpen, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
            ' The text starts at Left+40, leaving a 5-pixel gap after the swatch's right edge at
            ' Left+35.
            oGraphics.DrawString(text, Me.cboPlayAreaTile.Font, oTextBrush, e.Bounds.Left + 40, e.Bounds.Top)
        Else
            ' Uses the same geometry as the marked branch without the highlight fill, so swatches
            ' and names line up in every row.
            oGraphics.FillRectangle(oColorBrush, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)

            oGraphics.DrawRectangle(lpen, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)

            oGraphics.DrawString(text, Me.cboPlayAreaTile.Font, oTextBrush, e.Bounds.Left + 40, e.Bounds.Top)

        End If
        ' All four GDI+ objects created for this row, including the pen, are released before
        ' returning.
        oBrush.Dispose()
        oTextBrush.Dispose()
        oColorBrush.Dispose()
        lpen.Dispose()
    End Sub


    ''' <summary>
    ''' Paints the hand-area tile list the same way as the playing-area tile list, but takes its
    ''' swatches from imgHandSwatchesSmall. Both tile lists share _htImageText, so their labels and
    ''' item order are identical.
    ''' </summary>
    Private Sub cboHandTile_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboHandTile.DrawItem

        Dim oBrush As SolidBrush
        Dim oText As SolidBrush
        Dim oGraphics As Drawing.Graphics

        ' Returns early for an empty index, before any brush exists.
        If (e.Index < 0) Then Return
        Dim img, visibleImg As Image
        ' Uses the same label table as the playing-area list, so position i names the same choice
        ' in both lists.
        Dim text As String = _htImageText(e.Index).ToString()
        oGraphics = e.Graphics
        img = Me.imgHandSwatchesSmall.Images(e.Index)
        Dim isSelected As Boolean = ShouldIHighlight(e.State)
        oBrush = New SolidBrush(System.Drawing.SystemColors.Highlight)
        oText = New SolidBrush(Color.Black)
        ' The swatch comes from the hand image list, so that list must hold at least as many
        ' images as the combo box has items.
        visibleImg = Me.imgHandSwatchesSmall.Images(e.Index)

        ' The marked row follows the stored hand-area tile setting rather than the drawing state.
        If e.Index = Convert.ToInt32(XmlSettings.HandAreaTypeTile) Then
            oGraphics.FillRectangle(oBrush, e.Bounds)
            ' Uses the same centring arithmetic as the playing-area list: the row height minus the
            ' image height, integer-divided by 2.
            oGraphics.DrawImage(visibleImg, 5, e.Bounds.Top + (e.Bounds.Height - visibleImg.Height) \ 2)
            oGraphics.DrawString(text, Me.cboHandTile.Font, oText, e.Bounds.Left + visibleImg.Width + 5, e.Bounds.Top)
        Else
            oGraphics.DrawImage(visibleImg, 5, e.Bounds.Top + (e.Bounds.Height - visibleImg.Height) \ 2)
            oGraphics.DrawString(text, Me.cboHandTile.Font, oText, e.Bounds.Left + visibleImg.Width + 5, e.Bounds.Top)

        End If
        ' Releases the brushes created for this row.
        oBrush.Dispose()
        oText.Dispose()
    End Sub

    ''' <summary>
    ''' Paints the hand-area color list from the same colorArray and colorName tables as the
    ''' playing-area color list. Only the stored setting that decides the marked row differs.
    ''' </summary>
    Private Sub cboHandColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboHandColor.DrawItem
        Dim oBrush As SolidBrush
        Dim oTextBrush As SolidBrush
        Dim oColorBrush As SolidBrush

        Dim oGraphics As Drawing.Graphics

        ' Returns before any brush or pen is created.
        If (e.Index < 0) Then Return
        ' As in the other color list, the caption and fill color share index e.Index.
        Dim text As String = colorName(e.Index)
        oGraphics = e.Graphics
        Dim isSelected As Boolean = ShouldIHighlight(e.State)
        oBrush = New SolidBrush(System.Drawing.SystemColors.Highlight)
        ' Builds a per-row brush from the color at this position.
        oColorBrush = New SolidBrush(colorArray(e.Index))
        oTextBrush = New SolidBrush(Color.Black)
        Dim lpen As New Pen(Color.Black, 1)


        ' The marked row is the one matching the stored hand-area color setting.
        If e.Index = Convert.ToInt32(XmlSettings.HandAreaTypeColor) Then
            oGraphics.FillRectangle(oBrush, e.Bounds)
            ' The swatch geometry matches the playing-area color list: 30 by 12 pixels at Left+5,
            ' Top+1, with text at Left+40.
            oGraphics.FillRectangle(oColorBrush, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
            oGraphics.DrawRectangle(lpen, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
            oGraphics.DrawString(text, Me.cboHandTile.Font, oTextBrush, e.Bounds.Left + 40, e.Bounds.Top)
        Else
            oGraphics.FillRectangle(oColorBrush, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)

            oGraphics.DrawRectangle(lpen, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)

            oGraphics.DrawString(text, Me.cboHandTile.Font, oTextBrush, e.Bounds.Left + 40, e.Bounds.Top)

        End If
        ' Releases all four GDI+ objects, since this runs once per visible row per repaint.
        oBrush.Dispose()
        oTextBrush.Dispose()
        oColorBrush.Dispose()
        lpen.Dispose()
    End Sub


End Class
