''' <summary>
''' Holds the program's preferences and file locations as shared String values. They are loaded
''' lazily from the appSettings section of the application's config file and written back into that
''' file's XML on request. The first property getter, or SaveAllSettings, runs Init. Init reads
''' every key through the AppSettingsReader, turns the four path keys into absolute paths beside the
''' assembly, then releases the reader and sets bInit, so later reads never touch the file. Setters
''' change only the in-memory field, and nothing reaches disk until SaveAllSettings rewrites each
''' non-path key through SaveSetting. A value assigned before the first Init is replaced by the
''' file's value when Init runs.
''' </summary>
Public Class XmlSettings
    ''' <summary>
    ''' Used only by Init, through GetSetting. Init sets it to Nothing when it finishes, so
    ''' GetSetting must not be called after initialization.
    ''' </summary>
    Private Shared appSettings As New _
            System.Configuration.AppSettingsReader()
    ''' <summary>
    ''' Stays False until Init completes. Every getter and SaveAllSettings test it, so the first
    ''' access of any kind triggers the load. If Init throws partway through, it stays False and the
    ''' next access retries the whole load.
    ''' </summary>
    Private Shared bInit As Boolean = False
    ''' <summary>
    ''' AppSettingsReader.GetValue throws InvalidOperationException when a key is absent from
    ''' appSettings, so every key read here must exist in the config file, or the first property
    ''' access fails. The reads can come in any order, but releasing the reader and setting bInit
    ''' must come last.
    ''' </summary>
    Private Shared Sub Init()
        _UserName = GetSetting("UserName")
        _GraphicsChoice = GetSetting("GraphicsChoice")
        _Skins = GetSetting("Skins")
        _PlayingAreaType = GetSetting("PlayingAreaType")
        _PlayingAreaTypeTile = GetSetting("PlayingAreaTypeTile")
        _PlayingAreaTypeColor = GetSetting("PlayingAreaTypeColor")
        _PlayingAreaTypeFile = GetSetting("PlayingAreaTypeFile")
        _HandAreaType = GetSetting("HandAreaType")
        _HandAreaTypeTile = GetSetting("HandAreaTypeTile")
        _HandAreaTypeColor = GetSetting("HandAreaTypeColor")
        _HandAreaTypeFile = GetSetting("HandAreaTypeFile")

        _Twilight = GetSetting("Twilight")
        _Deck = GetSetting("Deck")
        _DeadPile = GetSetting("DeadPile")
        _DiscardPile = GetSetting("DiscardPile")
        _Wound = GetSetting("Wound")
        _Burden = GetSetting("Burden")
        _OppSite = GetSetting("OppSite")
        _MySite = GetSetting("MySite")
        _Welcome = GetSetting("Welcome")

        _CultureTokens = GetSetting("CultureTokens")
        '3.1 - new Shortcuts settings
        _F1 = GetSetting("F1")
        _F2 = GetSetting("F2")
        _F3 = GetSetting("F3")
        _F4 = GetSetting("F4")
        _F6 = GetSetting("F6")
        _F7 = GetSetting("F7")
        _F8 = GetSetting("F8")
        _F9 = GetSetting("F9")

        _chatFont = GetSetting("chatFont")
        _chatBackground = GetSetting("chatBackground")
        _ipAddress = GetSetting("ipAddress")

        _LastSave = GetSetting("LastSave")
        _LastLoad = GetSetting("LastLoad")

        ' These four keys are stored relative to the assembly's folder and resolved once here. For
        ' example, dbPath "data\cards.mdb" with the assembly in C:\Game becomes
        ' C:\Game\data\cards.mdb. Note that the key is "dbPath" and not "DbPath".
        _DbPath = GetFullPath(GetSetting("dbPath"))
        _Schema = GetFullPath(GetSetting("SchemaPath"))
        _Images = GetFullPath(GetSetting("ImagesPath"))
        _Transform = GetFullPath(GetSetting("TransformPath"))

        ' Init relies on running once: after this line a second run would call GetValue on
        ' Nothing, and bInit, set next, is what prevents that.
        appSettings = Nothing
        bInit = True
    End Sub

    Private Shared _Transform As String
    ''' <summary>
    ''' TransformPath holds an absolute path after Init. SaveAllSettings never writes it, like
    ''' DbPath, SchemaPath and Images, so assigning it lasts only for the current run.
    ''' </summary>
    Public Shared Property TransformPath() As String
        Get
            ' Every getter below repeats this check, so the first read of any one property fills
            ' all of the fields at once.
            If Not bInit Then Init()
            Return _Transform
        End Get
        Set(ByVal value As String)
            ' Setters leave bInit untouched. If one runs before any getter, the next getter's Init
            ' overwrites the value just assigned.
            _Transform = value
        End Set
    End Property

    Private Shared _UserName As String
    Public Shared Property UserName() As String
        Get
            If Not bInit Then Init()
            Return _UserName
        End Get
        Set(ByVal value As String)
            ' The new name stays in memory until SaveAllSettings writes it under the key
            ' "UserName".
            _UserName = value
        End Set
    End Property

    Private Shared _ipAddress As String
    Public Shared Property ipAddress() As String
        Get
            If Not bInit Then Init()
            Return _ipAddress
        End Get
        Set(ByVal value As String)
            _ipAddress = value
        End Set
    End Property

    Private Shared _GraphicsChoice As String
    Public Shared Property GraphicsChoice() As String
        Get
            If Not bInit Then Init()
            Return _GraphicsChoice
        End Get
        Set(ByVal value As String)
            _GraphicsChoice = value
        End Set
    End Property

    Private Shared _Skins As String
    Public Shared Property Skins() As String
        Get
            If Not bInit Then Init()
            Return _Skins
        End Get
        Set(ByVal value As String)
            _Skins = value
        End Set
    End Property

    Private Shared _PlayingAreaType As String
    Public Shared Property PlayingAreaType() As String
        Get
            If Not bInit Then Init()
            Return _PlayingAreaType
        End Get
        Set(ByVal value As String)
            _PlayingAreaType = value
        End Set
    End Property

    Private Shared _PlayingAreaTypeTile As String
    Public Shared Property PlayingAreaTypeTile() As String
        Get
            If Not bInit Then Init()
            Return _PlayingAreaTypeTile
        End Get
        Set(ByVal value As String)
            _PlayingAreaTypeTile = value
        End Set
    End Property

    Private Shared _PlayingAreaTypeColor As String
    Public Shared Property PlayingAreaTypeColor() As String
        Get
            If Not bInit Then Init()
            Return _PlayingAreaTypeColor
        End Get
        Set(ByVal value As String)
            _PlayingAreaTypeColor = value
        End Set
    End Property

    Private Shared _PlayingAreaTypeFile As String
    Public Shared Property PlayingAreaTypeFile() As String
        Get
            If Not bInit Then Init()
            Return _PlayingAreaTypeFile
        End Get
        Set(ByVal value As String)
            _PlayingAreaTypeFile = value
        End Set
    End Property

    Private Shared _HandAreaType As String
    Public Shared Property HandAreaType() As String
        Get
            If Not bInit Then Init()
            Return _HandAreaType
        End Get
        Set(ByVal value As String)
            _HandAreaType = value
        End Set
    End Property

    Private Shared _HandAreaTypeTile As String
    Public Shared Property HandAreaTypeTile() As String
        Get
            If Not bInit Then Init()
            Return _HandAreaTypeTile
        End Get
        Set(ByVal value As String)
            _HandAreaTypeTile = value
        End Set
    End Property

    Private Shared _HandAreaTypeColor As String
    Public Shared Property HandAreaTypeColor() As String
        Get
            If Not bInit Then Init()
            Return _HandAreaTypeColor
        End Get
        Set(ByVal value As String)
            _HandAreaTypeColor = value
        End Set
    End Property

    Private Shared _HandAreaTypeFile As String
    Public Shared Property HandAreaTypeFile() As String
        Get
            If Not bInit Then Init()
            Return _HandAreaTypeFile
        End Get
        Set(ByVal value As String)
            _HandAreaTypeFile = value
        End Set
    End Property

    Private Shared _Twilight As String
    Public Shared Property Twilight() As String
        Get
            If Not bInit Then Init()
            Return _Twilight
        End Get
        Set(ByVal value As String)
            _Twilight = value
        End Set
    End Property

    Private Shared _Deck As String
    Public Shared Property Deck() As String
        Get
            If Not bInit Then Init()
            Return _Deck
        End Get
        Set(ByVal value As String)
            _Deck = value
        End Set
    End Property

    Private Shared _DiscardPile As String
    Public Shared Property DiscardPile() As String
        Get
            If Not bInit Then Init()
            Return _DiscardPile
        End Get
        Set(ByVal value As String)
            _DiscardPile = value
        End Set
    End Property

    Private Shared _DeadPile As String
    Public Shared Property DeadPile() As String
        Get
            If Not bInit Then Init()
            Return _DeadPile
        End Get
        Set(ByVal value As String)
            _DeadPile = value
        End Set
    End Property

    Private Shared _Wound As String
    Public Shared Property Wound() As String
        Get
            If Not bInit Then Init()
            Return _Wound
        End Get
        Set(ByVal value As String)
            _Wound = value
        End Set
    End Property

    Private Shared _Burden As String
    Public Shared Property Burden() As String
        Get
            If Not bInit Then Init()
            Return _Burden
        End Get
        Set(ByVal value As String)
            _Burden = value
        End Set
    End Property

    Private Shared _OppSite As String
    Public Shared Property OppSite() As String
        Get
            If Not bInit Then Init()
            Return _OppSite
        End Get
        Set(ByVal value As String)
            _OppSite = value
        End Set
    End Property

    Private Shared _MySite As String
    Public Shared Property MySite() As String
        Get
            If Not bInit Then Init()
            Return _MySite
        End Get
        Set(ByVal value As String)
            _MySite = value
        End Set
    End Property

    Private Shared _Welcome As String
    Public Shared Property Welcome() As String
        Get
            If Not bInit Then Init()
            Return _Welcome
        End Get
        Set(ByVal value As String)
            _Welcome = value
        End Set
    End Property

    Private Shared _CultureTokens As String
    Public Shared Property CultureTokens() As String
        Get
            If Not bInit Then Init()
            Return _CultureTokens
        End Get
        Set(ByVal value As String)
            _CultureTokens = value
        End Set
    End Property
    '3.1 - shortcuts
    Private Shared _F1 As String
    ''' <summary>
    ''' F1 to F4 and F6 to F9 are kept and saved as raw text with no checking; the class has no F5
    ''' entry.
    ''' </summary>
    Public Shared Property F1() As String
        Get
            If Not bInit Then Init()
            Return _F1
        End Get
        Set(ByVal value As String)
            _F1 = value
        End Set
    End Property
    Private Shared _F2 As String
    Public Shared Property F2() As String
        Get
            If Not bInit Then Init()
            Return _F2
        End Get
        Set(ByVal value As String)
            _F2 = value
        End Set
    End Property

    Private Shared _F3 As String
    Public Shared Property F3() As String
        Get
            If Not bInit Then Init()
            Return _F3
        End Get
        Set(ByVal value As String)
            _F3 = value
        End Set
    End Property
    Private Shared _F4 As String
    Public Shared Property F4() As String
        Get
            If Not bInit Then Init()
            Return _F4
        End Get
        Set(ByVal value As String)
            _F4 = value
        End Set
    End Property

    Private Shared _F6 As String
    Public Shared Property F6() As String
        Get
            If Not bInit Then Init()
            Return _F6
        End Get
        Set(ByVal value As String)
            _F6 = value
        End Set
    End Property

    Private Shared _F7 As String
    Public Shared Property F7() As String
        Get
            If Not bInit Then Init()
            Return _F7
        End Get
        Set(ByVal value As String)
            _F7 = value
        End Set
    End Property

    Private Shared _F8 As String
    Public Shared Property F8() As String
        Get
            If Not bInit Then Init()
            Return _F8
        End Get
        Set(ByVal value As String)
            _F8 = value
        End Set
    End Property
    Private Shared _F9 As String
    Public Shared Property F9() As String
        Get
            If Not bInit Then Init()
            Return _F9
        End Get
        Set(ByVal value As String)
            _F9 = value
        End Set
    End Property
    'chat
    Private Shared _chatFont As String
    ''' <summary>
    ''' Saved under the key "chatFont" exactly as spelled. SaveSetting compares keys with =, so the
    ''' spelling in SaveAllSettings must match the file.
    ''' </summary>
    Public Shared Property chatFont() As String
        Get
            If Not bInit Then Init()
            Return _chatFont
        End Get
        Set(ByVal value As String)
            _chatFont = value
        End Set
    End Property

    Private Shared _chatBackground As String
    Public Shared Property chatBackground() As String
        Get
            If Not bInit Then Init()
            Return _chatBackground
        End Get
        Set(ByVal value As String)
            _chatBackground = value
        End Set
    End Property

    Private Shared _DbPath As String
    ''' <summary>
    ''' Returns the absolute path built by GetFullPath in Init, not the relative text stored in the
    ''' file.
    ''' </summary>
    Public Shared Property DbPath() As String
        Get
            If Not bInit Then Init()
            Return _DbPath
        End Get
        Set(ByVal value As String)
            _DbPath = value
        End Set
    End Property
    ' Controls
    Private Shared _Schema As String
    ''' <summary>
    ''' Read from the key "SchemaPath" through GetFullPath; like the other path properties, it is
    ''' never saved back.
    ''' </summary>
    Public Shared Property SchemaPath() As String
        Get
            If Not bInit Then Init()
            Return _Schema
        End Get
        Set(ByVal value As String)
            _Schema = value
        End Set
    End Property
    Private Shared _Images As String
    ''' <summary>
    ''' Loaded from the key "ImagesPath", so the config key name differs from both this property and
    ''' its field.
    ''' </summary>
    Public Shared Property Images() As String
        Get
            If Not bInit Then Init()
            Return _Images
        End Get
        Set(ByVal value As String)
            _Images = value
        End Set
    End Property
    ' Backup and Restore
    Private Shared _LastSave As String
    ''' <summary>
    ''' Plain text round-tripped through the "LastSave" key; the class does not parse or validate
    ''' it.
    ''' </summary>
    Public Shared Property LastSave() As String
        Get
            If Not bInit Then Init()
            Return _LastSave
        End Get
        Set(ByVal value As String)
            _LastSave = value
        End Set
    End Property
    Private Shared _LastLoad As String
    Public Shared Property LastLoad() As String
        Get
            If Not bInit Then Init()
            Return _LastLoad
        End Get
        Set(ByVal value As String)
            _LastLoad = value
        End Set
    End Property

    ''' <summary>
    ''' Writes every non-path field back with one SaveSetting call per key, so the config file is
    ''' loaded and saved once for each key.
    ''' </summary>
    Public Shared Sub SaveAllSettings()
        ' Without this, a save before any getter would write fields that were never loaded over
        ' the values stored in the file.
        If Not bInit Then Init()
        Call SaveSetting("UserName", _UserName)

        Call SaveSetting("GraphicsChoice", _GraphicsChoice)
        Call SaveSetting("Skins", _Skins)
        Call SaveSetting("PlayingAreaType", _PlayingAreaType)
        Call SaveSetting("PlayingAreaTypeTile", _PlayingAreaTypeTile)
        Call SaveSetting("PlayingAreaTypeColor", _PlayingAreaTypeColor)
        Call SaveSetting("PlayingAreaTypeFile", _PlayingAreaTypeFile)
        Call SaveSetting("HandAreaType", _HandAreaType)
        Call SaveSetting("HandAreaTypeTile", _HandAreaTypeTile)
        Call SaveSetting("HandAreaTypeColor", _HandAreaTypeColor)
        Call SaveSetting("HandAreaTypeFile", _HandAreaTypeFile)

        Call SaveSetting("Twilight", _Twilight)
        Call SaveSetting("Deck", _Deck)
        Call SaveSetting("DeadPile", _DeadPile)
        Call SaveSetting("DiscardPile", _DiscardPile)
        Call SaveSetting("Wound", _Wound)
        Call SaveSetting("Burden", _Burden)
        Call SaveSetting("OppSite", _OppSite)
        Call SaveSetting("MySite", _MySite)
        Call SaveSetting("Welcome", _Welcome)

        Call SaveSetting("CultureTokens", _CultureTokens)
        '3.1
        Call SaveSetting("F1", _F1)
        Call SaveSetting("F2", _F2)
        Call SaveSetting("F3", _F3)
        Call SaveSetting("F4", _F4)
        Call SaveSetting("F6", _F6)
        Call SaveSetting("F7", _F7)
        Call SaveSetting("F8", _F8)
        Call SaveSetting("F9", _F9)

        Call SaveSetting("chatFont", _chatFont)
        Call SaveSetting("chatBackground", _chatBackground)
        Call SaveSetting("ipAddress", _ipAddress)

        Call SaveSetting("LastSave", _LastSave)
        Call SaveSetting("LastLoad", _LastLoad)
    End Sub

    ''' <summary>
    ''' Sets the value attribute of every add entry in appSettings whose key equals Setting.
    ''' Duplicate keys all get the value, because the loop never exits early. If no entry matches,
    ''' the file is saved unchanged, since no new entry is created.
    ''' </summary>
    Private Shared Sub SaveSetting(ByVal Setting As String, ByVal Value As String)
        Dim oXmlNode As Xml.XmlNode
        ' GetCallingAssembly returns the assembly of the method that called SaveSetting, here
        ' SaveAllSettings in this class's assembly. Its location names the config file.
        Dim oAssembly As System.Reflection.Assembly = _
        System.Reflection.Assembly.GetCallingAssembly()
        Dim oFileInfo As System.IO.FileInfo = GetConfigFileInfo(oAssembly)
        ' Change Node Value
        Dim oConfig As New Xml.XmlDocument()

        ' The file is re-read on each call, so changes saved by earlier SaveSetting calls in the
        ' same SaveAllSettings run are kept.
        oConfig.Load(oFileInfo.FullName)

        ' Each indexer returns the first child element with that name. The document needs a
        ' configuration element containing appSettings; otherwise there is Nothing to iterate and
        ' this line throws.
        For Each oXmlNode In oConfig("configuration")("appSettings")

            ' Skips comments, clear and remove elements, and any other non-add child of
            ' appSettings.
            If oXmlNode.Name = "add" Then
                ' Each add element must carry key and value attributes. GetNamedItem returns
                ' Nothing for a missing attribute, and reading Value on it throws.
                If oXmlNode.Attributes.GetNamedItem("key").Value = Setting Then
                    oXmlNode.Attributes.GetNamedItem("value").Value = Value
                End If
            End If
        Next

        ' Overwrites the file in place. Values cached by the configuration system are not
        ' refreshed, but the fields already hold the current values, so the file change matters to
        ' the next start.
        oConfig.Save(oFileInfo.FullName)
    End Sub
    Private Shared Function GetSetting(ByVal Setting As String) As String
        ' Converts the Object returned by the reader into a String; a null value becomes an empty
        ' string.
        GetSetting = Convert.ToString(appSettings.GetValue(Setting, GetType(String)))
    End Function
    ''' <summary>
    ''' Builds the path from the folder of the assembly holding this class. Path.Combine returns
    ''' RelPath unchanged when it is rooted, so an absolute path in the config is kept as is, and an
    ''' empty RelPath yields just the folder.
    ''' </summary>
    Private Shared Function GetFullPath(ByVal RelPath As String) As String
        ' Return a path relative to where the executable app is.
        GetFullPath = System.Reflection.Assembly.GetExecutingAssembly().Location
        GetFullPath = System.IO.Path.GetDirectoryName(GetFullPath)
        GetFullPath = System.IO.Path.Combine(GetFullPath, RelPath)
    End Function

    Private Shared Function GetConfigFileInfo( _
    ByVal poCallingAssembly As System.Reflection.Assembly) _
    As System.IO.FileInfo

        Dim strCallingAssemblyLocation As String
        Dim oFileInfo As System.IO.FileInfo

        strCallingAssemblyLocation = poCallingAssembly.Location
        ' Appends ".config" to the full file name: C:\Game\Game.exe gives C:\Game\Game.exe.config,
        ' the file .NET reads appSettings from for that executable. Existence is not checked here,
        ' so a missing file first fails when SaveSetting loads it.
        oFileInfo = New System.IO.FileInfo(strCallingAssemblyLocation & ".config")
        GetConfigFileInfo = oFileInfo
    End Function
End Class
