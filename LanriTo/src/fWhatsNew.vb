Partial Public Class fWhatsNew

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The path is relative, so it is looked up from the current working directory.
        rtfWhatsNew.LoadFile("Database/whatsnew.rtf")
        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
