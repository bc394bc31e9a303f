' Provides a Windows Forms user-control base for editing the settings of one profile trigger,
' holding the ProfileTriggerData it edits and a modified flag. It paints the same bottom-right
' watermark as the plugin settings editor, and each watermark property change invalidates the
' control for a repaint. Overridable hooks for closing, trigger deselection, saving and settings
' loading have empty base bodies, so a derived editor overrides the ones it needs.
Imports System.ComponentModel
Imports System.Xml.Serialization

Imports FS.Plugins.Forms.Editors

Namespace Forms.Editors
<ToolboxItem(False)>
<XmlType("FS.Plugins.Forms.Editors.TriggerSettingsEditor")>
Partial Public Class TriggerSettingsEditor
    Inherits UserControl

    Public Property ParentTriggerData As ProfileTriggerData
    Public Property IsModified As Boolean

    ''' <summary>
    ''' The trigger data is stored only after InitializeComponent has built the child controls; the
    ''' parameterless constructor below doesn't assign it.
    ''' </summary>
    Public Sub New(ByVal parentTriggerData As ProfileTriggerData)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.ParentTriggerData = parentTriggerData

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
            Invalidate()
        End Set
    End Property
    Private _watermark As Image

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
            ' The image's right and bottom edges sit WatermarkOffset pixels in from the control's
            ' edges; e.g. width 150, image width 50 and offset X 10 put the left edge at 150-50-10
            ' = 90.
            e.Graphics.DrawImage(_watermark, Width - _watermark.Width - _watermarkOffset.X, Height - _watermark.Height - _watermarkOffset.Y, _watermark.Width, _watermark.Height)
        End If
        ' Drawing before the base call puts the watermark under anything Paint handlers draw.
        MyBase.OnPaint(e)
    End Sub

    Private Sub SettingsEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The base body ignores the closing notification; TriggerEditorClosingEventArgs carries the
    ''' sender and IsSave flag for overrides.
    ''' </summary>
    Public Overridable Sub Closing(sender As Object, e As TriggerEditorClosingEventArgs)

    End Sub


    Public Overridable Sub TriggerDeselected(sender As Object, e As TriggerDeselectedEventArgs)

    End Sub

    Public Overridable Sub SaveSettings()

    End Sub

    Public Overridable Sub SettingsLoaded()

    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("FS.Plugins.Forms.Editors.TriggerSettingsEditor.TriggerEditorClosingEventArgs")>
    Public Class TriggerEditorClosingEventArgs
        Inherits EventArgs

        Public Property Sender As Object
        Public Property IsSave As Boolean

        Public Sub New(ByVal sender As Object, ByVal isSave As Boolean)
            Me.Sender = sender
            Me.IsSave = isSave
        End Sub

        ''' <summary>
        ''' XML serialization needs this parameterless constructor; it leaves Sender as Nothing and
        ''' IsSave False.
        ''' </summary>
        Public Sub New()

        End Sub
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("FS.Plugins.Forms.Editors.TriggerSettingsEditor.TriggerDeselectedEventArgs")>
    Public Class TriggerDeselectedEventArgs
        Inherits EventArgs

        Public Sub New()
        End Sub
    End Class
End Class
End Namespace
