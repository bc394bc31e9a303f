' Draws a single header string in a theme font chosen by HeaderSize, using a GDI+ StringFormat
' derived from TextAlign and a brush that RecreateColors picks from the enabled and active-form
' state. Each setter that changes how the text looks stores its value and then calls
' RecreateBuffer. RecreateBuffer resets the layout rectangle to the current control size and
' invalidates, so OnPaint draws with the latest font, format and brush. The constructor must
' create stringFormat before TextAlign's mapping can take effect. It also starts the font at
' Header3 to match the HeaderSize default.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace Forms.Controls.Metro
<DefaultProperty("Text")>
<DefaultEvent("Click")>
<ToolboxItem(True)>
<XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroHeader")>
Partial Public Class MetroHeader : Inherits MetroBaseLabelControl
#Region "Private Constants"

    ''' <summary>
    ''' Shared by the TextAlign setter and OnPaint; it stays Nothing until the constructor creates
    ''' it, and the TextAlign setter checks for that.
    ''' </summary>
    Private stringFormat As StringFormat

    ''' <summary>
    ''' Area passed to DrawString; the constructor and RecreateBuffer replace it with a rectangle of
    ''' the full control size.
    ''' </summary>
    Private stringLayout As New RectangleF(0.0F, 0.0F, Me.Width - 1, Me.Height - 1)

#End Region

#Region "Private Fields"

    Private buffer As Bitmap

    Private bufferWidth As Integer

    Private bufferHeight As Integer

#End Region

    ''' <summary>
    ''' Backing value for HeaderSize; its default of Header3 matches the font the constructor sets,
    ''' so the two agree before any setter runs.
    ''' </summary>
    Private _headerSize As HeaderSizeFlag = HeaderSizeFlag.Header3

#Region "Public Enums"

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroHeader.HeaderSizeFlag")>
    Public Enum HeaderSizeFlag
        Header1
        Header2
        Header3
        Header4
    End Enum

#End Region

#Region "Painting Fields"

    ''' <summary>
    ''' Brush that OnPaint draws with; RecreateColors reassigns it from the active theme's brushes.
    ''' </summary>
    Private activeColorBrush As Brush

#End Region

#Region "Public Constructors"

    Public Sub New()
        InitializeComponent()
        ' UserPaint with double buffering makes OnPaint the only place text is drawn, and
        ' SupportsTransparentBackColor allows a transparent BackColor.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or
                 ControlStyles.SupportsTransparentBackColor, True)

        ' A new StringFormat has Near alignment on both axes, which matches the TopLeft default of
        ' TextAlign.
        stringFormat = New StringFormat

        stringLayout = New RectangleF(0.0F, 0.0F, Me.Width, Me.Height)

        Font = MetroBackend.ActiveTheme.Fonts.Header3

        activeColorBrush = MetroBackend.ActiveTheme.Brushes.Accent

        RecreateColors()
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Gets or sets the size of the header.
    ''' </summary>
    <Category("Apperance"),
 Description("Gets or sets the size of the header."),
 Browsable(True),
 DefaultValue(GetType(HeaderSizeFlag), "Header3")>
    Public Property HeaderSize As HeaderSizeFlag
        Get
            Return _headerSize
        End Get
        Set(value As HeaderSizeFlag)
            _headerSize = value

            ' Only the four enum members are handled; any other cast value is stored in
            ' _headerSize but keeps the previous font.
            Select Case _headerSize
                Case HeaderSizeFlag.Header1
                    Font = MetroBackend.ActiveTheme.Fonts.Header1
                Case HeaderSizeFlag.Header2
                    Font = MetroBackend.ActiveTheme.Fonts.Header2
                Case HeaderSizeFlag.Header3
                    Font = MetroBackend.ActiveTheme.Fonts.Header3
                Case HeaderSizeFlag.Header4
                    Font = MetroBackend.ActiveTheme.Fonts.Header4
            End Select

            RecreateBuffer()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the alignment of text in the label.
    ''' </summary>
    <Category("Apperance"),
 Description("Gets or sets the alignment of text in the label."),
 Browsable(True),
 DefaultValue(GetType(ContentAlignment), "TopLeft")>
    Public Overrides Property TextAlign As ContentAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(value As ContentAlignment)
            MyBase.TextAlign = value
            ' Mono's Label constructor sets TextAlign before this class's constructor has made the format.
            If stringFormat Is Nothing Then Exit Property

            ' The horizontal part of the ContentAlignment maps to Alignment and the vertical part
            ' to LineAlignment, each as Near, Center or Far; for example, MiddleRight gives
            ' Alignment Far and LineAlignment Center.
            Select Case value
                Case ContentAlignment.TopLeft
                    stringFormat.Alignment = StringAlignment.Near
                    stringFormat.LineAlignment = StringAlignment.Near
                Case ContentAlignment.TopCenter
                    stringFormat.Alignment = StringAlignment.Center
                    stringFormat.LineAlignment = StringAlignment.Near
                Case ContentAlignment.TopRight
                    stringFormat.Alignment = StringAlignment.Far
                    stringFormat.LineAlignment = StringAlignment.Near
                Case ContentAlignment.MiddleLeft
                    stringFormat.Alignment = StringAlignment.Near
                    stringFormat.LineAlignment = StringAlignment.Center
                Case ContentAlignment.MiddleCenter
                    stringFormat.Alignment = StringAlignment.Center
                    stringFormat.LineAlignment = StringAlignment.Center
                Case ContentAlignment.MiddleRight
                    stringFormat.Alignment = StringAlignment.Far
                    stringFormat.LineAlignment = StringAlignment.Center
                Case ContentAlignment.BottomLeft
                    stringFormat.Alignment = StringAlignment.Near
                    stringFormat.LineAlignment = StringAlignment.Far
                Case ContentAlignment.BottomCenter
                    stringFormat.Alignment = StringAlignment.Center
                    stringFormat.LineAlignment = StringAlignment.Far
                Case ContentAlignment.BottomRight
                    stringFormat.Alignment = StringAlignment.Far
                    stringFormat.LineAlignment = StringAlignment.Far
            End Select

            RecreateBuffer()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether the control can respond to user interaction.
    ''' </summary>
    <Category("Apperance"),
 Description("Gets or sets a value indicating whether the control can respond to user interaction."),
 Browsable(True),
 DefaultValue(True)>
    Public Overloads Property Enabled As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            ' Overloads hides the base property, so only calls made through a MetroHeader
            ' reference reach this setter and its repaint.
            MyBase.Enabled = value
            Invalidate()
        End Set
    End Property

