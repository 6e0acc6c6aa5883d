' Asks for a player name: PlayerName prefills the text box, and closing the form, also by pressing
' Enter, saves the trimmed text to PlayerName and XmlSettings.UserName.
Partial Public Class Name

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim _PName As String = ""

    Public Property PlayerName() As String
        Get
            Return _PName
        End Get
        Set(ByVal Value As String)
            _PName = Value
            txtName.Text = _PName
        End Set
    End Property

    Private Sub Name_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Read on every close, so the typed name replaces any prefilled one.
        _PName = txtName.Text.Trim()
        XmlSettings.UserName = _PName
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Close()
        End If
    End Sub

End Class
