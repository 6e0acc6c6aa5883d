<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ChatControl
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtInput = New System.Windows.Forms.TextBox
        Me.btnSend = New System.Windows.Forms.Button
        Me.rtfChat = New System.Windows.Forms.RichTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnF1 = New System.Windows.Forms.Button
        Me.btnF2 = New System.Windows.Forms.Button
        Me.btnF3 = New System.Windows.Forms.Button
        Me.btnF4 = New System.Windows.Forms.Button
        Me.btnF6 = New System.Windows.Forms.Button
        Me.btnF7 = New System.Windows.Forms.Button
        Me.btnF8 = New System.Windows.Forms.Button
        Me.btnF9 = New System.Windows.Forms.Button
        Me.btnReduce = New System.Windows.Forms.Button
        Me.btnBigger = New System.Windows.Forms.Button
        Me.btnShorter = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtInput
        '
        Me.txtInput.AcceptsReturn = True
        Me.txtInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInput.AutoSize = False
        Me.txtInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInput.Location = New System.Drawing.Point(0, 152)
        Me.txtInput.MaxLength = 255
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(225, 24)
        Me.txtInput.TabIndex = 0
        Me.txtInput.Text = ""
        '
        'btnSend
        '
        Me.btnSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSend.Location = New System.Drawing.Point(230, 153)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(44, 22)
        Me.btnSend.TabIndex = 2
        Me.btnSend.Text = "Send"
        '
        'rtfChat
        '
        Me.rtfChat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfChat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfChat.Location = New System.Drawing.Point(48, 0)
        Me.rtfChat.Name = "rtfChat"
        Me.rtfChat.ReadOnly = True
        Me.rtfChat.Size = New System.Drawing.Size(287, 152)
        Me.rtfChat.TabIndex = 3
        Me.rtfChat.Text = ""
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(280, 153)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 22)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Expand"
        '
        'btnF1
        '
        Me.btnF1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF1.Location = New System.Drawing.Point(0, 0)
        Me.btnF1.Name = "btnF1"
        Me.btnF1.Size = New System.Drawing.Size(24, 23)
        Me.btnF1.TabIndex = 5
        Me.btnF1.Text = "F1"
        '
        'btnF2
        '
        Me.btnF2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF2.Location = New System.Drawing.Point(0, 23)
        Me.btnF2.Name = "btnF2"
        Me.btnF2.Size = New System.Drawing.Size(24, 23)
        Me.btnF2.TabIndex = 6
        Me.btnF2.Text = "F2"
        '
        'btnF3
        '
        Me.btnF3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF3.Location = New System.Drawing.Point(0, 46)
        Me.btnF3.Name = "btnF3"
        Me.btnF3.Size = New System.Drawing.Size(24, 23)
        Me.btnF3.TabIndex = 7
        Me.btnF3.Text = "F3"
        '
        'btnF4
        '
        Me.btnF4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnF4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF4.Location = New System.Drawing.Point(0, 69)
        Me.btnF4.Name = "btnF4"
        Me.btnF4.Size = New System.Drawing.Size(24, 23)
        Me.btnF4.TabIndex = 8
        Me.btnF4.Text = "F4"
        '
        'btnF6
        '
        Me.btnF6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnF6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF6.Location = New System.Drawing.Point(24, 0)
        Me.btnF6.Name = "btnF6"
        Me.btnF6.Size = New System.Drawing.Size(24, 23)
        Me.btnF6.TabIndex = 9
        Me.btnF6.Text = "F6"
        '
        'btnF7
        '
        Me.btnF7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnF7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF7.Location = New System.Drawing.Point(24, 23)
        Me.btnF7.Name = "btnF7"
        Me.btnF7.Size = New System.Drawing.Size(24, 23)
        Me.btnF7.TabIndex = 10
        Me.btnF7.Text = "F7"
        '
        'btnF8
        '
        Me.btnF8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnF8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF8.Location = New System.Drawing.Point(24, 46)
        Me.btnF8.Name = "btnF8"
        Me.btnF8.Size = New System.Drawing.Size(24, 23)
        Me.btnF8.TabIndex = 11
        Me.btnF8.Text = "F8"
        '
        'btnF9
        '
        Me.btnF9.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnF9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF9.Location = New System.Drawing.Point(24, 69)
        Me.btnF9.Name = "btnF9"
        Me.btnF9.Size = New System.Drawing.Size(24, 23)
        Me.btnF9.TabIndex = 12
        Me.btnF9.Text = "F9"
        '
        'btnReduce
        '
        Me.btnReduce.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReduce.Location = New System.Drawing.Point(280, 153)
        Me.btnReduce.Name = "btnReduce"
        Me.btnReduce.Size = New System.Drawing.Size(56, 22)
        Me.btnReduce.TabIndex = 13
        Me.btnReduce.Text = "Reduce"
        Me.btnReduce.Visible = False
        '
        'btnBigger
        '
        Me.btnBigger.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBigger.Location = New System.Drawing.Point(0, 103)
        Me.btnBigger.Name = "btnBigger"
        Me.btnBigger.Size = New System.Drawing.Size(48, 23)
        Me.btnBigger.TabIndex = 14
        Me.btnBigger.Text = "Grow"
        Me.btnBigger.Visible = False
        '
        'btnShorter
        '
        Me.btnShorter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShorter.Location = New System.Drawing.Point(0, 127)
        Me.btnShorter.Name = "btnShorter"
        Me.btnShorter.Size = New System.Drawing.Size(48, 23)
        Me.btnShorter.TabIndex = 15
        Me.btnShorter.Text = "Shrink"
        Me.btnShorter.Visible = False
        '
        'ChatControl
        '
        Me.Controls.Add(Me.btnShorter)
        Me.Controls.Add(Me.btnBigger)
        Me.Controls.Add(Me.btnReduce)
        Me.Controls.Add(Me.btnF9)
        Me.Controls.Add(Me.btnF8)
        Me.Controls.Add(Me.btnF7)
        Me.Controls.Add(Me.btnF6)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.rtfChat)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.txtInput)
        Me.Name = "ChatControl"
        Me.Size = New System.Drawing.Size(336, 175)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents rtfChat As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnF1 As System.Windows.Forms.Button
    Friend WithEvents btnF2 As System.Windows.Forms.Button
    Friend WithEvents btnF3 As System.Windows.Forms.Button
    Friend WithEvents btnF4 As System.Windows.Forms.Button
    Friend WithEvents btnF6 As System.Windows.Forms.Button
    Friend WithEvents btnF7 As System.Windows.Forms.Button
    Friend WithEvents btnF8 As System.Windows.Forms.Button
    Friend WithEvents btnF9 As System.Windows.Forms.Button
    Friend WithEvents btnReduce As System.Windows.Forms.Button
    Friend WithEvents btnBigger As System.Windows.Forms.Button
    Friend WithEvents btnShorter As System.Windows.Forms.Button

End Class
