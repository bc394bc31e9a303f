' Describes the themable settings for one kind of Windows Forms control: the control type it
' targets, a toolbox image, a category, and appearance values such as colors, background image and
' font. Subclasses pass their target type and image to a constructor, set the protected origin
' field, and override Apply to copy extra properties after the base copies colors and background
' onto a live control. CreateEditorInstance builds and caches one preview instance of the target
' type, which EditorControlInstance exposes but the XML, data contract and JSON serializers skip.
' The ShouldSerialize methods let the property grid and XmlSerializer leave out values still at
' their defaults.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace AppFramework.Theming.BaseControls
    <Serializable>
    <XmlType("VellaZa.AppFramework.Theming.BaseControls.BaseControl")>
    Public Class BaseControl

        ''' <summary>
        ''' BaseCategory keeps its "Common" initializer when the two shorter constructors are used,
        ''' since only this one assigns it.
        ''' </summary>
        Public Sub New(type As Type, image As Image, category As String)
            Me._BaseType = type
            Me._baseImage = image
            Me._BaseCategory = category
        End Sub

        Public Sub New(type As Type, image As Image)
            Me._BaseType = type
            Me._baseImage = image
        End Sub

        Public Sub New(type As Type)
            Me._BaseType = type
        End Sub

        ''' <summary>
        ''' XmlSerializer needs this parameterless form, and ControlPool uses it too. BaseType stays
        ''' Nothing here, so CreateEditorInstance cannot build a preview from such an instance.
        ''' </summary>
        Public Sub New()
            Me._origin = OriginFlag.None
        End Sub

        <Category("(Design)")>
        <Description("")>
        <Browsable(False)>
        Public Property BaseType As Type

        <Browsable(False)>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Function ShouldSerializeBaseType() As Boolean
            Return BaseType IsNot Nothing
        End Function

        <Category("(Design)")>
        <Description("")>
        <Browsable(False)>
        Public ReadOnly Property BaseImage As Image
            Get
                Return Me._baseImage
            End Get
        End Property

        <Browsable(False)>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Function ShouldSerializeBaseImage() As Boolean
            Return Me._baseImage IsNot Nothing
        End Function

        <Category("(Design)")>
        <DefaultValue("Common")>
        <Description("")>
        <Browsable(False)>
        Public ReadOnly Property BaseCategory As String = "Common"

        <Category("(Design)")>
        <DefaultValue("")>
        <DisplayName("Dummy Control")>
        <Description("Emulate a fully populated control. These settings are not persisted with the theme.")>
        <Browsable(True)>
        <XmlIgnore>
        <IgnoreDataMember>
        <JsonIgnore>
        Public ReadOnly Property EditorControlInstance As Control
            Get
                Return Me._editorControlInstance
            End Get
        End Property

        <Category("(Design)")>
        <DefaultValue("")>
        <ParenthesizePropertyName(True)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Name As String

        <Category("(Design)")>
        <DefaultValue(GetType(OriginFlag), "None")>
        <Description("")>
        <Browsable(False)>
        <XmlAttribute>
        Public ReadOnly Property Origin As OriginFlag
            Get
                Return Me._origin
            End Get
        End Property

        <Category("(Design)")>
        <DefaultValue("Global")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Group As String = "Global"

        <Category("(Design)")>
        <DefaultValue(True)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Enabled As Boolean = True

        <Category("Appearance (Base)")>
        <Browsable(True)>
        <DisplayName("Color, Background")>
        <Description("")>
        <XmlAttribute>
        Public Property BackColor As Color = SystemColors.Control

        <Browsable(False)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Public Function ShouldSerializeBackColor() As Boolean
            ' Compares by ARGB value, not by color name. Button's Color.Transparent has a
            ' different value from SystemColors.Control, so it is written; a plain Color equal to
            ' the current Control color is not.
            Return Not Me._BackColor.ToArgb.Equals(SystemColors.Control.ToArgb)
        End Function

        <Category("Appearance (Base)")>
        <Browsable(True)>
        <DisplayName("Color, Foreground")>
        <Description("")>
        <XmlAttribute>
        Public Property ForeColor As Color = SystemColors.ControlText

        <Browsable(False)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Public Function ShouldSerializeForeColor() As Boolean
            Return Not Me._ForeColor.ToArgb.Equals(SystemColors.ControlText.ToArgb)
        End Function

        <Category("Appearance (Base)")>
        <DisplayName("Background Image")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property BackgroundImage As Image

        <Browsable(False)>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Function ShouldSerializeBackgroundImage() As Boolean
            Return Me._BackgroundImage IsNot Nothing
        End Function

        <Category("Appearance (Base)")>
        <DefaultValue(GetType(ImageLayout), "None")>
        <DisplayName("Background Image Layout")>
        <Description("")>
        <Browsable(True)>
        Public Property BackgroundImageLayout As ImageLayout

        <Category("")>
        <DefaultValue(True)>
        <DisplayName("Supports Transparency")>
        <Description("")>
        <Browsable(False)>
        <XmlAttribute>
        Public Property SupportsTransparency As Boolean = True

        <Category("Appearance (Base)")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Font As String

        <Category("Appearance (Base)")>
        <DefaultValue(8.0F)>
        <DisplayName("Font Size")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property FontSize As Single = 8

        <Category("Appearance (Base)")>
        <DefaultValue(GetType(FontStyle), "Regular")>
        <DisplayName("Font Style")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property FontStyle As FontStyle = FontStyle.Regular

        ''' <summary>
        ''' Lazily creates one preview control, and later calls return the cached one without
        ''' looking at editorSize. BaseType must have a public parameterless constructor and derive
        ''' from Control; otherwise Activator.CreateInstance or the CType cast throws.
        ''' </summary>
        Public Overridable Function CreateEditorInstance(editorSize As Size) As Control
            If Me._editorControlInstance IsNot Nothing Then
                Return Me._editorControlInstance
            Else
                Me._editorControlInstance = CType(Activator.CreateInstance(Me.BaseType), Control)
                Me._editorControlInstance.Text = String.Format("{0} Preview", Me.BaseType.Name)
                ' Uses half the editor width and keeps the control's own default height. With
                ' integer division, an editor 601 pixels wide gives 601 \ 2 = 300.
                Me._editorControlInstance.Size = New Size(editorSize.Width \ 2, Me._editorControlInstance.Size.Height)
                Return Me._editorControlInstance
            End If
        End Function

        ''' <summary>
        ''' Arguments that are not Controls are ignored. Only the two colors, the background image
        ''' and its layout are copied here; subclasses copy their own properties after calling this.
        ''' </summary>
        Public Overridable Sub Apply(control As Object)
            If TypeOf control Is Control Then

                Dim axControl As Control = CType(control, Control)

                ' Each property is assigned only when it differs, so the live control gets no
                ' redundant set. Colors compare by ARGB, so a matching value under another name is
                ' left alone.
                If Not axControl.BackColor.ToArgb.Equals(Me.BackColor.ToArgb) Then
                    axControl.BackColor = Me.BackColor
                End If

                If Not axControl.ForeColor.ToArgb.Equals(Me.ForeColor.ToArgb) Then
                    axControl.ForeColor = Me.ForeColor
                End If

                ' Images compare by reference, so a different Image object is assigned even if it
                ' looks identical.
                If axControl.BackgroundImage IsNot Me.BackgroundImage Then
                    axControl.BackgroundImage = Me.BackgroundImage
                End If

                If Not Me.BackgroundImageLayout = axControl.BackgroundImageLayout Then
                    axControl.BackgroundImageLayout = Me.BackgroundImageLayout
                End If
            End If
        End Sub

        ''' <summary>
        ''' Records where a descriptor's target type comes from. The parameterless constructor and
        ''' the field default leave it at None, and the WinForms subclasses set WinForms.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.AppFramework.Theming.BaseControls.BaseControl.OriginFlag")>
        Public Enum OriginFlag
            None
            WinForms
            Custom
        End Enum

        Protected Friend _baseImage As Image

        ''' <summary>
        ''' Preview cache filled by CreateEditorInstance. Overrides such as the RichTextBox one
        ''' resize it after the base call.
        ''' </summary>
        Protected Friend _editorControlInstance As Control

        ''' <summary>
        ''' Subclass constructors overwrite this after the base constructor has run.
        ''' </summary>
        Protected Friend _origin As OriginFlag = OriginFlag.None
    End Class
End Namespace
