Partial Class ChatMacros
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents pnlButtons As System.Windows.Forms.Panel
  Friend WithEvents pnlMacros As System.Windows.Forms.Panel
  Friend WithEvents lblF9 As System.Windows.Forms.Label
  Friend WithEvents txtF9 As System.Windows.Forms.TextBox
  Friend WithEvents lblF8 As System.Windows.Forms.Label
  Friend WithEvents txtF8 As System.Windows.Forms.TextBox
  Friend WithEvents lblF7 As System.Windows.Forms.Label
  Friend WithEvents txtF7 As System.Windows.Forms.TextBox
  Friend WithEvents lblF6 As System.Windows.Forms.Label
  Friend WithEvents txtF6 As System.Windows.Forms.TextBox
  Friend WithEvents lblF4 As System.Windows.Forms.Label
  Friend WithEvents txtF4 As System.Windows.Forms.TextBox
  Friend WithEvents lblF3 As System.Windows.Forms.Label
  Friend WithEvents txtF3 As System.Windows.Forms.TextBox
  Friend WithEvents lblF2 As System.Windows.Forms.Label
  Friend WithEvents txtF2 As System.Windows.Forms.TextBox
  Friend WithEvents lblF1 As System.Windows.Forms.Label
  Friend WithEvents txtF1 As System.Windows.Forms.TextBox
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnRestore As System.Windows.Forms.Button
  Friend WithEvents btnDone As System.Windows.Forms.Button

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ChatMacros))
    Me.pnlButtons = New System.Windows.Forms.Panel
    Me.btnDone = New System.Windows.Forms.Button
    Me.btnRestore = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.pnlMacros = New System.Windows.Forms.Panel
    Me.lblF9 = New System.Windows.Forms.Label
    Me.txtF9 = New System.Windows.Forms.TextBox
    Me.lblF8 = New System.Windows.Forms.Label
    Me.txtF8 = New System.Windows.Forms.TextBox
    Me.lblF7 = New System.Windows.Forms.Label
    Me.txtF7 = New System.Windows.Forms.TextBox
    Me.lblF6 = New System.Windows.Forms.Label
    Me.txtF6 = New System.Windows.Forms.TextBox
    Me.lblF4 = New System.Windows.Forms.Label
    Me.txtF4 = New System.Windows.Forms.TextBox
    Me.lblF3 = New System.Windows.Forms.Label
    Me.txtF3 = New System.Windows.Forms.TextBox
    Me.lblF2 = New System.Windows.Forms.Label
    Me.txtF2 = New System.Windows.Forms.TextBox
    Me.lblF1 = New System.Windows.Forms.Label
    Me.txtF1 = New System.Windows.Forms.TextBox
    Me.pnlButtons.SuspendLayout()
    Me.pnlMacros.SuspendLayout()
    Me.SuspendLayout()
    '
    'pnlButtons
    '
    Me.pnlButtons.Controls.Add(Me.btnDone)
    Me.pnlButtons.Controls.Add(Me.btnRestore)
    Me.pnlButtons.Controls.Add(Me.btnCancel)
    Me.pnlButtons.Location = New System.Drawing.Point(0, 272)
    Me.pnlButtons.Name = "pnlButtons"
    Me.pnlButtons.Size = New System.Drawing.Size(376, 40)
    Me.pnlButtons.TabIndex = 16
    '
    'btnDone
    '
    Me.btnDone.Location = New System.Drawing.Point(264, 8)
    Me.btnDone.Name = "btnDone"
    Me.btnDone.Size = New System.Drawing.Size(96, 24)
    Me.btnDone.TabIndex = 2
    Me.btnDone.Text = "Apply"
    '
    'btnRestore
    '
    Me.btnRestore.Location = New System.Drawing.Point(138, 8)
    Me.btnRestore.Name = "btnRestore"
    Me.btnRestore.Size = New System.Drawing.Size(96, 24)
    Me.btnRestore.TabIndex = 1
    Me.btnRestore.Text = "Restore Defaults"
    '
    'btnCancel
    '
    Me.btnCancel.Location = New System.Drawing.Point(16, 8)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 0
    Me.btnCancel.Text = "Cancel"
    '
    'pnlMacros
    '
    Me.pnlMacros.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pnlMacros.Controls.Add(Me.lblF9)
    Me.pnlMacros.Controls.Add(Me.txtF9)
    Me.pnlMacros.Controls.Add(Me.lblF8)
    Me.pnlMacros.Controls.Add(Me.txtF8)
    Me.pnlMacros.Controls.Add(Me.lblF7)
    Me.pnlMacros.Controls.Add(Me.txtF7)
    Me.pnlMacros.Controls.Add(Me.lblF6)
    Me.pnlMacros.Controls.Add(Me.txtF6)
    Me.pnlMacros.Controls.Add(Me.lblF4)
    Me.pnlMacros.Controls.Add(Me.txtF4)
    Me.pnlMacros.Controls.Add(Me.lblF3)
    Me.pnlMacros.Controls.Add(Me.txtF3)
    Me.pnlMacros.Controls.Add(Me.lblF2)
    Me.pnlMacros.Controls.Add(Me.txtF2)
    Me.pnlMacros.Controls.Add(Me.lblF1)
    Me.pnlMacros.Controls.Add(Me.txtF1)
    Me.pnlMacros.Location = New System.Drawing.Point(0, 0)
    Me.pnlMacros.Name = "pnlMacros"
    Me.pnlMacros.Size = New System.Drawing.Size(376, 272)
    Me.pnlMacros.TabIndex = 17
    '
    'lblF9
    '
    Me.lblF9.Location = New System.Drawing.Point(0, 232)
    Me.lblF9.Name = "lblF9"
    Me.lblF9.Size = New System.Drawing.Size(24, 24)
    Me.lblF9.TabIndex = 31
    Me.lblF9.Text = "F9"
    Me.lblF9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtF9
    '
    Me.txtF9.Location = New System.Drawing.Point(24, 232)
    Me.txtF9.Name = "txtF9"
    Me.txtF9.Size = New System.Drawing.Size(344, 20)
    Me.txtF9.TabIndex = 30
    Me.txtF9.Text = ""
    '
    'lblF8
    '
    Me.lblF8.Location = New System.Drawing.Point(0, 200)
    Me.lblF8.Name = "lblF8"
    Me.lblF8.Size = New System.Drawing.Size(24, 24)
    Me.lblF8.TabIndex = 29
    Me.lblF8.Text = "F8"
    Me.lblF8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtF8
    '
    Me.txtF8.Location = New System.Drawing.Point(24, 200)
    Me.txtF8.Name = "txtF8"
    Me.txtF8.Size = New System.Drawing.Size(344, 20)
    Me.txtF8.TabIndex = 28
    Me.txtF8.Text = ""
    '
    'lblF7
    '
    Me.lblF7.Location = New System.Drawing.Point(0, 168)
    Me.lblF7.Name = "lblF7"
    Me.lblF7.Size = New System.Drawing.Size(24, 24)
    Me.lblF7.TabIndex = 27
    Me.lblF7.Text = "F7"
    Me.lblF7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtF7
    '
    Me.txtF7.Location = New System.Drawing.Point(24, 168)
    Me.txtF7.Name = "txtF7"
    Me.txtF7.Size = New System.Drawing.Size(344, 20)
    Me.txtF7.TabIndex = 26
    Me.txtF7.Text = ""
    '
    'lblF6
    '
    Me.lblF6.Location = New System.Drawing.Point(0, 136)
    Me.lblF6.Name = "lblF6"
    Me.lblF6.Size = New System.Drawing.Size(24, 24)
    Me.lblF6.TabIndex = 25
    Me.lblF6.Text = "F6"
    Me.lblF6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtF6
    '
    Me.txtF6.Location = New System.Drawing.Point(24, 136)
    Me.txtF6.Name = "txtF6"
    Me.txtF6.Size = New System.Drawing.Size(344, 20)
    Me.txtF6.TabIndex = 24
    Me.txtF6.Text = ""
    '
    'lblF4
    '
    Me.lblF4.Location = New System.Drawing.Point(0, 102)
    Me.lblF4.Name = "lblF4"
    Me.lblF4.Size = New System.Drawing.Size(24, 24)
    Me.lblF4.TabIndex = 23
    Me.lblF4.Text = "F4"
    Me.lblF4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtF4
    '
    Me.txtF4.Location = New System.Drawing.Point(24, 102)
    Me.txtF4.Name = "txtF4"
    Me.txtF4.Size = New System.Drawing.Size(344, 20)
    Me.txtF4.TabIndex = 22
    Me.txtF4.Text = ""
    '
    'lblF3
    '
    Me.lblF3.Location = New System.Drawing.Point(0, 70)
    Me.lblF3.Name = "lblF3"
    Me.lblF3.Size = New System.Drawing.Size(24, 24)
    Me.lblF3.TabIndex = 21
    Me.lblF3.Text = "F3"
    Me.lblF3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtF3
    '
    Me.txtF3.Location = New System.Drawing.Point(24, 70)
    Me.txtF3.Name = "txtF3"
    Me.txtF3.Size = New System.Drawing.Size(344, 20)
    Me.txtF3.TabIndex = 20
    Me.txtF3.Text = ""
    '
    'lblF2
    '
    Me.lblF2.Location = New System.Drawing.Point(0, 38)
    Me.lblF2.Name = "lblF2"
    Me.lblF2.Size = New System.Drawing.Size(24, 24)
    Me.lblF2.TabIndex = 19
    Me.lblF2.Text = "F2"
    Me.lblF2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtF2
    '
    Me.txtF2.Location = New System.Drawing.Point(24, 38)
    Me.txtF2.Name = "txtF2"
    Me.txtF2.Size = New System.Drawing.Size(344, 20)
    Me.txtF2.TabIndex = 18
    Me.txtF2.Text = ""
    '
    'lblF1
    '
    Me.lblF1.Location = New System.Drawing.Point(0, 6)
    Me.lblF1.Name = "lblF1"
    Me.lblF1.Size = New System.Drawing.Size(24, 24)
    Me.lblF1.TabIndex = 17
    Me.lblF1.Text = "F1"
    Me.lblF1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtF1
    '
    Me.txtF1.Location = New System.Drawing.Point(24, 6)
    Me.txtF1.Name = "txtF1"
    Me.txtF1.Size = New System.Drawing.Size(344, 20)
    Me.txtF1.TabIndex = 16
    Me.txtF1.Text = ""
    '
    'ChatMacros
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(376, 310)
    Me.ControlBox = False
    Me.Controls.Add(Me.pnlButtons)
    Me.Controls.Add(Me.pnlMacros)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "ChatMacros"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Edit Chat Macros"
    Me.pnlButtons.ResumeLayout(False)
    Me.pnlMacros.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
