Imports System.IO
Imports System.Windows.Forms
Imports LanriTo
Imports Xunit

Public Class StartupTests

    ''' <summary>Shows the main window as the program does, answering its welcome menu.</summary>
    Friend Shared Function OpenMain() As fMain
        ' A name is set only when none is stored, so the first-start name prompt does not open
        ' here.
        If XmlSettings.UserName = "" Then XmlSettings.UserName = "Tester"
        Dim main As New fMain
        Using New Ui(Ui.Close)
            main.Show()
        End Using
        Return main
    End Function

    <Fact>
    Public Sub FirstStartRefusesAnEmptyNameThenKeepsTheOneGiven()
        Dim unused = XmlSettings.UserName
        XmlSettings.UserName = ""
        Dim main As New fMain
        ' Five dialogs in order: the first-time notice, the Name dialog closed while still empty,
        ' the refusal message, the Name dialog given " Alice ", and the welcome menu.
        Dim ui As New Ui(Ui.Close, Ui.Close, Ui.Close,
                         Sub(f)
                             CType(f, Name).txtName.Text = " Alice "
                             f.Close()
                         End Sub, Ui.Close)
        Using ui
            main.Show()
        End Using
        Assert.Contains("This is your first time", ui.Texts(0))
        Assert.Equal("Name", ui.Texts(1))
        Assert.Equal("You must enter a name before playing", ui.Texts(2))
        Assert.Equal("What do you want to do?", ui.Texts(4))
        ' The spaces around the typed name are trimmed before the name is stored in the settings
        ' and on the window.
        Assert.Equal("Alice", XmlSettings.UserName)
        Assert.Equal("Alice", main.UserName)
        main.Close()
        Dim config = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LanriTo.exe.config"))
        Assert.Contains("<add key=""UserName"" value=""Alice"" />", config)
    End Sub

    <Fact>
    Public Sub MainWindowHoldsMenusPlayAreaTwilightAndChatAndShowsTheAddress()
        Dim main = OpenMain()
        ' Ampersands that mark access keys are stripped, so the top-level captions compare as
        ' plain text.
        Dim menus = main.mnuMain.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text.Replace("&", "")).ToArray()
        Assert.Equal(New String() {"Options", "Settings", "Actions", "Help"}, menus)
        For i = 1 To 9
            Assert.NotNull(main.playMain.Controls.Find("Site_" & i, True).SingleOrDefault())
        Next
        Assert.True(main.TwiManager.Visible AndAlso main.ctrlChat.Visible)
        ' The title must end with the first address that the DNS lookup of the local host name
        ' returns.
        Dim address = System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString()
        Assert.EndsWith("IP:" & address, main.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub WelcomeMenuShowsHoverTextsAndOpensWhatsNew()
        Dim main = OpenMain()
        ' The welcome menu is built here without being shown, and its mouse and link handlers are
        ' invoked directly.
        Dim splash As New SplashScreen(main)
        Ui.Raise(splash.Button1, "OnMouseEnter", EventArgs.Empty)
        Assert.Equal("Set up as a server so another player may connect to your pc", splash.hoverText.Text)
        Ui.Raise(splash.Button3, "OnMouseEnter", EventArgs.Empty)
        Assert.Equal("Build a new deck or change/view an existing one", splash.hoverText.Text)
        ' Leaving a button clears the hover text.
        Ui.Raise(splash.Button1, "OnMouseLeave", EventArgs.Empty)
        Assert.Equal("", splash.hoverText.Text)
        Dim rtf As String = Nothing
        Using New Ui(Sub(f)
                         rtf = CType(f, fWhatsNew).rtfWhatsNew.Text
                         f.Close()
                     End Sub)
            ' The click is raised for the label's first link, which opens the What's New window.
            Ui.Raise(splash.lnkWhatsNew, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(splash.lnkWhatsNew.Links(0)))
        End Using
        Assert.Contains("What's new", rtf)
        main.Close()
    End Sub

    <Fact>
    Public Sub HelpMenuShowsWhatsNewAndAboutAndSettingsChangesTheName()
        Dim main = OpenMain()
        Dim texts As New List(Of String)
        Using New Ui(Sub(f)
                         texts.Add(CType(f, fWhatsNew).rtfWhatsNew.Text)
                         f.Close()
                     End Sub,
                     Sub(f)
                         texts.Add(CType(f, About).rtfCopyrights.Text)
                         f.Close()
                     End Sub,
                     Sub(f)
                         CType(f, Name).txtName.Text = "Bob"
                         f.Close()
                     End Sub)
            main.mnuWhatsNew.PerformClick()
            main.mnuAbout.PerformClick()
            main.mnuName.PerformClick()
        End Using
        Assert.Contains("Deck builder", texts(0))
        ' The About text includes the running product version.
        Assert.Contains("Version:" & Application.ProductVersion, texts(1))
        Assert.Equal("Bob", XmlSettings.UserName)
        Assert.Equal("Bob", main.UserName)
        main.Close()
    End Sub
End Class
