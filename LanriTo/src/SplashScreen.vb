''' <summary>
''' A start menu form that offers hosting, connecting, the deck builder, display settings and a
''' what's-new link, and shows a description of each choice in hoverText while the pointer is over
''' it. Most buttons hide the menu by setting Opacity to 0, close it, and then work through the
''' fMain passed to the constructor. Hosting clicks the main form's host menu item, connecting
''' builds a ConnClient and hands it to playMain, and display settings opens Display with the main
''' form's play area, TwiManager and chat control. Those paths depend on oMain, which only the
''' constructor that takes a form sets.
''' </summary>
Public Class SplashScreen

    Dim oMain As fMain

    Public Sub New(ByVal form As fMain)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The main form is kept here so the button handlers can reach its menu, client, user name
        ' and play area after this form closes.
        oMain = form
        Me.CenterToParent()
        'Add any initialization after the InitializeComponent() call

        AddHandler Button1.Click, AddressOf Button1_Click
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        AddHandler Button1.Click, AddressOf Button1_Click
    End Sub

    'Hosting
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Setting Opacity to 0 makes the form disappear at once, even though the handler keeps
        ' running after Close.
        Me.Opacity = 0
        Me.Close()
        ' PerformClick runs the host menu item's Click handler as if the user had chosen it.
        oMain.mnuHost.PerformClick()
    End Sub
    Private Sub Button1_OnMouseOver(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseEnter
        Me.hoverText.Text = "Set up as a server so another player may connect to your pc"
    End Sub
    Private Sub Button1_OnMouseOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
        Me.hoverText.Text = ""
    End Sub

    'Connecting
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Opacity = 0
        Me.Close()
        Dim connectForm As New fConnect
        ' ShowDialog blocks until fConnect closes, so its text is read only after the user is
        ' done. Closing it instead of pressing Connect makes no attempt.
        If connectForm.ShowDialog(Me.oMain) <> DialogResult.OK Then Exit Sub
        ' The new client goes onto the main form before connecting, and each failure path below
        ' sets it back to Nothing.
        oMain.Client = New Connect.ConnClient
        Try
            oMain.Client.Connect(connectForm.txtConnect.Text, oMain.UserName)
            ' This is reached only when Connect does not throw, so playMain gets the client only
            ' after a successful connection.
            oMain.playMain.Comm = oMain.Client
        Catch ex As Connect.ServerNotActiveException
            MessageBox.Show(ex.Message)
            oMain.Client = Nothing
        Catch excp As Exception
            MessageBox.Show(excp.Message)
            oMain.Client = Nothing
        End Try
    End Sub
    Private Sub Button2_OnMouseOver(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseEnter
        Me.hoverText.Text = "Connect to another player who has set themselves up as a host"
    End Sub
    Private Sub Button2_OnMouseOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseLeave
        Me.hoverText.Text = ""
    End Sub

    'Deck Builder
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Opacity = 0
        Me.Close()
        Me.CenterToScreen()
        Dim playdeckbuilder As New DeckBuilder
        playdeckbuilder.ShowDialog(Me.oMain)
    End Sub
    Private Sub Button3_OnMouseOver(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        Me.hoverText.Text = "Build a new deck or change/view an existing one"
    End Sub
    Private Sub Button3_OnMouseOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Me.hoverText.Text = ""
    End Sub

    'View/Change MELVOLIN's settings
    Private Sub Button4_OnMouseOver(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseEnter
        Me.hoverText.Text = "Change MELVOLIN's visual options"
    End Sub
    Private Sub Button4_OnMouseOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseLeave
        Me.hoverText.Text = ""
    End Sub

    Private Sub Button5_OnMouseOver(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.hoverText.Text = "Learn how to use MELVOLIN"
    End Sub
    Private Sub Button5_OnMouseOut(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.hoverText.Text = ""
    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Opacity = 0
        Me.Close()
        Dim displayForm As New Display(oMain.playMain, oMain.TwiManager, oMain.ctrlChat)
        displayForm.ShowDialog()
    End Sub

    Private Sub lnkWhatsNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkWhatsNew.MouseEnter
        Me.hoverText.Text = "What's new in the latest Version of MELVOLIN"
        ' The link turns blue while the pointer is over it and yellow when the pointer leaves.
        Me.lnkWhatsNew.LinkColor = Color.Blue
    End Sub
    Private Sub lnkWhatsNew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkWhatsNew.MouseLeave
        Me.hoverText.Text = ""
        Me.lnkWhatsNew.LinkColor = Color.Yellow
    End Sub
    Private Sub lnkWhatsNew_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWhatsNew.LinkClicked
        Dim whatsNew As New fWhatsNew
        ' Unlike the buttons, the link leaves this form open and shows the dialog modally on top
        ' of it.
        whatsNew.ShowDialog(Me)
    End Sub
End Class
