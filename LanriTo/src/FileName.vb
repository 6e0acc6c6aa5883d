Partial Public Class FileName

    ''' <summary>
    ''' The main form is kept so the Save button can reach its Server and Client connections.
    ''' </summary>
    Public Sub New(ByVal fMain As fMain)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        oMain = fMain
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Nothing is sent unless a server or client connection exists; the opponent receives "SAVEME@"
    ''' plus the typed name.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Check for a connection before trying to
        'get the players to save.
        If Not oMain.Server Is Nothing Or Not oMain.Client Is Nothing Then
            'Save filename for the players saved file
            Dim sData As String = Actions.SAVEGAMEME & Actions.CMDSEP & txtFileName.Text

            ' When both a server and a client are set, only the server broadcasts.
            If Not oMain.Server Is Nothing Then
                oMain.Server.Broadcast(Commands.ACTION, sData)
            ElseIf Not oMain.Client Is Nothing Then
                'Let client save into the correct folder
                oMain.Client.BroadCast(Commands.ACTION, sData)
            End If
            'Save filename so it is shown when you
            'next save.
            XmlSettings.LastSave = txtFileName.Text
            Me.Close()
        Else
            ' The dialog stays open and LastSave is unchanged, so the user can connect and try
            ' again.
            MessageBox.Show("You are not connected to an opponent, cannot save")
        End If
    End Sub

    Dim oMain As fMain

    ''' <summary>
    ''' Runs once when the form loads, so a name typed since is kept when the form regains focus.
    ''' </summary>
    Private Sub FileName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load filename and select it ready to change.
        txtFileName.Text = XmlSettings.LastSave
        txtFileName.SelectAll()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
