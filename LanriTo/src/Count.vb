Public Class Count

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private _Count As Integer
    ''' <summary>
    ''' Every way of closing, including the window's close box, reports OK to the caller.
    ''' </summary>
    Private Sub Count_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        MyBase.DialogResult = DialogResult.OK
    End Sub

    Private Sub updBid_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles updBid.ValueChanged
        ' Count only changes here, so an untouched bid stays 0. The designer limits the value to 0
        ' through 10.
        _Count = Convert.ToInt32(updBid.Value)
    End Sub

    ReadOnly Property Count() As Integer
        Get
            Return _Count
        End Get
    End Property

    Sub SetLabel(ByVal [Text] As String)
        lblText.Text = [Text]
    End Sub

    Private Sub updBid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles updBid.KeyPress
        ' Enter's key press comes after the control has taken the typed number as its Value.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.Close()
        End If
    End Sub

    Private Sub Count_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Selecting the whole text lets a typed digit replace the old bid.
        updBid.Select(0, updBid.Text.Length)
    End Sub
End Class
