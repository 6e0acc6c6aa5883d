''' <summary>
''' A dialog that lists the site stack handed to it through Sites and lets the user remove the
''' selected site by double-clicking it or by pressing Remove. Each removal posts a system message
''' through the PlayArea, takes the entry out of the game's SiteStack and out of the local list,
''' clears the selection, and rebuilds the list box. Fill asks the table to refill the game's stack
''' and then rebinds the local list to it. Sites has to be assigned before the list box can show
''' anything, because its setter is what fills the list.
''' </summary>
Public Class SiteStack
    Inherits System.Windows.Forms.Form

    Private _Sites As ArrayList
    Private _Table As PlayArea
    Private _Viewing As Boolean = False
    Private _Pile As ePile
    Private _CanShuffle As Boolean

    Public Sub New(ByVal Table As PlayArea)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _Table = Table
    End Sub

    Public Property Sites() As ArrayList
        Get
            Return _Sites
        End Get
        Set(ByVal Value As ArrayList)
            _Sites = Value
            ' Assigning a new list always refills the list box, so the display never shows a list
            ' other than the one held here.
            Me.FillListBox()
        End Set
    End Property

    Public Property Viewing() As Boolean
        Get
            Return _Viewing
        End Get
        Set(ByVal Value As Boolean)
            _Viewing = Value
            ' Only a true value changes the caption, and setting it back to false leaves the
            ' caption as "View".
            If _Viewing = True Then
                Me.Text = "View"
            End If
        End Set
    End Property

    Public Property Pile() As ePile
        Get
            Return _Pile
        End Get
        Set(ByVal Value As ePile)
            _Pile = Value
        End Set
    End Property

    Private Sub FillListBox()
        ' The list box is cleared first, so calling this again after a removal does not duplicate
        ' entries.
        Me.lstSites.Items.Clear()
        Dim i As Integer
        For i = 0 To Me._Sites.Count - 1
            Me.lstSites.Items.Add(Me._Sites(i))
        Next
        Me.lstSites.ValueMember = "ID"
        Me.lstSites.DisplayMember = "Tittle"
    End Sub

    Private Sub RedrawListBox()
        Me.lstSites.Items.Clear()
        Dim i As Integer
        For i = 0 To Me._Sites.Count - 1
            Me.lstSites.Items.Add(Me._Sites(i))
        Next
        Me.lstSites.ValueMember = "ID"
        Me.lstSites.DisplayMember = "Tittle"
    End Sub

    'Removes a card from the site stack
    Private Sub lstSites_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSites.DoubleClick
        If Me.lstSites.SelectedIndex < 0 Then Exit Sub
        ' The message is built from the selected entry before anything is removed, while the index
        ' still points at it.
        Dim msg As String = "Removes " & Me._Sites(Me.lstSites.SelectedIndex) & " from the site stack"
        _Table.SendMessage(eType.SysMsg, msg)
        ' ArrayList.Remove drops only the first equal element and does nothing when none matches.
        _Table.Game.SiteStack.Remove(CStr(Me.lstSites.SelectedItem))
        Me._Sites.Remove(CStr(Me.lstSites.SelectedItem))
        ' Clearing the selection raises SelectedIndexChanged, which also disables the button.
        Me.lstSites.SelectedIndex = -1
        Me.btnRemove.Enabled = False
        RedrawListBox()
    End Sub

    Private Sub RemoveCard(ByVal ctrl As Control, ByVal Card As ctrlCard, ByVal Location As eCardLocation)
        Dim ctl As Control, c As ctrlCard
        For Each ctl In ctrl.Controls
            If TypeOf (ctl) Is ctrlCard Then
                c = CType(ctl, ctrlCard)
                If c.MelvoLinCard.UniqueID = Card.MelvoLinCard.UniqueID Then
                    ' The command is REMOVE, then the location, then the card's UniqueID, each
                    ' separated by CMDSEP.
                    _Table.SendMessage(eType.Command, Actions.REMOVE & Actions.CMDSEP & Location & Actions.CMDSEP & c.MelvoLinCard.UniqueID)
                    ctrl.Controls.Remove(c)
                End If
            End If
        Next
    End Sub

    Private Sub Search_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub

    Private Sub SiteStack_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The button is disabled each time the form gains focus, so it starts disabled until the
        ' user selects an entry.
        Me.btnRemove.Enabled = False
    End Sub

    Private Sub lstSites_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSites.SelectedIndexChanged
        ' This also runs when the selection is cleared to -1, and under Mono after the click that
        ' ends a double-click, so Remove is enabled only while an entry is selected.
        btnRemove.Enabled = Me.lstSites.SelectedIndex >= 0
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim msg As String = "Removes " & Me._Sites(Me.lstSites.SelectedIndex) & " from the site stack"
        _Table.SendMessage(eType.SysMsg, msg)
        _Table.Game.SiteStack.Remove(CStr(Me.lstSites.SelectedItem))
        Me._Sites.Remove(CStr(Me.lstSites.SelectedItem))
        ' This also disables the button through SelectedIndexChanged.
        Me.lstSites.SelectedIndex = -1
        RedrawListBox()
        Me.btnRemove.Enabled = False
    End Sub

    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        Me._Table.fillThatSiteStack()
        ' This shares the game's ArrayList by reference rather than copying it, so later removals
        ' here and in the game act on the same list.
        Me._Sites = _Table.Game.SiteStack
        Me.FillListBox()
    End Sub
End Class
