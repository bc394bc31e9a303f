' Holds a serializable set of theme settings for one kind of control, and that kind is identified
' by the Type stored in BaseType. Apply pushes these settings onto live controls by copying the
' base colors and background image onto any Windows Forms Control, and subclasses override it to
' add their own properties. CreateEditorInstance builds one preview control of BaseType on its
' first call and returns that same cached instance after that. The attributes control two things:
' what the property grid shows (category, display name, visibility) and how XML serialization
' writes each value.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls
    <Serializable>
    <XmlType("AppFramework.Theming.BaseControls.BaseControl")>
    Public Class BaseControl

        ''' <summary>
        ''' The control type these settings describe. CreateEditorInstance instantiates it through
        ''' Activator and casts the result, so the type needs a public parameterless constructor and
        ''' must derive from Control.
        ''' </summary>
        Dim _baseType As Type
        ''' <summary>
        ''' Stays "Common" unless the three-argument constructor supplies a category.
        ''' </summary>
        Dim _baseCategory As String = "Common"

#Region " Fields "
        ''' <summary>
        ''' Toolbox-style icon passed in by the constructor and exposed through the read-only
        ''' BaseImage.
        ''' </summary>
        Protected Friend _baseImage As Image
        ''' <summary>
        ''' Cache for CreateEditorInstance. It is Nothing until that method first runs, and every
        ''' later call reuses it.
        ''' </summary>
        Protected Friend _editorControlInstance As Control

        Private _name As String = ""
        ''' <summary>
        ''' Protected Friend because Origin is read-only, so subclass constructors set this field
        ''' directly; the separator settings set it to Custom.
        ''' </summary>
        Protected Friend _origin As BaseControl.Origins = Origins.None
        Private _group As String = "Global"
        Private _enabled As Boolean = True

#Region " Base Appearance "
        Private _BackColor As Color = SystemColors.Control
        Private _foreColor As Color = SystemColors.ControlText
        Private _backgroundImage As Image
        ''' <summary>
        ''' Has no initializer, so it starts at ImageLayout's zero value, None, which matches the
        ''' DefaultValue on BackgroundImageLayout.
        ''' </summary>
        Private _backgroundImageLayout As ImageLayout
        Private _supportsTransparency As Boolean = True
        ''' <summary>
        ''' Font family name kept as text. XmlSerializer omits the attribute while it still equals
        ''' the empty DefaultValue.
        ''' </summary>
        Private _font As String = ""
        Private _fontSize As Single = 8.0!
        Private _fontStyle As FontStyle = FontStyle.Regular
#End Region

#End Region

#Region " Constructors "
        ''' <summary>
        ''' Subclasses pass their control type and icon here. Only this overload replaces the
        ''' "Common" category.
        ''' </summary>
        Public Sub New(ByVal type As Type, ByVal image As Image, ByVal category As String)
            _baseType = type
            _baseImage = image
            _baseCategory = category
        End Sub
        Public Sub New(ByVal type As Type, ByVal image As Image)
            _baseType = type
            _baseImage = image
        End Sub
        Public Sub New(ByVal type As Type)
            _baseType = type
        End Sub
        ''' <summary>
        ''' Leaves BaseType and BaseImage as Nothing. XmlSerializer needs a parameterless
        ''' constructor to rebuild objects, and the pool's plain entry is created this way.
        ''' </summary>
        Public Sub New()
            _origin = Origins.None
        End Sub
#End Region

