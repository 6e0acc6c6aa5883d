Partial Public Class Notes

    Dim _Note As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property DeckNotes() As String
        Get
            Return _Note
        End Get
        Set(ByVal Value As String)
            _Note = Value
        End Set
    End Property

    ''' <summary>
    ''' Edits reach DeckNotes only here, trimmed, so read the property after the form closes.
    ''' </summary>
    Private Sub Notes_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        _Note = txtNotes.Text.Trim()
    End Sub

    ''' <summary>
    ''' Set DeckNotes before showing, because the textbox is filled only on Load.
    ''' </summary>
    Private Sub Notes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtNotes.Text = _Note
    End Sub
End Class
