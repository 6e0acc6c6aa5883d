' Declares the state of a settings user control: designer controls grouped into skin, category and
' customization panels, references to the play area, twilight and chat components, skin folder
' constants, color tables and image-name arrays. The constructor calls InitializeComponent, and
' Dispose releases the components container before handing off to the base control.
Imports System.Windows.Forms
Imports System.drawing

Partial Public Class DisplaySettings
    Inherits UserControl

    ''' <summary>
    ''' Because these are WithEvents, any Handles clauses on them stay attached when a field is
    ''' reassigned, moving to the new control.
    ''' </summary>
    Friend WithEvents grpSkins As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSkinWraith As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSkinSauron As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSkinShire As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSkinGondor As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSkinRohan As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSkinElven As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSkinOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents grpCategory As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCatCustom As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCatSkins As System.Windows.Forms.RadioButton
    Friend WithEvents grpCustomize As System.Windows.Forms.GroupBox
    Friend WithEvents grpCustBackground As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCustPlayAreaTile As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCustomPlayAreaColor As System.Windows.Forms.RadioButton
    Friend WithEvents cboPlayAreaTile As System.Windows.Forms.ComboBox
    Friend WithEvents cboPlayAreaColor As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlayAreaFile As System.Windows.Forms.TextBox
    Friend WithEvents btnPlayAreaFile As System.Windows.Forms.Button
    Friend WithEvents grpCustomHand As System.Windows.Forms.GroupBox
    Friend WithEvents btnHandFile As System.Windows.Forms.Button
    Friend WithEvents txtHandFile As System.Windows.Forms.TextBox
    Friend WithEvents cboHandColor As System.Windows.Forms.ComboBox
    Friend WithEvents cboHandTile As System.Windows.Forms.ComboBox
    Friend WithEvents rdoCustHandFile As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCustHandColor As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCustHandTile As System.Windows.Forms.RadioButton
    Friend WithEvents pnlChooseSkin As System.Windows.Forms.Panel
    Friend WithEvents pnlChoose As System.Windows.Forms.Panel
    Friend WithEvents pnlCustomize As System.Windows.Forms.Panel
    Friend WithEvents pnlMainChoice As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' These have no initializer, so each stays Nothing until assigned.
    ''' </summary>
    Private PlayMat As PlayArea
    Private TwilightPanel As TwilightManager
    Private ChatControlPanel As ChatControl

    Private Const imagesDir As String = "images"
    ''' <summary>
    ''' Each skin subfolder constant begins and ends with a slash.
    ''' </summary>
    Private Const backgroundsDir As String = "/Skins/backgrounds/"
    Private Const handsDir As String = "/Skins/hands/"
    Private Const twilightsDir As String = "/Skins/twilights/"
    ''' <summary>
    ''' Both color tables have an upper bound of 100, so each holds 101 entries, indices 0 to 100.
    ''' </summary>
    Private colorArray(100) As System.Drawing.Color
    Private colorName(100) As String

    Private _ImagePath As String
    Private _ImageName As String
    ''' <summary>
    ''' The bounds of 50 and 8 give 51 and 9 slots, because VB array bounds are inclusive.
    ''' </summary>
    Private backImages(50) As String
    Private handImages(50) As String
    Private twilightImages(8) As String

    ''' <summary>
    ''' A Boolean field starts out False.
    ''' </summary>
    Private nochange As Boolean

    'skin colors for skins panel
    ' Every skin tint also appears in colorArray, for example White at 8, Khaki at 41 and
    ' PaleTurquoise at 64.
    Private SkinColorOriginal As Color = Color.White, SkinColorElven As Color = Color.PaleTurquoise, SkinColorRohan As Color = Color.PowderBlue,
        SkinColorGondor As Color = Color.Thistle, SkinColorShire As Color = Color.Khaki, SkinColorSauron As Color = Color.BurlyWood,
        SkinColorWraith As Color = Color.MistyRose

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The field initializer creates this table at construction, so it is never Nothing afterwards.
    ''' </summary>
    Private _htImageText As New Hashtable()

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, where disposing is True,
        ' and not when a finalizer calls this.
        If disposing Then
            ' The Nothing check stops a null dereference if components was never assigned.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the control's own resources are released in every
        ' case.
        MyBase.Dispose(disposing)
    End Sub
End Class