#End Region

#Region "Public Functions"

    Public Overrides Sub RecreateColors()
        ' Precedence: a disabled control gets AccentDisabled. An enabled one gets Accent in the
        ' designer or when its metro form or parent form is active, and ControlGreyText otherwise.
        ' A disabled Parent then overrides any of these with AccentDisabled.
        If Enabled Then
            If Me.DesignMode OrElse
               (Not _metroForm Is Nothing AndAlso _metroForm.IsActive) OrElse
                  (Not ParentForm Is Nothing AndAlso Form.ActiveForm Is ParentForm) Then

                Me.activeColorBrush = MetroBackend.ActiveTheme.Brushes.Accent
            Else
                activeColorBrush = MetroBackend.ActiveTheme.Brushes.ControlGreyText
            End If
        Else
            activeColorBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled
        End If

        If (Not Me.Parent Is Nothing AndAlso Not Me.Parent.Enabled) Then
            activeColorBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled
        End If

        ' RecreateBuffer invalidates so the next paint uses the new brush; it runs before the base
        ' class does its own color work.
        RecreateBuffer()

        MyBase.RecreateColors()
    End Sub

#End Region

#Region "Protected Functions"

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        RecreateBuffer()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Draws only the text, aligned by stringFormat inside stringLayout, which spans the whole
        ' control so the alignment works against its full size.
        e.Graphics.DrawString(Text, Font, activeColorBrush, stringLayout, stringFormat)
    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Brings the stored size and the layout rectangle in line with the control's current size and
    ''' requests a repaint. It is called by OnResize, RecreateColors and the HeaderSize and
    ''' TextAlign setters; for a 200x40 control the text area becomes (0, 0, 200, 40).
    ''' </summary>
    Private Sub RecreateBuffer()
        bufferWidth = Me.Width
        bufferHeight = Me.Height

        stringLayout = New RectangleF(0.0F, 0.0F, bufferWidth, bufferHeight)

        Invalidate()
    End Sub

#End Region

End Class
End Namespace
