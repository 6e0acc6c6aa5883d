Partial Public Class Search
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstCards As System.Windows.Forms.ListBox
    Friend WithEvents chkShuffle As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstCards = New System.Windows.Forms.ListBox
        Me.chkShuffle = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lstCards
        '
        Me.lstCards.Name = "lstCards"
        Me.lstCards.Size = New System.Drawing.Size(216, 238)
        Me.lstCards.TabIndex = 0
        '
        'chkShuffle
        '
        Me.chkShuffle.Checked = True
        Me.chkShuffle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShuffle.Location = New System.Drawing.Point(0, 248)
        Me.chkShuffle.Name = "chkShuffle"
        Me.chkShuffle.Size = New System.Drawing.Size(104, 16)
        Me.chkShuffle.TabIndex = 1
        Me.chkShuffle.Text = "Shuffle on Exit"
        '
        'Search
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(218, 271)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkShuffle, Me.lstCards})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Search"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search"
        Me.ResumeLayout(False)

    End Sub

End Class
