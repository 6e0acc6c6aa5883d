Imports System.Diagnostics

''' <summary>
''' Chat panel that shows incoming and system lines, echoes the user's own lines, and passes sent
''' text to the host through MessageAdded.
''' </summary>
Public Class ChatControl

#Region "Event Declarations"
    ''' <summary>
    ''' Raised for each sent line with the text as typed, not trimmed, while the echo in the window
    ''' is trimmed.
    ''' </summary>
    Public Event MessageAdded(ByVal sender As Object, ByVal Message As String)
#End Region

#Region "Private Variables"
    ''' <summary>
    ''' False until the first line is written, so the first line gets no leading line break.
    ''' </summary>
    Private bStarted As Boolean = False
    Private toolTip1 As ToolTip
    Private toolTip2 As ToolTip
    Private toolTip3 As ToolTip
    Private toolTip4 As ToolTip
    Private toolTip9 As ToolTip
    Private toolTip6 As ToolTip
    Private toolTip7 As ToolTip
    Private toolTip8 As ToolTip

    ''' <summary>
    ''' Tooltip delays in milliseconds: each tip stays up for 10 seconds.
    ''' </summary>
    Private Const ttAPD As Integer = 10000
    ''' <summary>
    ''' A tip appears 250 ms after hovering, and 100 ms when moving between buttons.
    ''' </summary>
    Private ttID As Integer = 250
    Private ttRD As Integer = 100

#End Region

        'Custom Methods
#Region "Public Methods"

        'This allows programs that use us to add text to the Chat window
    Public Sub AddMessage(ByVal Message As String)
        AddText(Message, False)
    End Sub

    'This allows programs that use us to add text to the Chat window
    Public Sub AddSysMessage(ByVal Message As String)
        AddText(Message, True)
    End Sub

#End Region

#Region "Private Methods"

    'Handles adding text to the Chat window
    Private Sub AddText(ByVal Message As String, ByVal System As Boolean)

        'We'll need to redirect focus
        Dim isFocused As Boolean = False

        ' Read before rtfChat.Focus below takes focus away from the input box.
        If txtInput.Focused Then
            'Is the text box focused?
            isFocused = True
        End If

        'Add text to the end
        rtfChat.Select(rtfChat.TextLength, 1)

        'Set the color
        If System Then
            ' The colour is set on the empty selection at the end, so the text appended after it
            ' takes that colour.
            rtfChat.SelectionColor = Color.Blue
        Else
            rtfChat.SelectionColor = Color.Black
        End If

        'Do we need to add a carriage return?
        If bStarted Then
            'Add carriage return
            rtfChat.AppendText(vbCrLf)
        Else
            'Do not add carriage return
            bStarted = True
        End If

        'Add text
        rtfChat.AppendText(Message)

        'Set focus to chatbox and scroll to end
        rtfChat.Focus()
        ' Focus moves to the chat box so the view follows the newest line. It is handed back below
        ' if the user was typing.
        rtfChat.ScrollToCaret()

        'Reset focus
        If isFocused Then
            txtInput.Focus()
            ' The caret goes back to the end of the unsent text, so typing carries on where it
            ' left off.
            txtInput.Select(txtInput.Text.Length, 1)
        End If

    End Sub

    ''' <summary>
    ''' Must run before txtInput is cleared, because it reads txtInput.Text.
    ''' </summary>
    Private Sub OnMessageAdded()
        'Raise the event
        RaiseEvent MessageAdded(Me, txtInput.Text)
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        'Add the message to the chat window
        SendText()
    End Sub

    Private Sub SendText()

        ' Empty or whitespace-only input sends nothing. A preset that is blank adds nothing on its
        ' own.
        If txtInput.Text.Trim() = "" Then Exit Sub

        'Add the message to the Chat window
        AddMessage("You: " & txtInput.Text.Trim())

        'Send the message
        OnMessageAdded()

        'Clear the txtInput window
        txtInput.Text = ""

        'Set focus
        txtInput.Focus()

    End Sub

    Private Sub LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtfChat.LinkClicked
        'Open up the link in a browser
        'Only web addresses are handed to the browser
        Dim linkUri As Uri = Nothing
        ' Text with no scheme is tried again as an http address.
        If Not Uri.TryCreate(e.LinkText, UriKind.Absolute, linkUri) Then
            Uri.TryCreate("http://" & e.LinkText, UriKind.Absolute, linkUri)
        End If
        ' Anything that is not http or https is ignored and never started.
        If linkUri Is Nothing OrElse (linkUri.Scheme <> Uri.UriSchemeHttp AndAlso linkUri.Scheme <> Uri.UriSchemeHttps) Then Exit Sub

        'Start the process
        Process.Start(linkUri.AbsoluteUri)
    End Sub

    Private Sub txtInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        ' Each function key appends its preset to whatever is already typed and sends both as one
        ' line. There is no F5 preset. MaxLength limits only typing, so a preset can make the sent
        ' line longer than 255 characters.
        If e.KeyCode = Keys.Enter Then SendText()
        If e.KeyCode = Keys.F1 Then
            'Add the message to the chat window
            txtInput.Text = txtInput.Text & XmlSettings.F1
            SendText()

        End If
        If e.KeyCode = Keys.F2 Then
            'Add the message to the chat window
            txtInput.Text = txtInput.Text & XmlSettings.F2
            SendText()


        End If
        If e.KeyCode = Keys.F3 Then
            'Add the message to the chat window
            txtInput.Text = txtInput.Text & XmlSettings.F3
            SendText()


        End If
        If e.KeyCode = Keys.F4 Then
            'Add the message to the chat window
            txtInput.Text = txtInput.Text & XmlSettings.F4
            SendText()


        End If

        If e.KeyCode = Keys.F6 Then
            'Add the message to the chat window
            txtInput.Text = txtInput.Text & XmlSettings.F6
            SendText()


        End If

        If e.KeyCode = Keys.F7 Then
            'Add the message to the chat window
            txtInput.Text = txtInput.Text & XmlSettings.F7
            SendText()


        End If


        If e.KeyCode = Keys.F8 Then
            'Add the message to the chat window
            txtInput.Text = txtInput.Text & XmlSettings.F8
            SendText()


        End If
        If e.KeyCode = Keys.F9 Then
            'Add the message to the chat window
            txtInput.Text = txtInput.Text & XmlSettings.F9
            SendText()


        End If

    End Sub

    ''' <summary>
    ''' Expand moves this control into a panel named "pnlExpandedChat" that must sit directly on the
    ''' parent form. If none is found, the control stays where it is, but the buttons still switch
    ''' to expanded mode.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        'expand the chat control using a panel

        Dim pnlChatBox As Panel
        Dim controlName As Control

        Dim miCurCtl As Form
        Dim i As Integer

        ' Mono leaves a hidden anchored button where it was when the control was resized, so the
        ' buttons coming into view first take their places from the visible Expand button, and
        ' are shown before the control moves, because Mono anchors only visible ones.
        btnReduce.Location = New Point(Button1.Right - btnReduce.Width, Button1.Top)
        btnBigger.Top = Button1.Top - 50
        btnShorter.Top = Button1.Top - 26
        btnReduce.Visible = True
        Button1.Visible = False
        btnBigger.Visible = True
        btnShorter.Visible = True

        ' Assumes the control is already on a form.
        miCurCtl = ParentForm
        For i = 0 To miCurCtl.Controls.Count - 1
            controlName = miCurCtl.Controls(i)
            If controlName.Name = "pnlExpandedChat" Then
                pnlChatBox = CType(controlName, Panel)
                Me.Parent = pnlChatBox
                pnlChatBox.BringToFront()
            End If
        Next

    End Sub

    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        'Add the message to the chat window
        txtInput.Text = txtInput.Text & XmlSettings.F1
        SendText()

    End Sub

    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        'Add the message to the chat window
        txtInput.Text = txtInput.Text & XmlSettings.F2
        SendText()

    End Sub

    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        'Add the message to the chat window
        txtInput.Text = txtInput.Text & XmlSettings.F3
        SendText()

    End Sub

    Private Sub btnF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF4.Click
        'Add the message to the chat window
        txtInput.Text = txtInput.Text & XmlSettings.F4
        SendText()

    End Sub

    Private Sub btnF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF6.Click
        'Add the message to the chat window
        txtInput.Text = txtInput.Text & XmlSettings.F6
        SendText()

    End Sub

    Private Sub btnF7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF7.Click
        'Add the message to the chat window
        txtInput.Text = txtInput.Text & XmlSettings.F7
        SendText()

    End Sub

    Private Sub btnF8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF8.Click
        'Add the message to the chat window
        txtInput.Text = txtInput.Text & XmlSettings.F8
        SendText()

    End Sub

    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click
        'Add the message to the chat window
        txtInput.Text = txtInput.Text & XmlSettings.F9
        SendText()

    End Sub

    ''' <summary>
    ''' Reduce moves the control back into "pnlChat" inside "pnlLower" on the parent form. These
    ''' names must match the host form.
    ''' </summary>
    Private Sub btnReduce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReduce.Click
        'reduce the chat control back to original size 
        Dim pnlChatBox As Panel
        Dim pnlDestBox As Panel
        Dim controlName As Control

        Dim miCurCtl As Form
        Dim i As Integer, j As Integer

        ' As in Expand: Expand takes the place of the visible Reduce button and is shown first.
        Button1.Location = New Point(btnReduce.Right - Button1.Width, btnReduce.Top)
        btnReduce.Visible = False
        Button1.Visible = True
        btnBigger.Visible = False
        btnShorter.Visible = False

        miCurCtl = ParentForm
        For i = 0 To miCurCtl.Controls.Count - 1
            controlName = miCurCtl.Controls(i)
            If controlName.Name = "pnlExpandedChat" Then
                pnlChatBox = CType(controlName, Panel)
                ' Pushed behind the other controls on the form, so the normal layout shows again.
                pnlChatBox.SendToBack()
            End If
        Next

        For i = 0 To miCurCtl.Controls.Count - 1
            controlName = miCurCtl.Controls(i)
            If controlName.Name = "pnlLower" Then
                pnlChatBox = CType(controlName, Panel)
                For j = 0 To pnlChatBox.Controls.Count - 1
                    controlName = pnlChatBox.Controls(j)
                    If controlName.Name = "pnlChat" Then
                        pnlDestBox = CType(controlName, Panel)
                        Me.Parent = pnlDestBox
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Grows the hosting panel upward by 20 px and keeps its bottom edge fixed. For example, Y 50
    ''' and height 200 become Y 30 and height 220. At Y 20 or less nothing changes.
    ''' </summary>
    Private Sub btnBigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBigger.Click
        'expand the chat control vertically
        Dim ptNewChatPoint As Point
        ptNewChatPoint = Parent.Location
        If Parent.Location.Y > 20 Then
            ptNewChatPoint.Y = ptNewChatPoint.Y - 20
            Parent.Height = Parent.Height + 20
        End If
        Parent.Location = ptNewChatPoint
        rtfChat.Focus()
        rtfChat.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Shrinks the hosting panel from the top by 20 px, only while it is taller than 195. For
    ''' example, 200 becomes 180, and 195 stays. The height never drops below 176.
    ''' </summary>
    Private Sub btnShorter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShorter.Click
        'shrink the chat control 
        Dim ptNewChatPoint As Point
        ptNewChatPoint = Parent.Location
        If Parent.Height > 195 Then
            ptNewChatPoint.Y = ptNewChatPoint.Y + 20
            Parent.Height = Parent.Height - 20
        End If
        Parent.Location = ptNewChatPoint
        rtfChat.Focus()
        rtfChat.ScrollToCaret()

    End Sub


    ''' <summary>
    ''' The preset is read again on each hover, so a changed preset shows without reloading the
    ''' control.
    ''' </summary>
    Private Sub btnF1_Tooltip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF1.MouseHover

        toolTip1.SetToolTip(btnF1, XmlSettings.F1)

    End Sub


    Private Sub btnF2_Tooltip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF2.MouseHover

        toolTip2.SetToolTip(btnF2, XmlSettings.F2)

    End Sub

    Private Sub btnF3_Tooltip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF3.MouseHover

        toolTip3.SetToolTip(btnF3, XmlSettings.F3)

    End Sub

    Private Sub btnF4_Tooltip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF4.MouseHover

        toolTip4.SetToolTip(btnF4, XmlSettings.F4)

    End Sub

    Private Sub btnF6_Tooltip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF6.MouseHover

        toolTip6.SetToolTip(btnF6, XmlSettings.F6)

    End Sub

    Private Sub btnF7_Tooltip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF7.MouseHover

        toolTip7.SetToolTip(btnF7, XmlSettings.F7)

    End Sub

    Private Sub btnF8_Tooltip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF8.MouseHover

        toolTip8.SetToolTip(btnF8, XmlSettings.F8)

    End Sub

    Private Sub btnF9_Tooltip(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF9.MouseHover

        toolTip9.SetToolTip(btnF9, XmlSettings.F9)

    End Sub

    ''' <summary>
    ''' One tooltip per preset button. They are created here, so the hover handlers depend on Load
    ''' having run.
    ''' </summary>
    Private Sub ChatControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        toolTip1 = New ToolTip
        toolTip2 = New ToolTip
        toolTip3 = New ToolTip
        toolTip4 = New ToolTip
        toolTip6 = New ToolTip
        toolTip7 = New ToolTip
        toolTip8 = New ToolTip
        toolTip9 = New ToolTip

        toolTip1.AutoPopDelay = ttAPD
        toolTip2.AutoPopDelay = ttAPD
        toolTip3.AutoPopDelay = ttAPD
        toolTip4.AutoPopDelay = ttAPD
        toolTip6.AutoPopDelay = ttAPD
        toolTip7.AutoPopDelay = ttAPD
        toolTip8.AutoPopDelay = ttAPD
        toolTip9.AutoPopDelay = ttAPD

        toolTip1.InitialDelay = ttID
        toolTip2.InitialDelay = ttID
        toolTip3.InitialDelay = ttID
        toolTip4.InitialDelay = ttID
        toolTip6.InitialDelay = ttID
        toolTip7.InitialDelay = ttID
        toolTip8.InitialDelay = ttID
        toolTip9.InitialDelay = ttID

        toolTip1.ReshowDelay = ttRD
        toolTip2.ReshowDelay = ttRD
        toolTip3.ReshowDelay = ttRD
        toolTip4.ReshowDelay = ttRD
        toolTip6.ReshowDelay = ttRD
        toolTip7.ReshowDelay = ttRD
        toolTip8.ReshowDelay = ttRD
        toolTip9.ReshowDelay = ttRD

        toolTip1.SetToolTip(btnF1, XmlSettings.F1)
        toolTip2.SetToolTip(btnF2, XmlSettings.F2)
        toolTip3.SetToolTip(btnF3, XmlSettings.F3)
        toolTip4.SetToolTip(btnF4, XmlSettings.F4)
        toolTip6.SetToolTip(btnF6, XmlSettings.F6)
        toolTip7.SetToolTip(btnF7, XmlSettings.F7)
        toolTip8.SetToolTip(btnF8, XmlSettings.F8)
        toolTip9.SetToolTip(btnF9, XmlSettings.F9)

    End Sub


#End Region


End Class
