Partial Class Display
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

    Friend WithEvents DisplaySettings1 As DisplaySettings
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Display))
        Me.DisplaySettings1 = New DisplaySettings
        Me.SuspendLayout()
        '
        'DisplaySettings1
        '
        Me.DisplaySettings1.Location = New System.Drawing.Point(0, 0)
        Me.DisplaySettings1.Name = "DisplaySettings1"
        Me.DisplaySettings1.Size = New System.Drawing.Size(464, 424)
        Me.DisplaySettings1.TabIndex = 0
        '
        'Display
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(464, 352)
        Me.Controls.Add(Me.DisplaySettings1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Display"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Display"
        Me.ResumeLayout(False)

    End Sub

End Class
