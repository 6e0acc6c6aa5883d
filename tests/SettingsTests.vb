Imports System.IO
Imports System.Windows.Forms
Imports Connect
Imports LanriTo
Imports Xunit

Public Class SettingsTests

    ''' <summary>
    ''' Settings are written to the program's config file in the output folder, and several tests
    ''' match its add elements as text.
    ''' </summary>
    Private Shared Function Config() As String
        Return File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LanriTo.exe.config"))
    End Function

    <Fact>
    Public Sub DisplaySettingsChangeThePlayAreaAtOnceAndAreKeptForTheNextStart()
        Dim main = StartupTests.OpenMain()
        Dim table = main.playMain.pnlTable
        ' The old table image is kept to prove the skin change replaces it; hand holds one pixel
        ' of the hand panel while the Elven skin is on.
        Dim before = table.BackgroundImage, hand As Drawing.Color
        Using New Ui(Sub(f)
                         Dim ds = CType(f, Display).DisplaySettings1
                         ' The skin applies while the dialog is still open, which is why these
                         ' checks run inside the handler and not after the click.
                         ds.rdoCatSkins.Checked = True
                         ds.rdoSkinElven.Checked = True
                         hand = CType(main.playMain.pnlHand.BackgroundImage, Drawing.Bitmap).GetPixel(1, 1)
                         Assert.NotNull(table.BackgroundImage)
                         Assert.NotSame(before, table.BackgroundImage)
                         ' Gondor is picked before switching to custom colors, so the Skins
                         ' setting ends as Gondor while the play area uses a plain color.
                         ds.rdoSkinGondor.Checked = True
                         ds.rdoCatCustom.Checked = True
                         ds.cboPlayAreaColor.SelectedIndex = 41
                         ds.rdoCustomPlayAreaColor.Checked = True
                         ds.cboChatArea.SelectedIndex = 64
                         ds.rdoWound2.Checked = True
                         ds.rdoBurden2.Checked = True
                         ds.chkWelcome.Checked = False
                         f.Close()
                     End Sub)
            main.btnDisplay.PerformClick()
        End Using
        ' Opening the dialog a second time shows that the wound and burden choices are read back
        ' from the settings.
        Dim reopened As Boolean() = Nothing
        Using New Ui(Sub(f)
                         Dim ds = CType(f, Display).DisplaySettings1
                         reopened = {ds.rdoBurden2.Checked, ds.rdoWound2.Checked}
                         f.Close()
                     End Sub)
            main.btnDisplay.PerformClick()
        End Using
        Assert.Equal({True, True}, reopened)
        ' The pixel sampled earlier must match the same pixel of the Elven hand image file.
        Using elven As New Drawing.Bitmap(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", "Skins", "hands", "skin_elfSide.jpg"))
            Assert.Equal(elven.GetPixel(1, 1), hand)
        End Using
        ' A custom play area color removes the background image and sets the back color instead.
        Assert.Null(table.BackgroundImage)
        Assert.Equal(Drawing.Color.Khaki, table.BackColor)
        Assert.Equal("Gondor", XmlSettings.Skins)
        Dim saved = Config()
        ' Each pair is the middle of a full add element, so both the key and its exact value must
        ' match.
        For Each pair In {"GraphicsChoice"" value=""Custom", "PlayingAreaType"" value=""Color", "PlayingAreaTypeColor"" value=""41",
                          "chatBackground"" value=""64", "Wound"" value=""1", "Welcome"" value=""N"}
            Assert.Contains("<add key=""" & pair & """ />", saved)
        Next
        main.Close()

        ' A window made without OpenMain shows no welcome menu, because Welcome is now "N".
        Dim again As New fMain
        again.Show()
        Assert.Empty(Application.OpenForms.OfType(Of SplashScreen)())
        Assert.Null(again.playMain.pnlTable.BackgroundImage)
        Assert.Equal(Drawing.Color.Khaki, again.playMain.pnlTable.BackColor)
        ' Welcome and GraphicsChoice are set back here; the next window is opened with skins
        ' chosen, and its chat color is checked before Skins goes back to Original.
        XmlSettings.Welcome = "Y"
        XmlSettings.GraphicsChoice = "Skins"
        again.Close()
        Dim skinned = StartupTests.OpenMain()
        Assert.Equal(Drawing.Color.Thistle, skinned.ctrlChat.rtfChat.BackColor)
        XmlSettings.Skins = "Original"
        skinned.Close()
    End Sub

    <Fact>
    Public Sub ChatMacrosRestoreApplyAndCancelAndTheButtonsSendThem()
        Dim main = StartupTests.OpenMain()
        ' The original F1 text is kept to prove that Cancel discards the edit.
        Dim original = XmlSettings.F1
        ' Two handlers for the two openings of the macros dialog: the first edits F1 and cancels,
        ' the second restores the defaults, sets F2 and accepts.
        Using New Ui(Sub(f)
                         Dim m = CType(f, ChatMacros)
                         Assert.Equal(original, m.txtF1.Text)
                         m.txtF1.Text = "not kept"
                         m.btnCancel.PerformClick()
                     End Sub,
                     Sub(f)
                         Dim m = CType(f, ChatMacros)
                         m.txtF9.Text = ""
                         m.btnRestore.PerformClick()
                         ' Restore refills even a field that was emptied, here F9 with its default
                         ' text.
                         Assert.Equal("Thanks for the game, was fun, I am reporting now - cya mate", m.txtF9.Text)
                         m.txtF2.Text = "Good luck"
                         m.btnDone.PerformClick()
                     End Sub)
            main.btnChat.PerformClick()
            main.mnuChatMacros.PerformClick()
        End Using
        Assert.Equal(original, XmlSettings.F1)
        Assert.Equal("Good luck", XmlSettings.F2)
        ' The F2 button puts the macro into the input box and Send posts it to the chat.
        main.ctrlChat.btnF2.PerformClick()
        main.ctrlChat.btnSend.PerformClick()
        Assert.Contains("You: Good luck", main.ctrlChat.rtfChat.Text)
        main.Close()
        ' The config file is read after Close, and it must hold the new F2 value.
        Assert.Contains("<add key=""F2"" value=""Good luck"" />", Config())
    End Sub

    <Fact>
    Public Sub ANewUserNameIsUsedInTheNextGameRequestAndChat()
        Dim main = StartupTests.OpenMain()
        Using New Ui(Sub(f)
                         CType(f, Name).txtName.Text = "Zed"
                         f.Close()
                     End Sub)
            main.mnuName.PerformClick()
        End Using
        main.mnuHost.PerformClick()
        Try
            Threading.Thread.Sleep(300)
            ' A bare ConnClient plays the peer, and what it hears shows that both the chat line
            ' and the game request carry the new name.
            Dim peer As New ConnClient
            Dim heard As New NetworkTests.Heard(peer)
            peer.Connect("127.0.0.1", "Peer")
            Assert.True(heard.Has("connected"))
            main.ctrlChat.txtInput.Text = "hello"
            main.ctrlChat.btnSend.PerformClick()
            Assert.True(heard.Has("msg:Zed:hello"))
            main.mnuGame.PerformClick()
            Assert.True(heard.Has("act:GAME@Zed"))
        Finally
            main.Close()
        End Try
        ' The new name is also written to the config file.
        Assert.Contains("<add key=""UserName"" value=""Zed"" />", Config())
    End Sub
End Class
