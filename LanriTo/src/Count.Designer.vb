Partial Class Count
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

    Friend WithEvents updBid As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblText As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblText = New System.Windows.Forms.Label
        Me.updBid = New System.Windows.Forms.NumericUpDown
        CType(Me.updBid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(8, -1)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(72, 23)
        Me.lblText.TabIndex = 0
        Me.lblText.Text = "Your Bid:"
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'updBid
        '
        Me.updBid.Location = New System.Drawing.Point(80, 0)
        Me.updBid.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.updBid.Name = "updBid"
        Me.updBid.Size = New System.Drawing.Size(48, 20)
        Me.updBid.TabIndex = 1
        '
        'Count
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(152, 26)
        Me.Controls.Add(Me.updBid)
        Me.Controls.Add(Me.lblText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Count"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.updBid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
