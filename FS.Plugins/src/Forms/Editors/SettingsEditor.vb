' Provides a Windows Forms user-control base for a plugin's settings page. It holds the owning
' plugin and a modified flag, and paints an optional watermark image in the bottom-right corner.
' It also exposes overridable hooks for closing, plugin selection and deselection, and settings
' loading, plus the event-argument classes passed to them. Setting Watermark or WatermarkOffset
' invalidates the control, so the next OnPaint redraws the image.
Imports System.ComponentModel
Imports System.Xml.Serialization

Imports FS.Plugins.Forms.Editors

Namespace Forms.Editors
<ToolboxItem(False)>
<XmlType("FS.Plugins.Forms.Editors.SettingsEditor")>
Partial Public Class SettingsEditor
    Inherits UserControl

    Public Property ParentPlugin As FS.Plugins.Interfaces.IPlugin
    Public Property IsModified As Boolean

    Public Sub New(ByVal parentPlugin As FS.Plugins.Interfaces.IPlugin)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.ParentPlugin = parentPlugin

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    <Category("")>
    <DefaultValue(GetType(Image))>
    <Description("")>
    <Browsable(True)>
    Public Property Watermark As Image
        Get
            Return _watermark
        End Get
        Set(ByVal value As Image)
            _watermark = value
            ' Invalidate queues a repaint so the new image shows at once; assigning Nothing
            ' removes the watermark on that repaint.
            Invalidate()
        End Set
    End Property
    Private _watermark As Image

    ''' <summary>
    ''' The "0,0" default matches the Point.Empty initializer below, so the designer treats a zero
    ''' offset as unchanged and doesn't serialize it.
    ''' </summary>
    <Category("")>
    <DefaultValue(GetType(Point), "0,0")>
    <Description("")>
    <Browsable(True)>
    Public Property WatermarkOffset As Point
        Get
            Return _watermarkOffset
        End Get
        Set(ByVal value As Point)
            _watermarkOffset = value
            Invalidate()
        End Set
    End Property
    Private _watermarkOffset As Point = Point.Empty

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If _watermark IsNot Nothing Then
            ' The image is drawn at its own size, inset from the control's bottom-right corner by
            ' the offset; e.g. a 200x100 control, a 32x16 image and an offset of (4,2) give x =
            ' 200-32-4 = 164 and y = 100-16-2 = 82.
            e.Graphics.DrawImage(_watermark, Width - _watermark.Width - _watermarkOffset.X, Height - _watermark.Height - _watermarkOffset.Y, _watermark.Width, _watermark.Height)
        End If
        ' The base call comes after the watermark, so handlers of the Paint event draw on top of
        ' it.
        MyBase.OnPaint(e)
    End Sub

    Private Sub SettingsEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    '''   Handle the closing event from this editor
    ''' </summary>
    Public Overridable Sub Closing(sender As Object, e As EditorClosingEventArgs)

    End Sub

    Public Overridable Sub PluginDeselected(ByVal sender As Object, ByVal e As PluginDeselectedEventArgs)

    End Sub

    Public Overridable Sub PluginSelected(sender As Object, e As PluginSelectedEventArgs)

    End Sub

    Public Overridable Sub SettingsLoaded()

    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("FS.Plugins.Forms.Editors.SettingsEditor.EditorClosingEventArgs")>
    Public Class EditorClosingEventArgs
        Inherits EventArgs

        Public Property Sender As Object
        Public Property IsSave As Boolean

        Public Sub New(ByVal sender As Object, ByVal isSave As Boolean)
            Me.Sender = sender
            Me.IsSave = isSave
        End Sub

        ''' <summary>
        ''' XML serialization needs a public parameterless constructor; this one leaves Sender as
        ''' Nothing and IsSave False.
        ''' </summary>
        Public Sub New()

        End Sub
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("FS.Plugins.Forms.Editors.SettingsEditor.PluginSelectedEventArgs")>
    Public Class PluginSelectedEventArgs
        Inherits EventArgs

        Public Sub New()

        End Sub
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("FS.Plugins.Forms.Editors.SettingsEditor.PluginDeselectedEventArgs")>
    Public Class PluginDeselectedEventArgs
        Inherits EventArgs

        Public Sub New()

        End Sub
    End Class
End Class
End Namespace
