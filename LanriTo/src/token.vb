''' <summary>
''' Token control shown as a colored image that belongs to a play area and can attach to a card. Its
''' color is fixed when constructed and chooses the background image; attaching copies the card's
''' back color and toggles the attach and unattach menu items.
''' </summary>
Public Class Token

#Region "Methods"
    ''' <summary>
    ''' Leaves size, color and image at their designer defaults.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal Color As eTokenColor)
        InitializeComponent()
        Me.Size = New System.Drawing.Size(24, 24)

        'Set the color
        _Color = Color
        ' The enum value picks the image by position, so the enum order must match the image list
        ' order.
        Me.BackgroundImage = imgTokens.Images(Color)
    End Sub
#End Region

#Region "Properties"
    Private _Color As eTokenColor
    Private _PlayArea As PlayArea
    Private _AttachedTo As ctrlCard

    Public Property PlayArea() As PlayArea
        Get
            Return _PlayArea
        End Get
        Set(ByVal Value As PlayArea)
            _PlayArea = Value
        End Set
    End Property

    Public ReadOnly Property Color() As eTokenColor
        Get
            Return _Color
        End Get
    End Property

    Public Property AttachedTo() As ctrlCard
        Get
            Return _AttachedTo
        End Get
        Set(ByVal Value As ctrlCard)
            ' Detaching with Nothing keeps the last card's back color.
            _AttachedTo = Value
            'Match the backcolor.
            If Not Value Is Nothing Then Me.BackColor = Value.BackColor

            If Not Value Is Nothing Then
                'Disable attach and enable unattach if there's a card.
                mnuAttach.Enabled = False
                mnuUnattach.Enabled = True
            Else
                'Enable attach and disable unattach if there isn't.
                mnuAttach.Enabled = True
                mnuUnattach.Enabled = False
            End If

        End Set
    End Property
#End Region

End Class
