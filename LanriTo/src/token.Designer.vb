Partial Class Token
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents imgTokens As System.Windows.Forms.ImageList
    Friend WithEvents flyToken As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAttach As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnattach As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Token))
        Me.imgTokens = New System.Windows.Forms.ImageList(Me.components)
        Me.flyToken = New System.Windows.Forms.ContextMenu()
        Me.mnuAttach = New System.Windows.Forms.MenuItem()
        Me.mnuUnattach = New System.Windows.Forms.MenuItem()
        '
        'imgTokens
        '
        Me.imgTokens.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgTokens.ImageSize = New System.Drawing.Size(24, 24)
        Me.imgTokens.ImageStream = CType(resources.GetObject("imgTokens.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTokens.TransparentColor = System.Drawing.Color.Transparent
        '
        'flyToken
        '
        Me.flyToken.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAttach, Me.mnuUnattach})
        '
        'mnuAttach
        '
        Me.mnuAttach.Index = 0
        Me.mnuAttach.Text = "Attach"
        '
        'mnuUnattach
        '
        Me.mnuUnattach.Enabled = False
        Me.mnuUnattach.Index = 1
        Me.mnuUnattach.Text = "Unattach"
        '
        'Token
        '
        Me.Name = "Token"
        Me.Size = New System.Drawing.Size(24, 24)

    End Sub

End Class
