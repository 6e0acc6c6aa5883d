Partial Class DisplaySettings
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents rdoWound2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWound1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBurden2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBurden1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCustomPlayAreaFile As System.Windows.Forms.RadioButton
    Friend WithEvents grpTwilight As System.Windows.Forms.GroupBox
    Friend WithEvents cboTwilight As System.Windows.Forms.ComboBox
    Friend WithEvents grpSites As System.Windows.Forms.GroupBox
    Friend WithEvents imgImageSwatches As System.Windows.Forms.ImageList
    Friend WithEvents picPlayImage As System.Windows.Forms.PictureBox
    Friend WithEvents picPlayColor As System.Windows.Forms.PictureBox
    Friend WithEvents picHandImage As System.Windows.Forms.PictureBox
    Friend WithEvents picHandColor As System.Windows.Forms.PictureBox
    Friend WithEvents imgLargeImages As System.Windows.Forms.ImageList
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents imgHandSwatchesSmall As System.Windows.Forms.ImageList
    Friend WithEvents imgHandSwatchesLarge As System.Windows.Forms.ImageList
    Friend WithEvents lblChatArea As System.Windows.Forms.Label
    Friend WithEvents cboChatArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkWelcome As System.Windows.Forms.CheckBox
    Friend WithEvents grpChatText As System.Windows.Forms.GroupBox
    Friend WithEvents lblSystemArea As System.Windows.Forms.Label
End Class
