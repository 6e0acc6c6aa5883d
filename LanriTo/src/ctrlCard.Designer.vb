Partial Class ctrlCard
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ttpText As System.Windows.Forms.ToolTip
    Friend WithEvents picImg As System.Windows.Forms.PictureBox
    Friend WithEvents mnuSend As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHand As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDiscard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDead As System.Windows.Forms.MenuItem
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents flyCard As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuPlay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSendHand As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSendDiscard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSendDead As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAttach As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnattach As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeckTop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeckBottom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDDiscard As System.Windows.Forms.MenuItem
    Friend WithEvents flySite As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuMove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuControl As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLiberate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ttpText = New System.Windows.Forms.ToolTip(Me.components)
        Me.picImg = New System.Windows.Forms.PictureBox
        Me.mnuSend = New System.Windows.Forms.MenuItem
        Me.mnuHand = New System.Windows.Forms.MenuItem
        Me.mnuDiscard = New System.Windows.Forms.MenuItem
        Me.mnuDead = New System.Windows.Forms.MenuItem
        Me.mnuDeckTop = New System.Windows.Forms.MenuItem
        Me.mnuDeckBottom = New System.Windows.Forms.MenuItem
        Me.flyCard = New System.Windows.Forms.ContextMenu
        Me.mnuPlay = New System.Windows.Forms.MenuItem
        Me.mnuDDiscard = New System.Windows.Forms.MenuItem
        Me.mnuAttach = New System.Windows.Forms.MenuItem
        Me.mnuUnattach = New System.Windows.Forms.MenuItem
        Me.mnuSendHand = New System.Windows.Forms.MenuItem
        Me.mnuSendDiscard = New System.Windows.Forms.MenuItem
        Me.mnuSendDead = New System.Windows.Forms.MenuItem
        Me.flySite = New System.Windows.Forms.ContextMenu
        Me.mnuMove = New System.Windows.Forms.MenuItem
        Me.mnuControl = New System.Windows.Forms.MenuItem
        Me.mnuLiberate = New System.Windows.Forms.MenuItem
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.btnDownload = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ttpText
        '
        Me.ttpText.ShowAlways = True
        '
        'picImg
        '
        Me.picImg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picImg.Location = New System.Drawing.Point(0, 0)
        Me.picImg.Name = "picImg"
        Me.picImg.Size = New System.Drawing.Size(70, 165)
        Me.picImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImg.TabIndex = 0
        Me.picImg.TabStop = False
        '
        'mnuSend
        '
        Me.mnuSend.Index = 2
        Me.mnuSend.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHand, Me.mnuDiscard, Me.mnuDead, Me.mnuDeckTop, Me.mnuDeckBottom})
        Me.mnuSend.Text = "Send"
        '
        'mnuHand
        '
        Me.mnuHand.Index = 0
        Me.mnuHand.Text = "To Hand"
        '
        'mnuDiscard
        '
        Me.mnuDiscard.Index = 1
        Me.mnuDiscard.Text = "To Discard"
        '
        'mnuDead
        '
        Me.mnuDead.Index = 2
        Me.mnuDead.Text = "To Dead Pile"
        '
        'mnuDeckTop
        '
        Me.mnuDeckTop.Index = 3
        Me.mnuDeckTop.Text = "Top of Deck"
        '
        'mnuDeckBottom
        '
        Me.mnuDeckBottom.Index = 4
        Me.mnuDeckBottom.Text = "Bottom of Deck"
        '
        'flyCard
        '
        Me.flyCard.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPlay, Me.mnuDDiscard, Me.mnuSend, Me.mnuAttach, Me.mnuUnattach})
        '
        'mnuPlay
        '
        Me.mnuPlay.Index = 0
        Me.mnuPlay.Text = "Play"
        '
        'mnuDDiscard
        '
        Me.mnuDDiscard.Index = 1
        Me.mnuDDiscard.Text = "Discard"
        '
        'mnuAttach
        '
        Me.mnuAttach.Index = 3
        Me.mnuAttach.Text = "Attach..."
        '
        'mnuUnattach
        '
        Me.mnuUnattach.Enabled = False
        Me.mnuUnattach.Index = 4
        Me.mnuUnattach.Text = "Unattach"
        '
        'mnuSendHand
        '
        Me.mnuSendHand.Index = -1
        Me.mnuSendHand.Text = "To Hand"
        '
        'mnuSendDiscard
        '
        Me.mnuSendDiscard.Index = -1
        Me.mnuSendDiscard.Text = "To Discard"
        '
        'mnuSendDead
        '
        Me.mnuSendDead.Index = -1
        Me.mnuSendDead.Text = "To Dead Pile"
        '
        'flySite
        '
        Me.flySite.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMove, Me.mnuControl, Me.mnuLiberate, Me.mnuRemove})
        '
        'mnuMove
        '
        Me.mnuMove.Index = 0
        Me.mnuMove.Text = "Move Here"
        '
        'mnuControl
        '
        Me.mnuControl.Index = 1
        Me.mnuControl.Text = "Control Site"
        '
        'mnuLiberate
        '
        Me.mnuLiberate.Index = 2
        Me.mnuLiberate.Text = "Liberate Site"
        '
        'mnuRemove
        '
        Me.mnuRemove.Index = 3
        Me.mnuRemove.Text = "Remove Site"
        '
        'btnDownload
        '
        Me.btnDownload.BackColor = System.Drawing.SystemColors.Control
        Me.btnDownload.Location = New System.Drawing.Point(8, 40)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(56, 16)
        Me.btnDownload.TabIndex = 1
        Me.btnDownload.Text = "Get Image"
        Me.btnDownload.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctrlCard
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.picImg)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlCard"
        Me.Size = New System.Drawing.Size(70, 165)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
