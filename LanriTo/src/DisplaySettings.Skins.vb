' Owner-draws two color pickers, decides whether an item counts as highlighted from the operating
' system version and the item state, and turns the skin and customization radio buttons into
' changes on the play mat, hand panel, twilight panel and chat controls. Each handler applies its
' choice at once and also records it in XmlSettings, and the category handlers later read those
' strings (Skins, PlayingAreaType, HandAreaType) back to rebuild the view. Combo selection indexes
' act as shared keys into colorArray, colorName, backImages, handImages and the image lists, so
' those collections must stay aligned with the combo items. The nochange flag gates each skin and
' custom image file load, while color assignments are made regardless of it.
Partial Public Class DisplaySettings
    Inherits System.Windows.Forms.UserControl

    'misc initialization
    'skins

    'chat area color
    Private Sub cboChatArea_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboChatArea.DrawItem
        ' Draws one entry of the chat area list as a color swatch followed by the color name. The
        ' highlight bar marks the entry whose index matches the saved chatBackground setting, not
        ' the entry under the mouse, so the stored color stays marked while the list is open.
        Dim fillBrush As SolidBrush
        Dim colorBrush As SolidBrush
        Dim textBrush As SolidBrush
        Dim shouldHighlight As Boolean
        Dim g As Graphics
        Dim outline As Pen
        'adds nothing if the value is out of range
        If e.Index < 0 Then
        Else
            ' colorName and colorArray are read with the same index, so entry n shows the name and
            ' the swatch of the same color.
            Dim name As String = colorName(e.Index)

            'obtain the Graphics object
            g = e.Graphics
            'calculate the item's drawing state
            shouldHighlight = ShouldIHighlight(e.State)
            'defines brushes
            fillBrush = New SolidBrush(SystemColors.Highlight)
            colorBrush = New SolidBrush(colorArray(e.Index))
            textBrush = New SolidBrush(Color.Black)
            outline = New Pen(Color.Black, 1)
            ' Convert.ToInt32 turns the stored setting into an index; for a saved value of 3, the
            ' fourth entry gets the full-width SystemColors.Highlight fill before its swatch and
            ' name are drawn over it.
            If e.Index = Convert.ToInt32(XmlSettings.chatBackground) Then
                g.FillRectangle(fillBrush, e.Bounds)
                ' Order matters here. The outline is drawn after the fill, as in the other branch,
                ' so all four of its edges stay visible.
                g.FillRectangle(colorBrush, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
                g.DrawRectangle(outline, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)


                ' Text starts at Left + 40. The swatch begins at Left + 5 and is 30 wide, ending
                ' at 35, which leaves a 5 pixel gap before the name. The text sits at the item's
                ' top, while the swatch is offset down by 1.
                g.DrawString(name, cboChatArea.Font, textBrush, e.Bounds.Left + 40, e.Bounds.Top)

            Else
                g.FillRectangle(colorBrush, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
                g.DrawRectangle(outline, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)

                g.DrawString(name, cboChatArea.Font, textBrush, e.Bounds.Left + 40, e.Bounds.Top)

            End If
            ' All four GDI objects are created for every non-negative index, including the fill
            ' brush when no highlight is painted, so all of them are disposed here after either
            ' branch.
            fillBrush.Dispose()
            colorBrush.Dispose()
            textBrush.Dispose()
            outline.Dispose()
        End If

    End Sub

    'chat font color
    Private Sub cboChatFont_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' Same layout as the chat area list, but it compares against the saved chatFont index and
        ' draws only the swatch, with no name text beside it.
        Dim fillBrush As SolidBrush
        Dim colorBrush As SolidBrush
        Dim textBrush As SolidBrush
        Dim shouldHighlight As Boolean
        Dim g As Graphics
        Dim outline As Pen
        'adds nothing if the value is out of range
        If e.Index < 0 Then
        Else
            Dim name As String = colorName(e.Index)

            'obtain the Graphics object
            g = e.Graphics
            'calculate the item's drawing state
            shouldHighlight = ShouldIHighlight(e.State)
            'defines brushes
            fillBrush = New SolidBrush(SystemColors.Highlight)
            colorBrush = New SolidBrush(colorArray(e.Index))
            textBrush = New SolidBrush(Color.Black)
            outline = New Pen(Color.Black, 1)
            'change the font colors
            If e.Index = Convert.ToInt32(XmlSettings.chatFont) Then
                ' The highlight bar is painted first so the swatch and its outline land on top of
                ' it.
                g.FillRectangle(fillBrush, e.Bounds)
                g.FillRectangle(colorBrush, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
                g.DrawRectangle(outline, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
            Else
                g.FillRectangle(colorBrush, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
                g.DrawRectangle(outline, e.Bounds.Left + 5, e.Bounds.Top + 1, 30, 12)
            End If

            fillBrush.Dispose()
            colorBrush.Dispose()
            textBrush.Dispose()
            outline.Dispose()
        End If

    End Sub

    'highlights item
    Private Function ShouldIHighlight(ByVal State As System.Windows.Forms.DrawItemState) As Boolean
        ' Returns True only when State exactly equals one of the listed flag combinations, and
        ' only on systems reporting version 5.0 or 5.1. Every other version falls through and
        ' returns the default False.
        Dim MajorVer As String = Environment.OSVersion.Version.Major.ToString()
        Dim Dot As String = "."
        Dim MinorVer As String
        MinorVer = Environment.OSVersion.Version.Minor.ToString
        ' Builds a text key such as "5.1" from a version like 5.1.2600; the build and revision
        ' numbers are ignored.
        Dim OsVersion As String = MajorVer & Dot & MinorVer
        Dim Highlight As Boolean
        'Windows versions use a different State value to 
        'indicate the selected color combobox entry.
        If OsVersion = "5.0" Then
            ' Equality tests the whole flag set at once. On 5.0, a state of Selected Or Focus
            ' alone matches none of these combinations and returns False.
            If State = (DrawItemState.Selected Or DrawItemState.NoAccelerator Or DrawItemState.NoFocusRect) Or _
                State = (DrawItemState.Selected Or DrawItemState.NoAccelerator Or DrawItemState.NoFocusRect) Or _
                State = (DrawItemState.Selected Or DrawItemState.Focus Or DrawItemState.NoAccelerator Or DrawItemState.NoFocusRect) Or _
                State = DrawItemState.Selected Then

                Highlight = True
            Else
            End If
        ElseIf OsVersion = "5.1" Then
            'Windows XP is selected
            'System Selection: Hover
            If State = (DrawItemState.Selected Or DrawItemState.Focus) Or _
                State = DrawItemState.Selected Or _
                State = DrawItemState.Focus Then

                ' On 5.1, a state carrying extra flags, for example Selected Or Focus Or
                ' NoAccelerator, is none of the three values tested above, so Highlight stays
                ' False.
                Highlight = True
            Else
            End If
        Else
        End If
        ' Highlight is never assigned False explicitly; an unmatched state keeps the Boolean
        ' default.
        Return Highlight

    End Function

    '*** handle display settings ***************************************

    'background skins
    Private Sub Original_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSkinOriginal.CheckedChanged
        ' Each skin button stores its name in Skins and then applies that skin immediately.
        ' CheckedChanged is also raised for the button being cleared, and these handlers do not
        ' test Checked, so the cleared button writes its name and reapplies its skin too. The
        ' strings written here must match the ones compared in rdoCatSkins_CheckedChanged.
        XmlSettings.Skins = "Original"
        playAreaOriginal()
    End Sub
    Private Sub Elven_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSkinElven.CheckedChanged
        XmlSettings.Skins = "Elven"
        playAreaElven()
    End Sub
    Private Sub Rohan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSkinRohan.CheckedChanged
        XmlSettings.Skins = "Rohan"
        playAreaRohan()
    End Sub
    Private Sub Gondor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSkinGondor.CheckedChanged
        XmlSettings.Skins = "Gondor"
        playAreaGondor()
    End Sub
    Private Sub Shire_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSkinShire.CheckedChanged
        XmlSettings.Skins = "Shire"
        playAreaShire()
    End Sub
    Private Sub Sauron_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSkinSauron.CheckedChanged
        XmlSettings.Skins = "Sauron"
        playAreaSauron()
    End Sub
    Private Sub Wraith_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSkinWraith.CheckedChanged
        XmlSettings.Skins = "Wraith"
        playAreaWraith()
    End Sub

    '*** catergory choice *************************************
    'skins
    Private Sub rdoCatSkins_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCatSkins.CheckedChanged
        ' Switching to skins disables the customization group and blanks the play and hand
        ' previews before the stored skin is applied again.
        grpCustomize.Enabled = False
        grpSkins.Enabled = True
        'background image is cleared
        picPlayImage.BackgroundImage = Nothing
        ' Assigning Nothing to a Color gives Color.Empty, which makes the box fall back to its
        ' parent's background color.
        picPlayColor.BackColor = Nothing

        picHandImage.BackgroundImage = Nothing
        picHandColor.BackColor = Nothing

        ' GraphicsChoice is recorded before the stored skin is replayed. A Skins value that
        ' matches none of the names below leaves the play mat and chat colors as they were.
        XmlSettings.GraphicsChoice = "Skins"
        If XmlSettings.Skins = "Original" Then
            playAreaOriginal()
        ElseIf XmlSettings.Skins = "Elven" Then
            playAreaElven()
        ElseIf XmlSettings.Skins = "Rohan" Then
            playAreaRohan()
        ElseIf XmlSettings.Skins = "Gondor" Then
            playAreaGondor()
        ElseIf XmlSettings.Skins = "Shire" Then
            playAreaShire()
        ElseIf XmlSettings.Skins = "Sauron" Then
            playAreaSauron()
        ElseIf XmlSettings.Skins = "Wraith" Then
            playAreaWraith()
        End If
    End Sub
    'customize
    Private Sub rdoCatCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCatCustom.CheckedChanged
        ' Custom mode rebuilds each area from its stored type. The matching preview routine runs,
        ' and the inputs for the other two sources are disabled. A type matching none of Tile,
        ' Color or File changes nothing for that area.
        grpSkins.Enabled = False
        grpCustomize.Enabled = True
        'playing area
        If XmlSettings.PlayingAreaType = "Tile" Then
            playAreaImage()
            cboPlayAreaColor.Enabled = False
            txtPlayAreaFile.Enabled = False
        ElseIf XmlSettings.PlayingAreaType = "Color" Then
            playAreaColor()
            cboPlayAreaTile.Enabled = False
            txtPlayAreaFile.Enabled = False
        ElseIf XmlSettings.PlayingAreaType = "File" Then
            playAreaFile()
            cboPlayAreaColor.Enabled = False
            cboPlayAreaTile.Enabled = False
        End If
        'play hand
        If XmlSettings.HandAreaType = "Tile" Then
            handAreaImage()
            cboHandColor.Enabled = False
            txtHandFile.Enabled = False
        ElseIf XmlSettings.HandAreaType = "Color" Then
            handAreaColor()
            cboHandTile.Enabled = False
            txtHandFile.Enabled = False
        ElseIf XmlSettings.HandAreaType = "File" Then
            handAreaFile()
            cboHandColor.Enabled = False
            cboHandTile.Enabled = False
        End If
        ' Both labels take the color selected in cboChatArea before setChatArea and
        ' setTwilightArea run. GraphicsChoice is written only after every area has been rebuilt.
        lblChatArea.BackColor = colorArray(cboChatArea.SelectedIndex)
        lblSystemArea.BackColor = colorArray(cboChatArea.SelectedIndex)

        setChatArea()
        setTwilightArea()
        'apply settings
        XmlSettings.GraphicsChoice = "Custom"
    End Sub

    'graphics customization radial buttons
    'playing area
    Private Sub rdoCustPlayAreaTile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCustPlayAreaTile.CheckedChanged
        ' Acts only while the custom category is checked, so these radio buttons leave the play
        ' mat alone in skin mode. The preview lookup sits outside the Try, and only the file load
        ' is guarded. A failed load leaves the panel's previous image in place.
        If rdoCatCustom.Checked Then
            picPlayImage.BackgroundImage = imgLargeImages.Images(cboPlayAreaTile.SelectedIndex)
            picPlayColor.BackColor = Nothing
            cboPlayAreaTile.Enabled = True
            cboPlayAreaColor.Enabled = False
            picPlayColor.Enabled = True
            txtPlayAreaFile.Enabled = False
            btnPlayAreaFile.Enabled = False
            Try
                If nochange = False Then
                    ' The path is relative, so it resolves against the process's current
                    ' directory. backImages is indexed by the same position as the tile list and
                    ' the preview images.
                    PlayMat.pnlTable.BackgroundImage = Image.FromFile("images/Skins/backgrounds/" & backImages(cboPlayAreaTile.SelectedIndex))
                End If
            Catch ex As Exception
            End Try
            ' The type is stored even when nochange suppressed the load or the file could not be
            ' opened.
            XmlSettings.PlayingAreaType = "Tile"
        End If
    End Sub
    Private Sub rdoCustomPlayAreaColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCustomPlayAreaColor.CheckedChanged
        If rdoCatCustom.Checked Then
            picPlayImage.BackgroundImage = Nothing
            picPlayColor.BackColor = colorArray(cboPlayAreaColor.SelectedIndex)
            cboPlayAreaColor.Enabled = True
            picPlayColor.Enabled = True
            cboPlayAreaTile.Enabled = False
            picPlayImage.Enabled = False
            txtPlayAreaFile.Enabled = False
            btnPlayAreaFile.Enabled = False
            ' Color mode clears the play mat image so the chosen BackColor shows through. It loads
            ' no file, so there is neither a Try nor a nochange check here.
            PlayMat.pnlTable.BackgroundImage = Nothing
            PlayMat.pnlTable.BackColor = colorArray(cboPlayAreaColor.SelectedIndex)
            XmlSettings.PlayingAreaType = "Color"
        End If
    End Sub
    Private Sub rdoCustomPlayAreaFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCustomPlayAreaFile.CheckedChanged
        ' File mode loads whatever path is in txtPlayAreaFile. If that path cannot be loaded, the
        ' error is swallowed and the play mat keeps its current image, while PlayingAreaType still
        ' becomes File.
        If rdoCatCustom.Checked Then
            picPlayImage.Enabled = False
            picPlayColor.Enabled = True
            picPlayImage.BackgroundImage = Nothing
            picPlayColor.BackColor = Nothing
            cboPlayAreaColor.Enabled = False
            cboPlayAreaTile.Enabled = False
            txtPlayAreaFile.Enabled = True
            btnPlayAreaFile.Enabled = True
            Try
                If nochange = False Then
                    PlayMat.pnlTable.BackgroundImage = Image.FromFile(txtPlayAreaFile.Text)
                End If
            Catch ex As Exception
            End Try
            XmlSettings.PlayingAreaType = "File"
        End If
    End Sub
    'hand
    Private Sub rdoCustHandTile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCustHandTile.CheckedChanged
        ' Mirrors the play area tile handler for the hand panel. Previews come from
        ' imgHandSwatchesLarge, and files come from images/Skins/hands through handImages at the
        ' same index.
        If rdoCatCustom.Checked Then
            cboHandTile.Enabled = True
            picHandImage.BackgroundImage = imgHandSwatchesLarge.Images(cboHandTile.SelectedIndex)
            picHandColor.BackColor = Nothing
            cboHandColor.Enabled = False
            txtHandFile.Enabled = False
            btnHandFile.Enabled = False
            Try
                If nochange = False Then
                    PlayMat.pnlHand.BackgroundImage = Image.FromFile("images/Skins/hands/" & handImages(cboHandTile.SelectedIndex))
                End If
            Catch ex As Exception
            End Try
            XmlSettings.HandAreaType = "Tile"
        End If
    End Sub
    Private Sub rdoCustHandColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCustHandColor.CheckedChanged
        ' As in the play area color mode, the hand image is cleared so the BackColor is visible,
        ' and no nochange check applies.
        If rdoCatCustom.Checked Then
            picHandImage.BackgroundImage = Nothing
            picHandColor.BackColor = colorArray(cboHandColor.SelectedIndex)
            cboHandTile.Enabled = False
            cboHandColor.Enabled = True
            txtHandFile.Enabled = False
            btnHandFile.Enabled = False
            PlayMat.pnlHand.BackgroundImage = Nothing
            PlayMat.pnlHand.BackColor = colorArray(cboHandColor.SelectedIndex)
            XmlSettings.HandAreaType = "Color"
        End If
    End Sub
    Private Sub rdoCustHandFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCustHandFile.CheckedChanged
        ' Loads the hand image from txtHandFile. A failed load is swallowed, so the hand panel
        ' keeps its image while HandAreaType still becomes File.
        If rdoCatCustom.Checked Then
            picHandImage.BackgroundImage = Nothing
            picHandColor.BackColor = Nothing
            cboHandTile.Enabled = False
            cboHandColor.Enabled = False
            txtHandFile.Enabled = True
            btnHandFile.Enabled = True
            Try
                If nochange = False Then
                    PlayMat.pnlHand.BackgroundImage = Image.FromFile(txtHandFile.Text)
                End If
            Catch ex As Exception

            End Try
            XmlSettings.HandAreaType = "File"
        End If
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

    End Sub
    'graphics customization combo boxes
    'thumbnail displays
    'playing area
    Private Sub cboPlayAreaTile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPlayAreaTile.SelectedIndexChanged
        ' The preview is refreshed first, then the index is saved as text, for example "2", or
        ' "-1" once the selection is cleared.
        playAreaImage()
        XmlSettings.PlayingAreaTypeTile = cboPlayAreaTile.SelectedIndex.ToString
    End Sub
    Private Sub cboPlayAreaColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPlayAreaColor.SelectedIndexChanged
        ' Same pattern for the play area color, with the index stored in PlayingAreaTypeColor.
        playAreaColor()
        XmlSettings.PlayingAreaTypeColor = cboPlayAreaColor.SelectedIndex.ToString
    End Sub
    '*** background skins *************************************
    'background changes

    'original
    Private Sub playAreaOriginal()
        ' Each skin routine loads three images (table, hand and twilight), using the skin's
        ' position in backImages and twilightImages (0 here) and a fixed hand file name. Separate
        ' Try blocks let one missing file fail without stopping the other two loads.
        If nochange = False Then
            Try
                PlayMat.pnlTable.BackgroundImage = Image.FromFile("images/Skins/backgrounds/" & backImages(0))
            Catch ex As Exception
            End Try
            Try
                PlayMat.pnlHand.BackgroundImage = Image.FromFile("images/Skins/hands/sdahandbackshadow.jpg")
            Catch ex As Exception
            End Try
            Try
                TwilightPanel.BackgroundImage = Image.FromFile("images/Skins/twilights/" & twilightImages(0))
            Catch ex As Exception
            End Try
        End If
        ' The chat and label colors are set outside the nochange guard, so they change even when
        ' image loading is suppressed.
        ChatControlPanel.rtfChat.BackColor = SkinColorOriginal
        lblChatArea.BackColor = SkinColorOriginal
        lblSystemArea.BackColor = SkinColorOriginal
        ChatControlPanel.txtInput.BackColor = SkinColorOriginal
    End Sub
    'elven
    Private Sub playAreaElven()
        ' Same steps as playAreaOriginal at position 1. The four color assignments come in a
        ' different order but set the same four controls.
        If nochange = False Then
            Try
                PlayMat.pnlTable.BackgroundImage = Image.FromFile("images/Skins/backgrounds/" & backImages(1))
            Catch ex As Exception
            End Try
            Try
                PlayMat.pnlHand.BackgroundImage = Image.FromFile("images/Skins/hands/skin_elfSide.jpg")
            Catch ex As Exception
            End Try
            Try
                TwilightPanel.BackgroundImage = Image.FromFile("images/Skins/twilights/" & twilightImages(1))
            Catch ex As Exception
            End Try
        End If

        ChatControlPanel.rtfChat.BackColor = SkinColorElven
        ChatControlPanel.txtInput.BackColor = SkinColorElven
        lblChatArea.BackColor = SkinColorElven
        lblSystemArea.BackColor = SkinColorElven
    End Sub
    'rohan
    Private Sub playAreaRohan()
        ' Same steps at position 2 of backImages and twilightImages, with the Rohan hand file.
        If nochange = False Then
            Try
                PlayMat.pnlTable.BackgroundImage = Image.FromFile("images/Skins/backgrounds/" & backImages(2))
            Catch ex As Exception
            End Try
            Try
                PlayMat.pnlHand.BackgroundImage = Image.FromFile("images/Skins/hands/skin_rohanside.jpg")
            Catch ex As Exception
            End Try
            Try
                TwilightPanel.BackgroundImage = Image.FromFile("images/Skins/twilights/" & twilightImages(2))
            Catch ex As Exception
            End Try
        End If
        ChatControlPanel.rtfChat.BackColor = SkinColorRohan
        ChatControlPanel.txtInput.BackColor = SkinColorRohan
        lblChatArea.BackColor = SkinColorRohan
        lblSystemArea.BackColor = SkinColorRohan
    End Sub
    'gondor
    Private Sub playAreaGondor()
        ' Same steps at position 3, with the Gondor hand file and SkinColorGondor.
        If nochange = False Then
            Try
                PlayMat.pnlTable.BackgroundImage = Image.FromFile("images/Skins/backgrounds/" & backImages(3))
            Catch ex As Exception
            End Try
            Try
                PlayMat.pnlHand.BackgroundImage = Image.FromFile("images/Skins/hands/skin_gondorside.jpg")
            Catch ex As Exception
            End Try

            Try
                TwilightPanel.BackgroundImage = Image.FromFile("images/Skins/twilights/" & twilightImages(3))
            Catch ex As Exception
            End Try
        End If
        ChatControlPanel.rtfChat.BackColor = SkinColorGondor
        ChatControlPanel.txtInput.BackColor = SkinColorGondor
        lblChatArea.BackColor = SkinColorGondor
        lblSystemArea.BackColor = SkinColorGondor
    End Sub
    'shire
    Private Sub playAreaShire()
        ' Same steps at position 4, with the Shire hand file and SkinColorShire.
        If nochange = False Then
            Try
                PlayMat.pnlTable.BackgroundImage = Image.FromFile("images/Skins/backgrounds/" & backImages(4))
            Catch ex As Exception
            End Try
            Try
                PlayMat.pnlHand.BackgroundImage = Image.FromFile("images/Skins/hands/skin_shireside.jpg")
            Catch ex As Exception

            End Try
            Try
                TwilightPanel.BackgroundImage = Image.FromFile("images/Skins/twilights/" & twilightImages(4))
            Catch ex As Exception

            End Try
        End If
        ChatControlPanel.rtfChat.BackColor = SkinColorShire
        ChatControlPanel.txtInput.BackColor = SkinColorShire
        lblChatArea.BackColor = SkinColorShire
        lblSystemArea.BackColor = SkinColorShire
    End Sub
    'sauron
    Private Sub playAreaSauron()
        ' Same steps at position 5, the last one used by these routines, with the Sauron hand
        ' file.
        If nochange = False Then
            Try
                PlayMat.pnlTable.BackgroundImage = Image.FromFile("images/Skins/backgrounds/" & backImages(5))
            Catch ex As Exception

            End Try
            Try
                PlayMat.pnlHand.BackgroundImage = Image.FromFile("images/Skins/hands/skin_sauronside.jpg")
            Catch ex As Exception
            End Try
            Try
                TwilightPanel.BackgroundImage = Image.FromFile("images/Skins/twilights/" & twilightImages(5))
            Catch ex As Exception
            End Try
        End If
        ChatControlPanel.rtfChat.BackColor = SkinColorSauron
        ChatControlPanel.txtInput.BackColor = SkinColorSauron
        lblChatArea.BackColor = SkinColorSauron
        lblSystemArea.BackColor = SkinColorSauron
    End Sub

End Class
