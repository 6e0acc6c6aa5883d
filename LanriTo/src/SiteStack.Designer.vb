<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SiteStack
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstSites As System.Windows.Forms.ListBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnFill As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstSites = New System.Windows.Forms.ListBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnFill = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstSites
        '
        Me.lstSites.Location = New System.Drawing.Point(0, 0)
        Me.lstSites.Name = "lstSites"
        Me.lstSites.Size = New System.Drawing.Size(216, 238)
        Me.lstSites.TabIndex = 0
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(72, 248)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.TabIndex = 1
        Me.btnRemove.Text = "Remove"
        '
        'btnFill
        '
        Me.btnFill.Location = New System.Drawing.Point(8, 248)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(32, 23)
        Me.btnFill.TabIndex = 2
        Me.btnFill.Text = "Fill"
        Me.btnFill.Visible = False
        '
        'SiteStack
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(218, 280)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lstSites)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SiteStack"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SiteStack"
        Me.ResumeLayout(False)

    End Sub

End Class
