''' <summary>
''' Lets the user edit eight chat macro texts, one for each of the function keys F1 to F4 and F6 to
''' F9. Load copies the current XmlSettings values into the text boxes. Restore overwrites only the
''' boxes with the built-in defaults. Done writes every box back to XmlSettings and closes, while
''' Cancel closes and leaves XmlSettings untouched, so edits and restored defaults take effect only
''' through Done.
''' </summary>
Public Class ChatMacros
  Inherits System.Windows.Forms.Form

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

  ''' <summary>
  ''' Built-in macro texts that Restore places in the text box for the matching key.
  ''' </summary>
  Private Const F1_Default As String = "Choose Heads or Tails"
  Private Const F2_Default As String = "I pass all manuevre, archery and assignment actions"
  Private Const F3_Default As String = "I pass the manuevre phase"
  Private Const F4_Default As String = "I pass the archery phase"
  Private Const F6_Default As String = "I pass all skirmish actions"
  Private Const F7_Default As String = "I pass the regroup phase"
  Private Const F8_Default As String = "You must reconcile so I can decide if I want to move to the next site"
  Private Const F9_Default As String = "Thanks for the game, was fun, I am reporting now - cya mate"

  Private Sub ChatMacros_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    txtF1.Text = XmlSettings.F1
    txtF2.Text = XmlSettings.F2
    txtF3.Text = XmlSettings.F3
    txtF4.Text = XmlSettings.F4
    txtF6.Text = XmlSettings.F6
    txtF7.Text = XmlSettings.F7
    txtF8.Text = XmlSettings.F8
    txtF9.Text = XmlSettings.F9
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Closing here discards any typed or restored text.
    Me.Close()
  End Sub

  Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
    txtF1.Text = F1_Default
    txtF2.Text = F2_Default
    txtF3.Text = F3_Default
    txtF4.Text = F4_Default
    txtF6.Text = F6_Default
    txtF7.Text = F7_Default
    txtF8.Text = F8_Default
    txtF9.Text = F9_Default
  End Sub

  Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
    ' Each setting is written from the same box that the load handler filled, so an unedited value
    ' is stored back unchanged.
    XmlSettings.F1 = txtF1.Text
    XmlSettings.F2 = txtF2.Text
    XmlSettings.F3 = txtF3.Text
    XmlSettings.F4 = txtF4.Text
    XmlSettings.F6 = txtF6.Text
    XmlSettings.F7 = txtF7.Text
    XmlSettings.F8 = txtF8.Text
    XmlSettings.F9 = txtF9.Text
    Me.Close()
  End Sub

End Class
