Partial Public Class Search

    Private _Cards As PlayCardCollection
    Private _Table As PlayArea
    Private _Viewing As Boolean = False
    Private _Pile As ePile
    Private _CanShuffle As Boolean

    ''' <summary>
    ''' Picking a card changes this table's panels, its Game deck, and messages sent to the
    ''' opponent.
    ''' </summary>
    Public Sub New(ByVal Table As PlayArea)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        _Table = Table
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' FillListBox adds items without clearing the list first, so set Cards once per form.
    ''' </summary>
    Public Property Cards() As PlayCardCollection
        Get
            Return _Cards
        End Get
        Set(ByVal Value As PlayCardCollection)
            _Cards = Value
            FillListBox()
        End Set
    End Property

    ''' <summary>
    ''' Setting this to True renames the form and stops double-click from playing cards. Setting it
    ''' to False does not restore the title.
    ''' </summary>
    Public Property Viewing() As Boolean
        Get
            Return _Viewing
        End Get
        Set(ByVal Value As Boolean)
            _Viewing = Value
            If _Viewing = True Then
                Me.Text = "View"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Turning shuffle off also unchecks the box, so Search_Closing will not shuffle.
    ''' </summary>
    Public Property AllowShuffle() As Boolean
        Get
            Return _CanShuffle
        End Get
        Set(ByVal Value As Boolean)
            _CanShuffle = Value
            If _CanShuffle = False Then
                chkShuffle.Checked = False
            End If
            Me.chkShuffle.Enabled = Value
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
        Dim i As Integer
        ' Cards must be set before this runs. An empty collection leaves the list empty.
        For i = 0 To _Cards.Count - 1
            lstCards.Items.Add(_Cards(i))
        Next
        lstCards.ValueMember = "ID"
        ' DisplayMember uses the PlayCard property name exactly as spelled.
        lstCards.DisplayMember = "Tittle"
    End Sub

    Private Sub lstCards_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCards.DoubleClick
        Dim Card As PlayCard
        Dim NewCard As ctrlCard
        Dim Controls As Windows.Forms.Control
        Dim sMessage As String
        Dim index As Integer

        If _Viewing = False AndAlso Not lstCards.SelectedItem Is Nothing Then
            'Only perform work when acting as a search
            'window.

            'Get PlayCard object from ListBox
            Card = lstCards.SelectedItem

            'Add card to the players Table and send
            'message to Opponent to do likewise.
            NewCard = New ctrlCard(Card)
            _Table.AddCardToTable(NewCard, eLocation.TableMine)
            ' The opponent mirrors the play using "PLAY@" plus the card ID and UniqueID.
            sMessage = Actions.PLAY & Actions.CMDSEP & Card.ID & Actions.CMDSEP & Card.UniqueID
            _Table.SendMessage(eType.Command, sMessage)

            'Get the correct CardPanel and then remove the 
            'Infront Card from that same CardPanel
            Select Case _Pile
                ' Only the Dead and Discard piles have a table panel to remove the card from;
                ' other piles skip this step.
                Case ePile.Dead
                    'Get Controls on the Dead Pile
                    Controls = _Table.pnlDead
                    Me.RemoveCard(Controls, NewCard, eCardLocation.OppDead)
                Case ePile.Discard
                    'Get Controls on the Discard Pile
                    Controls = _Table.pnlDiscard
                    Me.RemoveCard(Controls, NewCard, eCardLocation.OppDiscard)
            End Select

            'Remove card from the PlayDeck and the local
            'array of PlayCard's.
            _Table.Game.DrawDeck.Remove(Card)
            ' The card is removed from DrawDeck whatever the pile.
            _Cards.Remove(Card)

            'Remove the card from the listbox, this automatically
            'sets the next available card to be SelectedItem
            index = lstCards.SelectedIndex
            ' The index is read before removal. For example, removing item 3 selects item 2; at
            ' index 0 the ListBox picks the selection.
            lstCards.Items.Remove(Card)
            If index > 0 Then
                lstCards.SelectedIndex = index - 1
            End If
        End If
    End Sub

    'Remove the passed card from the passed control
    Private Sub RemoveCard(ByVal ctrl As Windows.Forms.Control, ByVal Card As ctrlCard, ByVal Location As eCardLocation)
        Dim CardCT As ctrlCard
        For Each c As Windows.Forms.Control In ctrl.Controls
            If TypeOf (c) Is ctrlCard Then
                CardCT = c
                ' Cards are matched by UniqueID. Each match sends a REMOVE with the opponent's
                ' location code.
                If CardCT.MelvoLinCard.UniqueID = Card.MelvoLinCard.UniqueID Then
                    'Send command to opponent telling them to remove the card from view
                    _Table.SendMessage(eType.Command, Actions.REMOVE & Actions.CMDSEP & Location & Actions.CMDSEP & CardCT.MelvoLinCard.UniqueID)
                    ctrl.Controls.Remove(CardCT)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' A shuffle happens only for the Draw pile with the box checked, and the opponent is told.
    ''' </summary>
    Private Sub Search_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If chkShuffle.Checked = True Then
            If Pile = ePile.Draw Then
                _Table.Game.ShuffleDeck()
                _Table.SendMessage(eType.SysMsg, "Shuffles deck")
            End If
        End If
    End Sub
End Class
