''' <summary>
''' Represents one physical card in play, built from a card-database XML node. The constructor
''' copies each field as text and gives the instance a new GUID as UniqueID, so copies of the same
''' card can be told apart. It then loads the picture from the local images folder, using the file
''' name in Href, and builds FullText from the other fields. The parameterless constructor leaves
''' every field Nothing.
''' </summary>
Public Class PlayCard

    ''' <summary>
    ''' The node needs every child element read below. If one is missing, Item returns Nothing and
    ''' reading its InnerText throws NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal XmlCardNode As Xml.XmlNode)
        Me._UniqueID = System.Guid.NewGuid.ToString
        Me._ID = XmlCardNode.Item("ID").InnerText
        Me._Name = XmlCardNode.Item("Tittle").InnerText
        Me._CType = XmlCardNode.Item("CardType").InnerText
        Me._Cult = XmlCardNode.Item("Culture").InnerText
        Me._Twi = XmlCardNode.Item("Twilight").InnerText
        Me._Str = XmlCardNode.Item("Strength").InnerText
        Me._Vit = XmlCardNode.Item("Vitality").InnerText
        Me._Sign = XmlCardNode.Item("Signet_SiteNumber").InnerText
        Me._Text = XmlCardNode.Item("Text").InnerText
        Me._Side = XmlCardNode.Item("Side").InnerText
        Me._Href = XmlCardNode.Item("Image").InnerText
        ' These two calls come last because they read the fields set above.
        Me.GetImage(Me._Href)
        Me.GetCardFullText()
    End Sub
    Public Sub New()

    End Sub

    Private _UniqueID As String
    Public Property UniqueID() As String
        Get
            Return Me._UniqueID
        End Get
        Set(ByVal Value As String)
            Me._UniqueID = Value
        End Set
    End Property

    Private _ID As String
    Public ReadOnly Property ID() As String
        Get
            Return Me._ID
        End Get
    End Property
    Private _Name As String
    Public ReadOnly Property Tittle() As String
        Get
            Return Me._Name
        End Get
    End Property
    Private _CType As String
    Public ReadOnly Property CardType() As String
        Get
            Return Me._CType
        End Get
    End Property
    Private _Cult As String
    Public ReadOnly Property Culture() As String
        Get
            Return Me._Cult
        End Get
    End Property
    Private _Side As String
    Public ReadOnly Property Side() As String
        Get
            Return Me._Side
        End Get
    End Property
    Private _Twi As String
    Public ReadOnly Property Twilight() As String
        Get
            Return Me._Twi
        End Get
    End Property
    Private _Str As String
    Public ReadOnly Property Strength() As String
        Get
            Return Me._Str
        End Get
    End Property
    Private _Vit As String
    Public ReadOnly Property Vitality() As String
        Get
            Return Me._Vit
        End Get
    End Property
    Private _Sign As String
    Public ReadOnly Property SignSite() As String
        Get
            Return Me._Sign
        End Get
    End Property
    Private _Text As String
    Public ReadOnly Property GameText() As String
        Get
            Return Me._Text
        End Get
    End Property
    Private _Href As String
    Public ReadOnly Property Href() As String
        Get
            Return Me._Href
        End Get
    End Property
    Private _Image As System.Drawing.Image = Nothing
    ''' <summary>
    ''' Unlike the other fields, this one is writable. GetImage leaves it Nothing when the picture
    ''' file is missing.
    ''' </summary>
    Public Property Image() As System.Drawing.Image
        Get
            Return Me._Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            Me._Image = Value
        End Set
    End Property
    Private _FullTxt As String
    Public ReadOnly Property FullText() As String
        Get
            Return Me._FullTxt
        End Get
    End Property

    ''' <summary>
    ''' Only FileNotFoundException is caught. Any other error, such as the OutOfMemoryException that
    ''' Image.FromFile raises for a file that is not a valid image, reaches the constructor. A
    ''' loaded file stays locked while its Image is in use.
    ''' </summary>
    Private Sub GetImage(ByVal Href As String)
        Try
            ' Only the part from the last "/" is kept and looked up in the local images folder.
            ' For example, ".../x/a.jpg" becomes XmlSettings.Images & "\a.jpg" on Windows, the slash
            ' turned into the platform's path separator. Href must contain a "/".
            Dim NetCard As String = Href.Substring(Href.LastIndexOf("/"))
            NetCard = NetCard.Replace("/", System.IO.Path.DirectorySeparatorChar)
            Dim LocalCard As String = XmlSettings.Images & NetCard
            Me._Image = System.Drawing.Image.FromFile(LocalCard)
        Catch ex As System.IO.FileNotFoundException
            Me._Image = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Side "P" puts the twilight value after the title, and any other side puts it before. An
    ''' empty Str, Vit or Sign leaves out its line. Example: Side "P", title N, twilight 0, type T,
    ''' Sign 3 and text X give "N[0]", "T", "S/N:3" and "X" on four lines; Side "S" with twilight 2
    ''' starts "[2] N".
    ''' </summary>
    Private Sub GetCardFullText()
        Dim FullCard As String
        If Me._Side <> "P" Then
            FullCard = "[" & Me._Twi & "] "
        End If
        FullCard = FullCard & Me._Name
        If Me._Side = "P" Then
            FullCard = FullCard & "[" & Me._Twi & "]"
        End If
        FullCard = FullCard & vbCrLf
        FullCard = FullCard & Me._CType & vbCrLf
        If Me._Str <> "" Then
            FullCard = FullCard & "S:" & Me._Str & vbCrLf
        End If
        If Me._Vit <> "" Then
            FullCard = FullCard & "V:" & Me._Vit & vbCrLf
        End If
        If Me._Sign <> "" Then
            FullCard = FullCard & "S/N:" & Me._Sign & vbCrLf
        End If
        FullCard = FullCard & Me._Text
        Me._FullTxt = FullCard
    End Sub

End Class
