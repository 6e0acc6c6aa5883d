<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
    Friend WithEvents rtfCopyrights As System.Windows.Forms.RichTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rtfCopyrights = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'rtfCopyrights
        '
        Me.rtfCopyrights.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtfCopyrights.Location = New System.Drawing.Point(0, 0)
        Me.rtfCopyrights.Name = "rtfCopyrights"
        Me.rtfCopyrights.ReadOnly = True
        Me.rtfCopyrights.Size = New System.Drawing.Size(522, 400)
        Me.rtfCopyrights.TabIndex = 0
        Me.rtfCopyrights.Text = ""
        '
        'About
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(522, 400)
        Me.Controls.Add(Me.rtfCopyrights)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub

End Class
