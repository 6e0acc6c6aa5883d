''' <summary>
''' Hosts a MelvoLinDeckBuilder control, adds it to the form on load, and passes each menu command
''' on to it. The control's DeckNameChanged, DeckSaved and CardPicClosing events flow back to keep
''' the title, the Save item and the card-view check mark in step. _DeckName and _Saved keep the
''' last reported state. The closing handler uses _Saved to offer a save before it disposes the card
''' preview and the control.
''' </summary>
Public Class DeckBuilder
    Private WithEvents oDeckBuilder As New MelvoLinDeckBuilder

    Private Const CAPTION As String = "DeckBuilder"

    Private _DeckName As String = ""

    Private _Saved As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub DeckBuilder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Controls.Add(oDeckBuilder)
        ' Save stays disabled until a non-empty deck name is reported, because SetFormCaption is
        ' the only place that turns it back on.
        Me.mnuSave.Enabled = False

    End Sub

    Private Sub DeckBuilder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Is the deck saved? If not then offer to save it
        If Not _Saved Then
            Dim ret As DialogResult = MessageBox.Show("Deck is not saved. Do you want to save now?", "Warning!", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If ret = Windows.Forms.DialogResult.OK Then
                ' Choosing Cancel skips the save but does not stop the close, since e.Cancel is
                ' never set.
                oDeckBuilder.CheckSaveDeck(False)
            End If

        End If
        ' Make sure the card preview popped out is disposed
        If oDeckBuilder.CardPic IsNot Nothing Then
            oDeckBuilder.CardPic.Dispose()
        End If

        oDeckBuilder.Dispose()
    End Sub


    Private Sub NewDeck(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click

        oDeckBuilder.NewDeck()

    End Sub

    Private Sub OpenDeck(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click

        oDeckBuilder.OpenDeck()

    End Sub

    Private Sub SaveAs(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click

        oDeckBuilder.CheckSaveDeck(True)

    End Sub

    Private Sub ViewCard(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVCard.Click
        mnuVCard.Checked = Not mnuVCard.Checked
        oDeckBuilder.ShowCard(mnuVCard.Checked)

    End Sub


    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        oDeckBuilder.CheckSaveDeck(False)

    End Sub


    Private Sub ViewInBrowser(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewBrowser.Click
        ' View a formatted version in browser
        oDeckBuilder.CheckSaveDeck(False)
        ' Uses the same save call as the Save menu before PrintDeck runs.
        oDeckBuilder.PrintDeck()
    End Sub

    Private Sub DeckNotes(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotes.Click

        oDeckBuilder.ShowNotes()

    End Sub

    Private Sub AddToDeck(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        oDeckBuilder.AddToDeck()
    End Sub

    Private Sub DeckNameChanged(ByVal DeckName As String) Handles oDeckBuilder.DeckNameChanged
        _DeckName = DeckName
        SetFormCaption(DeckName, False)
    End Sub

    Private Sub DeckSaved(ByVal Saved As Boolean) Handles oDeckBuilder.DeckSaved
        _Saved = Saved
        ' Passes the stored name because this event carries only the saved flag.
        SetFormCaption(_DeckName, Saved)

    End Sub

    Private Sub SetFormCaption(ByVal DeckName As String, ByVal Saved As Boolean)
        Me.Text = CAPTION
        ' Tests the field, not the parameter. Both callers keep them equal, since DeckNameChanged
        ' assigns _DeckName first. For example, name "Elves" with Saved False gives "DeckBuilder -
        ' Elves(*)".
        If _DeckName <> "" Then
            Me.Text &= " - " & DeckName
            Me.mnuSave.Enabled = True
        Else
            Me.Text &= " - No name"
            Me.mnuSave.Enabled = False
        End If
        If Not Saved Then Me.Text &= "(*)"
    End Sub

    Private Sub CardPicClosing() Handles oDeckBuilder.CardPicClosing
        ' Clearing the check means the next ViewCard click flips it to True and shows the card
        ' again.
        Me.mnuVCard.Checked = False
    End Sub
End Class
