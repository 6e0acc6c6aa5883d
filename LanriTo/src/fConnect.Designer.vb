Partial Class fConnect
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

    Friend WithEvents lblNoUse0 As System.Windows.Forms.Label
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents txtConnect As System.Windows.Forms.TextBox
    Friend WithEvents grpBx1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fConnect))
        Me.lblNoUse0 = New System.Windows.Forms.Label
        Me.txtConnect = New System.Windows.Forms.TextBox
        Me.btnConnect = New System.Windows.Forms.Button
        Me.grpBx1 = New System.Windows.Forms.GroupBox
        Me.SuspendLayout()
        '
        'lblNoUse0
        '
        Me.lblNoUse0.Location = New System.Drawing.Point(16, 16)
        Me.lblNoUse0.Name = "lblNoUse0"
        Me.lblNoUse0.Size = New System.Drawing.Size(48, 23)
        Me.lblNoUse0.TabIndex = 0
        Me.lblNoUse0.Text = "IP/URL:"
        Me.lblNoUse0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtConnect
        '
        Me.txtConnect.Location = New System.Drawing.Point(64, 16)
        Me.txtConnect.Name = "txtConnect"
        Me.txtConnect.Size = New System.Drawing.Size(192, 20)
        Me.txtConnect.TabIndex = 1
        Me.txtConnect.Text = "localhost"
        '
        'btnConnect
        '
        Me.btnConnect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnConnect.Location = New System.Drawing.Point(96, 56)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.TabIndex = 2
        Me.btnConnect.Text = "Connect"
        '
        'grpBx1
        '
        Me.grpBx1.Location = New System.Drawing.Point(8, 0)
        Me.grpBx1.Name = "grpBx1"
        Me.grpBx1.Size = New System.Drawing.Size(256, 48)
        Me.grpBx1.TabIndex = 5
        Me.grpBx1.TabStop = False
        '
        'fConnect
        '
        Me.AcceptButton = Me.btnConnect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnConnect
        Me.ClientSize = New System.Drawing.Size(269, 88)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.txtConnect)
        Me.Controls.Add(Me.lblNoUse0)
        Me.Controls.Add(Me.grpBx1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fConnect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connect to:"
        Me.ResumeLayout(False)

    End Sub

End Class
