' Applies the appearance choices made on this settings control to the live game panels, and
' records each choice as a string in XmlSettings. The play area and hand area can each take one of
' three sources: a skin image picked by a combo box, whose SelectedIndex indexes a file-name array
' under the relative images/Skins folders; a solid colour from colorArray; or a file chosen
' through dlgOpen. The shared nochange flag gates most writes to PlayMat, so the selector controls
' can be set without repainting the table. Image loads sit in Try blocks with empty Catch clauses,
' so a missing or unreadable file leaves the previous background in place. The card-property
' handlers re-skin burden and wound tokens on cards already on the table.
Option Explicit Off

Partial Public Class DisplaySettings

    Inherits System.Windows.Forms.UserControl

#Region "Fields"

#End Region

#Region "My routines"

    ''' <summary>
    ''' Applies one fixed skin set: entry 6 of backImages and of twilightImages, plus a named hand
    ''' file. Each load has its own Try, so one missing file does not stop the others. The chat
    ''' colours below are set even when nochange is True.
    ''' </summary>
    Private Sub playAreaWraith()

        If nochange = False Then
            Try
                PlayMat.pnlTable.BackgroundImage = _
          Image.FromFile(("images/Skins/backgrounds/" + backImages(6)))
            Catch ex As Exception
            End Try
            Try
                PlayMat.pnlHand.BackgroundImage = _
          Image.FromFile(("images/Skins/hands/" + "skin_wraithside.jpg"))
            Catch ex As Exception
            End Try
            Try
                TwilightPanel.BackgroundImage = _
          Image.FromFile(("images/Skins/twilights/" + twilightImages(6)))
            Catch ex As Exception
            End Try
        End If
        ChatControlPanel.rtfChat.BackColor = SkinColorWraith
        ChatControlPanel.txtInput.BackColor = SkinColorWraith
        lblChatArea.BackColor = SkinColorWraith
        lblSystemArea.BackColor = SkinColorWraith


    End Sub


    ''' <summary>
    ''' Updates the preview swatch from imgLargeImages at the same index used for backImages, so the
    ''' two lists must stay in the same order. The preview line is outside the Try, so SelectedIndex
    ''' must already be a valid index.
    ''' </summary>
    Private Sub playAreaImage()

        picPlayImage.BackgroundImage = _
            imgLargeImages.Images(cboPlayAreaTile.SelectedIndex)
        Try
            If nochange = False Then
                PlayMat.pnlTable.BackgroundImage = _
             Image.FromFile(("images/Skins/backgrounds/" + backImages(cboPlayAreaTile.SelectedIndex)))
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Unlike playAreaImage, the preview is also skipped when nochange is True.
    ''' </summary>
    Private Sub playAreaColor()

        If nochange = False Then
            picPlayColor.BackColor = colorArray(cboPlayAreaColor.SelectedIndex)

            ' The background image is cleared first because a BackgroundImage paints over
            ' BackColor, and the colour would not show.
            PlayMat.pnlTable.BackgroundImage = Nothing

            picPlayImage.BackgroundImage = Nothing

            PlayMat.pnlTable.BackColor = colorArray(cboPlayAreaColor.SelectedIndex)
        End If

    End Sub

    Private Sub playAreaFile()

        Try
            picPlayImage.BackgroundImage = Nothing

            ' New Color gives the empty colour, which blanks the colour preview while a file is in
            ' use.
            picPlayColor.BackColor = New Color

            If nochange = False Then
                ' Reads the path from txtPlayAreaFile, so callers must fill that textbox before
                ' calling.
                PlayMat.pnlTable.BackgroundImage = _
          Image.FromFile((txtPlayAreaFile.Text))
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick an image file, shows it on the table, and stores its full path with type
    ''' "File".
    ''' </summary>
    Private Sub btnPlayAreaFile_Click(ByVal sender As Object, _
                 ByVal e As System.EventArgs) _
              Handles btnPlayAreaFile.Click

        ' *** Display the open file dialog
        Dim cr As DialogResult = dlgOpen.ShowDialog(Me)
        ' *** if the user did not press ok, exit the routine
        If cr <> DialogResult.OK Then Exit Sub
        ' *** Get the filename from the dialog and save
        '     it in a textbox
        Dim FileName As String = dlgOpen.FileName
        Dim index As Integer ' -- used to store the start of the filename
        ' *** Get the rightmost occurence of / or \ so that
        '     we can strip out just the filename (no path)
        _ImagePath = FileName
        ' For "C:\pics\table.jpg", the last backslash is at 7, so index is 8. The last period is
        ' at 13, so Substring(8, 5) gives "table". With no backslash, index is 0.
        index = FileName.LastIndexOf("\") + 1 ' -- get the start of the name
        ' *** Create the name by passing FileName and passing
        '     in the starting position and the length
        '     (the position of the period (.) - the start)
        _ImageName = FileName.Substring(index, FileName.LastIndexOf(".") - index)
        ' Must come before playAreaFile, which takes its path from this textbox.
        txtPlayAreaFile.Text = FileName
        playAreaFile()
        XmlSettings.PlayingAreaTypeFile = FileName
        XmlSettings.PlayingAreaType = "File"

    End Sub

    ''' <summary>
    ''' Hand-area version of playAreaImage: imgHandSwatchesLarge must share its order with
    ''' handImages.
    ''' </summary>
    Private Sub handAreaImage()

        picHandImage.BackgroundImage = _
            imgHandSwatchesLarge.Images(cboHandTile.SelectedIndex)
        Try
            If nochange = False Then
                PlayMat.pnlHand.BackgroundImage = _
             Image.FromFile(("images/Skins/hands/" + handImages(cboHandTile.SelectedIndex)))
            End If
        Catch ex As Exception
        End Try



    End Sub

    ''' <summary>
    ''' Hand-area version of playAreaColor, gated the same way by nochange.
    ''' </summary>
    Private Sub handAreaColor()

        If nochange = False Then
            picHandColor.BackColor = colorArray(cboHandColor.SelectedIndex)

            PlayMat.pnlHand.BackgroundImage = Nothing

            picHandImage.BackgroundImage = Nothing

            PlayMat.pnlHand.BackColor = colorArray(cboHandColor.SelectedIndex)
        End If

    End Sub

    ''' <summary>
    ''' Unlike playAreaFile, the hand panel is loaded even when nochange is True.
    ''' </summary>
    Private Sub handAreaFile()

        Try
            picHandImage.BackgroundImage = Nothing

            picHandColor.BackColor = New Color

            PlayMat.pnlHand.BackgroundImage = _
                 Image.FromFile((txtHandFile.Text))
        Catch ex As Exception
        End Try


    End Sub

    Private Sub cboHandTile_SelectedIndexChanged(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) _
        Handles cboHandTile.SelectedIndexChanged

        handAreaImage()

        ' Stored as the index in text form, for example "2", not as a file name.
        XmlSettings.HandAreaTypeTile = cboHandTile.SelectedIndex.ToString

    End Sub

    Private Sub cboHandColor_SelectedIndexChanged(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) _
          Handles cboHandColor.SelectedIndexChanged
        ' Applies the hand colour before storing its index as text.
        handAreaColor()

        XmlSettings.HandAreaTypeColor = cboHandColor.SelectedIndex.ToString

    End Sub

    ''' <summary>
    ''' Same flow as btnPlayAreaFile_Click, but for the hand panel and its XmlSettings keys.
    ''' </summary>
    Private Sub btnHandFile_Click(ByVal sender As Object, _
          ByVal e As System.EventArgs) _
       Handles btnHandFile.Click

        ' *** Display the open file dialog
        Dim cr As DialogResult = dlgOpen.ShowDialog(Me)
        ' *** if the user did not press ok, exit the routine
        If cr <> DialogResult.OK Then Exit Sub
        ' *** Get the filename from the dialog and save
        '     it in a textbox
        Dim FileName As String = dlgOpen.FileName
        Dim index As Integer ' -- used to store the start of the filename
        ' *** Get the rightmost occurence of / or \ so that
        '     we can strip out just the filename (no path)
        _ImagePath = FileName
        index = FileName.LastIndexOf("\") + 1 ' -- get the start of the name
        ' *** Create the name by passing FileName and passing
        '     in the starting position and the length
        '     (the position of the period (.) - the start)
        _ImageName = FileName.Substring(index, FileName.LastIndexOf(".") - index)
        txtHandFile.Text = FileName
        ' handAreaFile reads txtHandFile, so the textbox is set on the line above first.
        handAreaFile()
        XmlSettings.HandAreaTypeFile = FileName
        XmlSettings.HandAreaType = "File"

    End Sub

    ''' <summary>
    ''' One colour is applied to both labels and both chat boxes, and nochange is not checked.
    ''' </summary>
    Private Sub cboChatArea_SelectedIndexChanged(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
      Handles cboChatArea.SelectedIndexChanged

        lblChatArea.BackColor = colorArray(cboChatArea.SelectedIndex)
        lblSystemArea.BackColor = colorArray(cboChatArea.SelectedIndex)
        ChatControlPanel.rtfChat.BackColor = colorArray(cboChatArea.SelectedIndex)
        ChatControlPanel.txtInput.BackColor = colorArray(cboChatArea.SelectedIndex)
        XmlSettings.chatBackground = cboChatArea.SelectedIndex.ToString

    End Sub

    ''' <summary>
    ''' Reapplies the stored chat colour to the two chat boxes only; the labels are left as they
    ''' are.
    ''' </summary>
    Public Sub setChatArea()

        ChatControlPanel.rtfChat.BackColor = colorArray(cboChatArea.SelectedIndex)
        ChatControlPanel.txtInput.BackColor = colorArray(cboChatArea.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Loads the twilight image for the chosen index without checking nochange, then stores the
    ''' index even if the load failed.
    ''' </summary>
    Private Sub cboTwilight_SelectedIndexChanged(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) _
       Handles cboTwilight.SelectedIndexChanged

        Try
            TwilightPanel.BackgroundImage = _
                 Image.FromFile(("images/Skins/twilights/" + twilightImages(cboTwilight.SelectedIndex)))

        Catch ex As Exception

        End Try

        XmlSettings.Twilight = cboTwilight.SelectedIndex.ToString

    End Sub

    ''' <summary>
    ''' Same load as cboTwilight_SelectedIndexChanged, but it does not write to XmlSettings.
    ''' </summary>
    Private Sub setTwilightArea()

        Try
            TwilightPanel.BackgroundImage = _
                 Image.FromFile(("images/Skins/twilights/" + twilightImages(cboTwilight.SelectedIndex)))

        Catch ex As Exception

        End Try


    End Sub

#End Region

#Region "Card Properties Changes"

    ''' <summary>
    ''' Switches burden tokens to image 0 of each token's imgTokens list. The handler does not test
    ''' Checked, so it runs both when this button is checked and when it is unchecked.
    ''' </summary>
    Private Sub rdoBurden1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBurden1.CheckedChanged


        If nochange = False Then

            For Each thisCard As ctrlCard In PlayMat.CardsInTable
                ' The card-type test is inside the token loop, so it is re-checked for every
                ' token. Only Companion, Minion and Ally cards are re-skinned.
                For Each Marker As Token In thisCard._Burdens
                    If thisCard._Card.CardType = "Companion" Or _
                        thisCard._Card.CardType = "Minion" Or _
                        thisCard._Card.CardType = "Ally" Then
                        Marker.BackgroundImage = Marker.imgTokens.Images.Item(0)
                    End If
                Next
            Next
            ' Burden style is saved as "0" for the first button and "1" for the second.
            XmlSettings.Burden = "0"
        End If

    End Sub

    ''' <summary>
    ''' Second burden style: image 1 of imgTokens, saved as "1".
    ''' </summary>
    Private Sub rdoBurden2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBurden2.CheckedChanged


        If nochange = False Then

            For Each thisCard As ctrlCard In PlayMat.CardsInTable
                For Each Marker As Token In thisCard._Burdens
                    If thisCard._Card.CardType = "Companion" Or _
                        thisCard._Card.CardType = "Minion" Or _
                        thisCard._Card.CardType = "Ally" Then
                        Marker.BackgroundImage = Marker.imgTokens.Images.Item(1)
                    End If
                Next

            Next
            XmlSettings.Burden = "1"
        End If

    End Sub

    ''' <summary>
    ''' Wound tokens use images 2 and 3 of the same imgTokens list, but are saved as "0" and "1".
    ''' </summary>
    Private Sub rdoWound1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoWound1.CheckedChanged


        If nochange = False Then

            For Each thisCard As ctrlCard In PlayMat.CardsInTable
                For Each Marker As Token In thisCard._Wounds
                    If thisCard._Card.CardType = "Companion" Or _
                        thisCard._Card.CardType = "Minion" Or _
                        thisCard._Card.CardType = "Ally" Then
                        Marker.BackgroundImage = Marker.imgTokens.Images.Item(2)
                    End If
                Next

            Next
            XmlSettings.Wound = "0"
        End If

    End Sub

    Private Sub rdoWound2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoWound2.CheckedChanged


        If nochange = False Then

            For Each thisCard As ctrlCard In PlayMat.CardsInTable
                For Each Marker As Token In thisCard._Wounds
                    If thisCard._Card.CardType = "Companion" Or _
                        thisCard._Card.CardType = "Minion" Or _
                        thisCard._Card.CardType = "Ally" Then
                        Marker.BackgroundImage = Marker.imgTokens.Images.Item(3)
                    End If
                Next

            Next
            XmlSettings.Wound = "1"
        End If

    End Sub

    ''' <summary>
    ''' The four site handlers have no Handles clause, so they run only if attached with AddHandler.
    ''' They store the choice without changing any panel.
    ''' </summary>
    Private Sub rdoOppSite1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XmlSettings.OppSite = "0"

    End Sub

    Private Sub rdoOppSite2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        XmlSettings.OppSite = "1"

    End Sub

    Private Sub rdoMySite1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        XmlSettings.MySite = "0"

    End Sub

    Private Sub rdoMySite2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        XmlSettings.MySite = "1"

    End Sub

    ''' <summary>
    ''' Stores the checkbox state as "Y" or "N", not as a Boolean.
    ''' </summary>
    Private Sub chkWelcome_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWelcome.CheckedChanged

        If chkWelcome.Checked Then
            XmlSettings.Welcome = "Y"
        Else
            XmlSettings.Welcome = "N"
        End If

    End Sub

#End Region


End Class
