''' <summary>
''' Settings window that takes the play area, twilight manager and chat control when it is built.
''' Once loaded it hands them to its DisplaySettings1 control, and when it closes it writes out all
''' XML settings.
''' </summary>
Public Class Display
    Private PlayMat As PlayArea
    Private TwilightPanel As TwilightManager
    Private ChatControl As ChatControl

    Public Sub New(ByVal fPlayArea As PlayArea, ByVal pnlTwilight As TwilightManager, ByVal pnlChatControl As ChatControl)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        PlayMat = fPlayArea
        TwilightPanel = pnlTwilight
        Me.ChatControl = pnlChatControl
    End Sub

    Private Sub Display_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DisplaySettings1.setPlayArea(PlayMat, TwilightPanel, Me.ChatControl)
    End Sub

    Private Sub Main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        XmlSettings.SaveAllSettings()
    End Sub

End Class
