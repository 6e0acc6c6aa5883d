Imports System.Windows.Forms
Imports LanriTo
Imports Xunit

''' <summary>
''' Drives the main window's chat control. Typing and pressing Enter or the F9 macro key posts lines
''' to the log. The expand button moves the control into the expanded panel, whose height the bigger
''' and shorter buttons change in 20-pixel steps, and reduce moves it back.
''' </summary>
Public Class ChatTests

    <Fact>
    Public Sub EnterAndMacroKeysSendAndThePanelExpandsGrowsShrinksAndReduces()
        Dim main = StartupTests.OpenMain()
        Dim chat = main.ctrlChat
        chat.txtInput.Text = "hello"
        Ui.Raise(chat.txtInput, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Ui.Raise(chat.txtInput, "OnKeyDown", New KeyEventArgs(Keys.F9))
        ' Enter posts the typed text and F9 posts the macro text. Carriage returns are stripped so
        ' the two lines match with a bare line feed.
        Assert.Contains("You: hello" & vbLf & "You: " & XmlSettings.F9, chat.rtfChat.Text.Replace(vbCr, ""))
        Assert.Equal("", chat.txtInput.Text)

        chat.Button1.PerformClick()
        Dim panel = chat.Parent
        Assert.Same(main.pnlExpandedChat, panel)
        For Each shown In {chat.btnReduce, chat.btnBigger, chat.btnShorter}
            Assert.True(chat.ClientRectangle.Contains(shown.Bounds), shown.Text)
        Next
        Dim height = panel.Height
        chat.btnBigger.PerformClick()
        chat.btnBigger.PerformClick()
        ' Each bigger click adds 20 pixels, so two clicks give +40, and one shorter click brings
        ' it back to +20.
        Assert.Equal(height + 40, panel.Height)
        chat.btnShorter.PerformClick()
        Assert.Equal(height + 20, panel.Height)
        chat.btnReduce.PerformClick()
        Assert.Same(main.pnlChat, chat.Parent)
        Assert.Equal(chat.ClientSize.Height, chat.Button1.Bottom)
        main.Close()
    End Sub
End Class
