''' <summary>
''' Menu entry that also carries the identifier of a game site, so a click can tell which site was
''' chosen.
''' </summary>
Public Class siteMenuItem : Inherits MenuItem

    'Overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stays Nothing until set; any value is stored as given, with no check.
    ''' </summary>
    Private _SiteID As String
#Region "Properties"
    Public Property SiteID() As String
        Get
            Return _SiteID
        End Get
        Set(ByVal Value As String)
            _SiteID = Value
        End Set
    End Property
#End Region

End Class