#Region " Appearance (Design) "
        ''' <summary>
        ''' Read/write, unlike BaseImage and BaseCategory, so a parameterless instance can be given
        ''' its type after construction.
        ''' </summary>
        <Category("(Design)")>
        <DefaultValue(GetType(Type), Nothing)>
        <Description("")>
        <Browsable(False)>
        Public Property BaseType() As Type
            Get
                Return Me._baseType
            End Get
            Set(ByVal value As Type)
                Me._baseType = value
            End Set
        End Property

        <Category("(Design)")>
        <DefaultValue(GetType(Image), Nothing)>
        <Description("")>
        <Browsable(False)>
        Public ReadOnly Property BaseImage() As Image
            Get
                Return Me._baseImage
            End Get
        End Property

        <Category("(Design)")>
        <DefaultValue("Common")>
        <Description("")>
        <Browsable(False)>
        Public ReadOnly Property BaseCategory() As String
            Get
                Return Me._baseCategory
            End Get
        End Property

        ''' <summary>
        ''' Filled only by CreateEditorInstance. It is excluded from XML, data-contract and Json.NET
        ''' serialization, so the preview control is never saved with a theme.
        ''' </summary>
        <Category("(Design)")>
        <DefaultValue("")>
        <DisplayName("Dummy Control")>
        <Description("Emulate a fully populated control. These settings are not persisted with the theme.")>
        <Browsable(True)>
        <XmlIgnore>
        <Runtime.Serialization.IgnoreDataMember>
        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property EditorControlInstance() As Control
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
        Public Property Name() As String
            Get
                Return Me._name
            End Get
            Set(ByVal value As String)
                Me._name = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only. The value always comes from _origin as set during construction.
        ''' </summary>
        <Category("(Design)")>
        <DefaultValue(GetType(BaseControl.Origins), "None")>
        <Description("")>
        <Browsable(False)>
        <XmlAttribute>
        Public ReadOnly Property Origin() As BaseControl.Origins
            Get
                Return Me._origin
            End Get
        End Property

        <Category("(Design)")>
        <DefaultValue("Global")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Group() As String
            Get
                Return Me._group
            End Get
            Set(ByVal value As String)
                Me._group = value
            End Set
        End Property

        <Category("(Design)")>
        <DefaultValue(True)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Enabled() As Boolean
            Get
                Return Me._enabled
            End Get
            Set(ByVal value As Boolean)
                Me._enabled = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore makes XmlSerializer skip BackColor, and ForeColor and BackgroundImage are
        ''' marked the same way.
        ''' </summary>
        <Category("Appearance (Base)")>
        <DefaultValue(GetType(Color), "Control")>
        <DisplayName("Color, Background")>
        <Description("")>
        <Browsable(True)>
        <XmlIgnore>
        Public Property BackColor() As Color
            Get
                Return Me._BackColor
            End Get
            Set(ByVal value As Color)
                Me._BackColor = value
            End Set
        End Property

        <Category("Appearance (Base)")>
        <DefaultValue(GetType(Color), "ControlText")>
        <DisplayName("Color, Foreground")>
        <Description("")>
        <Browsable(True)>
        <XmlIgnore>
        Public Property ForeColor() As Color
            Get
                Return Me._foreColor
            End Get
            Set(ByVal value As Color)
                Me._foreColor = value
            End Set
        End Property

        <Category("Appearance (Base)")>
        <DefaultValue(GetType(Image), Nothing)>
        <DisplayName("Background Image")>
        <Description("")>
        <Browsable(True)>
        <XmlIgnore>
        Public Property BackgroundImage() As Image
            Get
                Return Me._backgroundImage
            End Get
            Set(ByVal value As Image)
                Me._backgroundImage = value
            End Set
        End Property

        ''' <summary>
        ''' Has neither XmlIgnore nor XmlAttribute, so XmlSerializer writes it as a child element
        ''' rather than as an attribute.
        ''' </summary>
        <Category("Appearance (Base)")>
        <DefaultValue(GetType(ImageLayout), "None")>
        <DisplayName("Background Image Layout")>
        <Description("")>
        <Browsable(True)>
        Public Property BackgroundImageLayout() As ImageLayout
            Get
                Return Me._backgroundImageLayout
            End Get
            Set(ByVal value As ImageLayout)
                Me._backgroundImageLayout = value
            End Set
        End Property

        <Category("")>
        <DefaultValue(True)>
        <DisplayName("Supports Transparency")>
        <Description("")>
        <Browsable(False)>
        <XmlAttribute>
        Public Property SupportsTransparency() As Boolean
            Get
                Return Me._supportsTransparency
            End Get
            Set(ByVal value As Boolean)
                Me._supportsTransparency = value
            End Set
        End Property

        <Category("Appearance (Base)")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Font() As String
            Get
                Return Me._font
            End Get
            Set(ByVal value As String)
                Me._font = value
            End Set
        End Property

        <Category("Appearance (Base)")>
        <DefaultValue(8.0!)>
        <DisplayName("Font Size")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property FontSize() As Single
            Get
                Return Me._fontSize
            End Get
            Set(ByVal value As Single)
                Me._fontSize = value
            End Set
        End Property

        <Category("Appearance (Base)")>
        <DefaultValue(GetType(FontStyle), "Regular")>
        <DisplayName("Font Style")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property FontStyle() As FontStyle
            Get
                Return Me._fontStyle
            End Get
            Set(ByVal value As FontStyle)
                Me._fontStyle = value
            End Set
        End Property

#End Region

#Region " Methods "
        ''' <summary>
        ''' Tells which family a settings object belongs to. None is the plain base class, and
        ''' subclass constructors set WinForms or Custom through _origin.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum Origins As Integer
            None = 0
            WinForms = 1
            Custom = 2
        End Enum

        ''' <summary>
        ''' Returns the cached preview if one exists, so editorSize only has an effect on the first
        ''' call. Otherwise it creates a BaseType instance, labels it with the type name plus "
        ''' Preview", and gives it half the editor width while keeping the new control's own default
        ''' height. For example, an editor 601 wide gives a preview 300 wide, because the division
        ''' is integer division.
        ''' </summary>
        Public Overridable Function CreateEditorInstance(ByVal editorSize As Size) As Control
            If Me._editorControlInstance IsNot Nothing Then
                Return Me._editorControlInstance
            End If

            ' Activator rejects a null type, so this throws when BaseType is still Nothing. The
            ' cast throws if the created object is not a Control.
            Me._editorControlInstance = CType(Activator.CreateInstance(BaseType), Control)
            Me._editorControlInstance.Text = BaseType.Name + " Preview"
            Me._editorControlInstance.Size = New Size(editorSize.Width \ 2, Me._editorControlInstance.Size.Height)

            Return Me._editorControlInstance
        End Function

        ''' <summary>
        ''' Objects that are not Controls are ignored. Each value is written only when it differs
        ''' from the control's current one, so reapplying a theme causes no redundant setter calls.
        ''' </summary>
        Public Overridable Sub Apply(ByVal control As Object)
            If TypeOf control Is Control Then
                Dim c As Control = CType(control, Control)

                If Not c.BackColor = Me.BackColor Then c.BackColor = Me.BackColor
                If Not c.ForeColor = Me.ForeColor Then c.ForeColor = Me.ForeColor
                ' Compares image references, not pixels, so a different Image object with
                ' identical content is still assigned.
                If Not c.BackgroundImage Is Me.BackgroundImage Then c.BackgroundImage = Me.BackgroundImage
                If Not c.BackgroundImageLayout = Me.BackgroundImageLayout Then c.BackgroundImageLayout = Me.BackgroundImageLayout
            End If
        End Sub
#End Region

    End Class
End Namespace
