<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CardPic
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
    Friend WithEvents picCard As System.Windows.Forms.PictureBox
    Friend WithEvents stpMain As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbErrors As System.Windows.Forms.StatusBar

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picCard = New System.Windows.Forms.PictureBox()
        Me.stbErrors = New System.Windows.Forms.StatusBar()
        Me.stpMain = New System.Windows.Forms.StatusBarPanel()
        CType(Me.stpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picCard
        '
        Me.picCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.picCard.BackColor = System.Drawing.Color.White
        Me.picCard.Location = New System.Drawing.Point(0, 0)
        Me.picCard.Name = "picCard"
        Me.picCard.Size = New System.Drawing.Size(292, 392)
        Me.picCard.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCard.TabIndex = 0
        Me.picCard.TabStop = False
        '
        'stbErrors
        '
        Me.stbErrors.Location = New System.Drawing.Point(0, 391)
        Me.stbErrors.Name = "stbErrors"
        Me.stbErrors.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpMain})
        Me.stbErrors.ShowPanels = True
        Me.stbErrors.Size = New System.Drawing.Size(292, 22)
        Me.stbErrors.TabIndex = 1
        '
        'stpMain
        '
        Me.stpMain.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMain.Width = 276
        '
        'CardPic
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 413)
        Me.ControlBox = False
        Me.Controls.Add(Me.stbErrors)
        Me.Controls.Add(Me.picCard)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CardPic"
        Me.ShowInTaskbar = False
        Me.Text = "Card Image"
        Me.TopMost = True
        CType(Me.stpMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
