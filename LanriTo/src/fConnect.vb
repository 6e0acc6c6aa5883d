Public Class fConnect

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub fConnect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Activated reloads the same value each time the dialog comes back to the front.
        txtConnect.Text = XmlSettings.ipAddress
    End Sub

    Private Sub fConnect_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtConnect.Text = XmlSettings.ipAddress
    End Sub

    Private Sub fConnect_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Each time the dialog loses activation, the typed address is stored and is shown again
        ' next time.
        XmlSettings.ipAddress = txtConnect.Text
    End Sub
End Class
