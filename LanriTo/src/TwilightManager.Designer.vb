<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TwilightManager
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents lblNoUse As System.Windows.Forms.Label
    Friend WithEvents btnLess5 As System.Windows.Forms.Button
    Friend WithEvents btnLess1 As System.Windows.Forms.Button
    Friend WithEvents btnLess3 As System.Windows.Forms.Button
    Friend WithEvents btnPlus3 As System.Windows.Forms.Button
    Friend WithEvents btnPlus5 As System.Windows.Forms.Button
    Friend WithEvents btnPlus1 As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents lblCurTwi As System.Windows.Forms.Label
    Friend WithEvents ttpTwilight As System.Windows.Forms.ToolTip
    Friend WithEvents pnlThreats As System.Windows.Forms.Panel
    Friend WithEvents lblThreatsOpp As System.Windows.Forms.Label
    Friend WithEvents btnThreatAdd As System.Windows.Forms.Button
    Friend WithEvents btnThreatRemove As System.Windows.Forms.Button
    Friend WithEvents lblMine As System.Windows.Forms.Label
    Friend WithEvents lblThreatsMine As System.Windows.Forms.Label
    Private WithEvents lblOppCards As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TwilightManager))
        Me.lblNoUse = New System.Windows.Forms.Label
        Me.btnLess5 = New System.Windows.Forms.Button
        Me.btnLess1 = New System.Windows.Forms.Button
        Me.btnLess3 = New System.Windows.Forms.Button
        Me.btnPlus3 = New System.Windows.Forms.Button
        Me.btnPlus5 = New System.Windows.Forms.Button
        Me.btnPlus1 = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.lblCurTwi = New System.Windows.Forms.Label
        Me.ttpTwilight = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblOppCards = New System.Windows.Forms.Label
        Me.pnlThreats = New System.Windows.Forms.Panel
        Me.btnThreatRemove = New System.Windows.Forms.Button
        Me.btnThreatAdd = New System.Windows.Forms.Button
        Me.lblThreatsOpp = New System.Windows.Forms.Label
        Me.lblMine = New System.Windows.Forms.Label
        Me.lblThreatsMine = New System.Windows.Forms.Label
        Me.pnlThreats.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNoUse
        '
        Me.lblNoUse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoUse.BackColor = System.Drawing.Color.Transparent
        Me.lblNoUse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoUse.Location = New System.Drawing.Point(0, 40)
        Me.lblNoUse.Name = "lblNoUse"
        Me.lblNoUse.Size = New System.Drawing.Size(208, 23)
        Me.lblNoUse.TabIndex = 1
        Me.lblNoUse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLess5
        '
        Me.btnLess5.BackColor = System.Drawing.Color.Silver
        Me.btnLess5.ForeColor = System.Drawing.Color.Black
        Me.btnLess5.Image = CType(resources.GetObject("btnLess5.Image"), System.Drawing.Image)
        Me.btnLess5.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLess5.Location = New System.Drawing.Point(8, 40)
        Me.btnLess5.Name = "btnLess5"
        Me.btnLess5.Size = New System.Drawing.Size(24, 23)
        Me.btnLess5.TabIndex = 3
        Me.btnLess5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTwilight.SetToolTip(Me.btnLess5, "Remove [5]")
        '
        'btnLess1
        '
        Me.btnLess1.BackColor = System.Drawing.Color.White
        Me.btnLess1.ForeColor = System.Drawing.Color.Black
        Me.btnLess1.Image = CType(resources.GetObject("btnLess1.Image"), System.Drawing.Image)
        Me.btnLess1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLess1.Location = New System.Drawing.Point(56, 40)
        Me.btnLess1.Name = "btnLess1"
        Me.btnLess1.Size = New System.Drawing.Size(24, 23)
        Me.btnLess1.TabIndex = 1
        Me.btnLess1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTwilight.SetToolTip(Me.btnLess1, "Remove [1]")
        '
        'btnLess3
        '
        Me.btnLess3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnLess3.ForeColor = System.Drawing.Color.Black
        Me.btnLess3.Image = CType(resources.GetObject("btnLess3.Image"), System.Drawing.Image)
        Me.btnLess3.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLess3.Location = New System.Drawing.Point(32, 40)
        Me.btnLess3.Name = "btnLess3"
        Me.btnLess3.Size = New System.Drawing.Size(24, 23)
        Me.btnLess3.TabIndex = 2
        Me.btnLess3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTwilight.SetToolTip(Me.btnLess3, "Remove [3]")
        '
        'btnPlus3
        '
        Me.btnPlus3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlus3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnPlus3.ForeColor = System.Drawing.Color.Black
        Me.btnPlus3.Image = CType(resources.GetObject("btnPlus3.Image"), System.Drawing.Image)
        Me.btnPlus3.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPlus3.Location = New System.Drawing.Point(152, 40)
        Me.btnPlus3.Name = "btnPlus3"
        Me.btnPlus3.Size = New System.Drawing.Size(24, 23)
        Me.btnPlus3.TabIndex = 5
        Me.btnPlus3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTwilight.SetToolTip(Me.btnPlus3, "Add [3]")
        '
        'btnPlus5
        '
        Me.btnPlus5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlus5.BackColor = System.Drawing.Color.DarkGray
        Me.btnPlus5.ForeColor = System.Drawing.Color.Black
        Me.btnPlus5.Image = CType(resources.GetObject("btnPlus5.Image"), System.Drawing.Image)
        Me.btnPlus5.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPlus5.Location = New System.Drawing.Point(176, 40)
        Me.btnPlus5.Name = "btnPlus5"
        Me.btnPlus5.Size = New System.Drawing.Size(24, 23)
        Me.btnPlus5.TabIndex = 6
        Me.btnPlus5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTwilight.SetToolTip(Me.btnPlus5, "Add [5]")
        '
        'btnPlus1
        '
        Me.btnPlus1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlus1.BackColor = System.Drawing.Color.White
        Me.btnPlus1.ForeColor = System.Drawing.Color.Black
        Me.btnPlus1.Image = CType(resources.GetObject("btnPlus1.Image"), System.Drawing.Image)
        Me.btnPlus1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPlus1.Location = New System.Drawing.Point(128, 40)
        Me.btnPlus1.Name = "btnPlus1"
        Me.btnPlus1.Size = New System.Drawing.Size(24, 23)
        Me.btnPlus1.TabIndex = 4
        Me.btnPlus1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTwilight.SetToolTip(Me.btnPlus1, "Add [1]")
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReset.BackColor = System.Drawing.Color.Silver
        Me.btnReset.BackgroundImage = CType(resources.GetObject("btnReset.BackgroundImage"), System.Drawing.Image)
        Me.btnReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnReset.ForeColor = System.Drawing.Color.Black
        Me.btnReset.Location = New System.Drawing.Point(56, 63)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(96, 23)
        Me.btnReset.TabIndex = 0
        Me.ttpTwilight.SetToolTip(Me.btnReset, "Reset Twilight Pool")
        '
        'lblCurTwi
        '
        Me.lblCurTwi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurTwi.BackColor = System.Drawing.Color.Transparent
        Me.lblCurTwi.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurTwi.ForeColor = System.Drawing.Color.Black
        Me.lblCurTwi.Location = New System.Drawing.Point(80, 40)
        Me.lblCurTwi.Name = "lblCurTwi"
        Me.lblCurTwi.Size = New System.Drawing.Size(48, 24)
        Me.lblCurTwi.TabIndex = 9
        Me.lblCurTwi.Text = "0"
        Me.lblCurTwi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOppCards
        '
        Me.lblOppCards.BackColor = System.Drawing.Color.Transparent
        Me.lblOppCards.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblOppCards.ForeColor = System.Drawing.Color.Black
        Me.lblOppCards.Location = New System.Drawing.Point(0, 0)
        Me.lblOppCards.Name = "lblOppCards"
        Me.lblOppCards.Size = New System.Drawing.Size(208, 24)
        Me.lblOppCards.TabIndex = 10
        Me.lblOppCards.Text = "Opp. Hand: 0"
        Me.lblOppCards.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlThreats
        '
        Me.pnlThreats.BackColor = System.Drawing.Color.Transparent
        Me.pnlThreats.Controls.Add(Me.btnThreatRemove)
        Me.pnlThreats.Controls.Add(Me.btnThreatAdd)
        Me.pnlThreats.Controls.Add(Me.lblThreatsOpp)
        Me.pnlThreats.Controls.Add(Me.lblMine)
        Me.pnlThreats.Controls.Add(Me.lblThreatsMine)
        Me.pnlThreats.Location = New System.Drawing.Point(0, 88)
        Me.pnlThreats.Name = "pnlThreats"
        Me.pnlThreats.Size = New System.Drawing.Size(208, 24)
        Me.pnlThreats.TabIndex = 11
        '
        'btnThreatRemove
        '
        Me.btnThreatRemove.BackColor = System.Drawing.Color.Silver
        Me.btnThreatRemove.ForeColor = System.Drawing.Color.Black
        Me.btnThreatRemove.Location = New System.Drawing.Point(160, 4)
        Me.btnThreatRemove.Name = "btnThreatRemove"
        Me.btnThreatRemove.Size = New System.Drawing.Size(16, 16)
        Me.btnThreatRemove.TabIndex = 2
        Me.btnThreatRemove.Text = "-"
        '
        'btnThreatAdd
        '
        Me.btnThreatAdd.BackColor = System.Drawing.Color.Silver
        Me.btnThreatAdd.ForeColor = System.Drawing.Color.Black
        Me.btnThreatAdd.Location = New System.Drawing.Point(192, 4)
        Me.btnThreatAdd.Name = "btnThreatAdd"
        Me.btnThreatAdd.Size = New System.Drawing.Size(16, 16)
        Me.btnThreatAdd.TabIndex = 1
        Me.btnThreatAdd.Text = "+"
        '
        'lblThreatsOpp
        '
        Me.lblThreatsOpp.ForeColor = System.Drawing.Color.Black
        Me.lblThreatsOpp.Location = New System.Drawing.Point(0, 0)
        Me.lblThreatsOpp.Name = "lblThreatsOpp"
        Me.lblThreatsOpp.Size = New System.Drawing.Size(88, 24)
        Me.lblThreatsOpp.TabIndex = 0
        Me.lblThreatsOpp.Text = "Threats Opp :  0"
        Me.lblThreatsOpp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMine
        '
        Me.lblMine.ForeColor = System.Drawing.Color.Black
        Me.lblMine.Location = New System.Drawing.Point(128, 0)
        Me.lblMine.Name = "lblMine"
        Me.lblMine.Size = New System.Drawing.Size(32, 24)
        Me.lblMine.TabIndex = 3
        Me.lblMine.Text = "Mine:"
        Me.lblMine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblThreatsMine
        '
        Me.lblThreatsMine.ForeColor = System.Drawing.Color.Black
        Me.lblThreatsMine.Location = New System.Drawing.Point(168, 0)
        Me.lblThreatsMine.Name = "lblThreatsMine"
        Me.lblThreatsMine.Size = New System.Drawing.Size(32, 24)
        Me.lblThreatsMine.TabIndex = 4
        Me.lblThreatsMine.Text = "0"
        Me.lblThreatsMine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TwilightManager
        '
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.Controls.Add(Me.pnlThreats)
        Me.Controls.Add(Me.lblOppCards)
        Me.Controls.Add(Me.lblCurTwi)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnPlus3)
        Me.Controls.Add(Me.btnPlus5)
        Me.Controls.Add(Me.btnPlus1)
        Me.Controls.Add(Me.btnLess3)
        Me.Controls.Add(Me.btnLess1)
        Me.Controls.Add(Me.btnLess5)
        Me.Controls.Add(Me.lblNoUse)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "TwilightManager"
        Me.Size = New System.Drawing.Size(208, 112)
        Me.pnlThreats.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
