' Draws a Windows Forms separator line, optionally preceded by a caption, in either horizontal or
' vertical orientation. The appearance properties only store their value, rebuild any pen they
' own, and call Invalidate, so all drawing happens later in OnPaint. OnPaint picks a text routine
' and a separator routine from the resolved orientation held in the alignment field. The text
' routine reports through ByRef arguments where the caption ended, so the line can start after it.
' While SeparatorAlignment is Auto, orientation is resolved from the control's size at
' construction and on every resize.
Imports System.ComponentModel
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports FW.ExtensionMethods
Imports System.Xml.Serialization

Namespace Forms.Controls
<ToolboxBitmap(GetType(Separator), "Separator.bmp")>
<DefaultProperty("Text")>
<DefaultEvent("Click")>
<XmlType("VellaZa.Framework.Forms.Controls.Separator")>
Public Class Separator : Inherits UserControl
#Region "Component Designer generated code"

    Public Sub New()
        ' This call is required by the Component Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor,
            True)
        UpdateStyles()

        ' WinForms accepts Color.Transparent as a back color only after
        ' SupportsTransparentBackColor is enabled, so this must follow the SetStyle call above.
        BackColor = Color.Transparent
        ' Resolved last, from the default 260 by 15 size, which yields Horizontal.
        DetermineSeparatorOrientation()
    End Sub

#End Region
    Private _bitmap As Bitmap, _bitmapWidth As Integer, _bitmapHeight As Integer
    Private _text As String = ""
    Private _textAlign As TextAlignmentFlag = TextAlignmentFlag.Left
    Private _foreColor As Color = SystemColors.ControlText
    ''' <summary>
    ''' The pen fields start as shared SystemPens instances. Each setter disposes the old pen only
    ''' when it is not that shared default, because system pens belong to the framework and must not
    ''' be disposed.
    ''' </summary>
    Private _foreColorPen As Pen = SystemPens.ControlText
    Private _disabledForeColor As Color = SystemColors.GrayText
    Private _disabledForeColorPen As Pen = SystemPens.ActiveBorder
    ''' <summary>
    ''' The orientation used for painting, always Horizontal or Vertical after construction, while
    ''' _separatorAlignment keeps the user's choice, which may be Auto.
    ''' </summary>
    Private alignment As AlignmentFlag
    Private _separatorAlignment As AlignmentFlag = AlignmentFlag.Auto
    Private _separatorStyle As StyleFlag = StyleFlag.System
    Private _separatorCustomColor As Color = SystemColors.ActiveCaption
    Private _separatorCustomColorPen As Pen = SystemPens.ActiveCaption

    ''' <summary>
    ''' Wider than tall, so a freshly dropped control resolves to Horizontal under Auto.
    ''' </summary>
    Protected Overrides ReadOnly Property DefaultSize As Size
        Get
            Return New Size(260, 15)
        End Get
    End Property

    ''' <summary>
    ''' With an explicit SeparatorAlignment this call changes nothing, so the orientation stays
    ''' fixed across resizes.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        DetermineSeparatorOrientation()
    End Sub

    ''' <summary>
    ''' xPos and yPos start at 0, lineWidth at the full width and textSize empty, and the text
    ''' routine overwrites them by reference. For example, a caption measuring 40 by 13 on a
    ''' 260-wide control gives xPos 40, yPos 13 \ 2 + 1 = 7 and lineWidth 220, so the line runs from
    ''' x 40 to 260 at y 7. With no caption it runs from 0 to Width along y 0.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim xPos As Int32, yPos As Int32, lineWidth As Int32 = Width, textSize As Size
        If alignment = AlignmentFlag.Horizontal Then
            DrawHorizontalText(e, textSize, xPos, yPos, lineWidth)
            DrawHorizontalSeparator(e, textSize, xPos, yPos, lineWidth)
        Else
            DrawVerticalText(e, textSize, xPos, yPos, lineWidth)
            DrawVerticalSeparator(e, textSize, xPos, yPos, lineWidth)
        End If
        ' Base painting raises the Paint event after the custom drawing, so handlers draw on top
        ' of the separator.
        MyBase.OnPaint(e)
    End Sub

    <Category("Appearance")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <Bindable(True)>
    Public Overrides Property Text As String
        Get
            Return _text
        End Get
        Set(value As String)
            ' The getter returns this field rather than the base Text storage, so the caption
            ' shown is always this value.
            _text = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(TextAlignmentFlag), "Left")>
    Public Property TextAlign As TextAlignmentFlag
        Get
            Return _textAlign
        End Get
        Set(Value As TextAlignmentFlag)
            _textAlign = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <DefaultValue(GetType(Color), "ControlText")>
    <Description("")>
    <Browsable(True)>
    Public Overrides Property ForeColor As Color
        Get
            Return _foreColor
        End Get
        Set(value As Color)
            _foreColor = value
            If _foreColorPen IsNot SystemPens.ControlText Then _foreColorPen.Dispose()
            _foreColorPen = New Pen(_foreColor, 1)
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(SystemColors), "ActiveBorder")>
    Public Property DisabledForeColor As Color
        Get
            Return _disabledForeColor
        End Get
        Set(value As Color)
            _disabledForeColor = value
            If _disabledForeColorPen IsNot SystemPens.ActiveBorder Then _disabledForeColorPen.Dispose()
            _disabledForeColorPen = New Pen(_disabledForeColor, 1)
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <DefaultValue(GetType(AlignmentFlag), "Auto")>
    <Description("")>
    <Browsable(True)>
    Public Property SeparatorAlignment As AlignmentFlag
        Get
            Return _separatorAlignment
        End Get
        Set(value As AlignmentFlag)
            _separatorAlignment = value
            ' Auto hands the choice to DetermineSeparatorOrientation, while an explicit value is
            ' copied straight into alignment. Because DetermineSeparatorOrientation acts only
            ' under Auto, later resizes keep an explicit choice.
            Select Case _separatorAlignment
                Case AlignmentFlag.Auto
                    DetermineSeparatorOrientation()
                Case AlignmentFlag.Horizontal
                    alignment = AlignmentFlag.Horizontal
                Case AlignmentFlag.Vertical
                    alignment = AlignmentFlag.Vertical
            End Select
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <DefaultValue(GetType(StyleFlag), "System")>
    <Description("")>
    <Browsable(True)>
    Public Property SeparatorStyle As StyleFlag
        Get
            Return _separatorStyle
        End Get
        Set(value As StyleFlag)
            _separatorStyle = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <DefaultValue(GetType(Color), "ActiveCaption")>
    <Description("")>
    <Browsable(True)>
    Public Property SeparatorCustomColor() As Color
        Get
            Return _separatorCustomColor
        End Get
        Set(value As Color)
            _separatorCustomColor = value
            If _separatorCustomColorPen IsNot SystemPens.ActiveCaption Then _separatorCustomColorPen.Dispose()
            ' This pen uses the Pen constructor's default width, which is also one pixel.
            _separatorCustomColorPen = New Pen(_separatorCustomColor)
            Invalidate()
        End Set
    End Property

    <XmlType("VellaZa.Framework.Forms.Controls.Separator.TextAlignmentFlag")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum TextAlignmentFlag
        ''' <summary>
        ''' Hide still lets the caption be measured, so the separator keeps its offset and leaves
        ''' blank space where the text would be.
        ''' </summary>
        Hide
        Left
        Right
    End Enum

    <XmlType("VellaZa.Framework.Forms.Controls.Separator.AlignmentFlag")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum AlignmentFlag
        Auto
        Horizontal
        Vertical
    End Enum

    <XmlType("VellaZa.Framework.Forms.Controls.Separator.StyleFlag")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum StyleFlag
        System
        SystemGradientHorizontal
        Custom
        GradientHorizontal

        ''' <summary>
        ''' Header styles place the line just below the caption's height instead of beside the
        ''' caption.
        ''' </summary>
        HeaderSystem
        HeaderCustom
        HeaderEtched
        HeaderFlat
        HeaderGradientVertical
        HeaderGradientHorizontal

        Etched
        Flat
        Raised
    End Enum

    ''' <summary>
    ''' The comparison is strict, so a square control resolves to Vertical: 15 by 15 is Vertical and
    ''' 16 by 15 is Horizontal.
    ''' </summary>
    Private Sub DetermineSeparatorOrientation()
        If _separatorAlignment = AlignmentFlag.Auto Then
            alignment = If(Width > Height, AlignmentFlag.Horizontal, AlignmentFlag.Vertical)
        End If
    End Sub

    ''' <summary>
    ''' Returns early on an empty caption, leaving OnPaint's defaults untouched. Otherwise the
    ''' offsets come from the measured size whether or not the caption is actually drawn.
    ''' </summary>
    Private Sub DrawHorizontalText(e As PaintEventArgs, ByRef textSize As Size, ByRef xPos As Int32, ByRef yPos As Int32, ByRef lineWidth As Int32)
        If _text.IsEmpty(True) Then
            Exit Sub
        End If
        ' Styles built on system colors draw the caption in the HotTrack system color, and all
        ' other styles use ForeColor. A disabled control uses DisabledForeColor in either case.
        Dim _color As Color = If(_separatorStyle = StyleFlag.System OrElse
                                 _separatorStyle = StyleFlag.HeaderSystem OrElse
                                 _separatorStyle = StyleFlag.SystemGradientHorizontal,
                             SystemColors.HotTrack,
                             ForeColor)
        textSize = TextRenderer.MeasureText(e.Graphics, _text, Font)
        Dim loc As Point
        If _textAlign = TextAlignmentFlag.Left Then
            loc = Point.Empty
        ElseIf _textAlign = TextAlignmentFlag.Right Then
            loc = New Point(_bitmapWidth - 100, 0)
        End If
        If _textAlign <> TextAlignmentFlag.Hide Then _
            TextRenderer.DrawText(e.Graphics, _text, Font, loc,
                              If(Enabled, _color, _disabledForeColor))
        xPos = textSize.Width
        ' Integer division puts the line at half the caption's height plus one pixel, so a
        ' 13-pixel caption gives 6 + 1 = 7.
        yPos = textSize.Height \ 2 + 1
        lineWidth = Width - xPos
    End Sub

    ''' <summary>
    ''' Leaves the ByRef arguments unchanged, so a vertical separator always starts at the control's
    ''' top-left corner.
    ''' </summary>
    Private Sub DrawVerticalText(e As PaintEventArgs, ByRef textSize As Size, ByRef xPos As Int32, ByRef yPos As Int32, ByRef lineWidth As Int32)
        If _text.IsEmpty(True) Then
            Exit Sub
        End If
        'drawing text with a vertical line is not implemented
    End Sub

    ''' <summary>
    ''' Plain styles use the offsets from DrawHorizontalText, while header styles work only from the
    ''' caption's measured height.
    ''' </summary>
    Private Sub DrawHorizontalSeparator(ByVal e As PaintEventArgs, textSize As Size, ByVal xPos As Int32, ByVal yPos As Int32, ByVal lineWidth As Int32)
        Select Case _separatorStyle
            Case StyleFlag.Custom
                e.Graphics.DrawLine(_separatorCustomColorPen, xPos, yPos, xPos + lineWidth, yPos)

            Case StyleFlag.System
                ' Only this style switches to the disabled pen when the control is disabled; the
                ' other styles draw the same either way.
                e.Graphics.DrawLine(If(Enabled, SystemPens.ActiveCaption, _disabledForeColorPen), xPos, yPos, xPos + lineWidth, yPos)

            Case StyleFlag.Etched
                ' A 2-pixel-high box drawn with only its top side gives the two-tone etched line;
                ' Flat uses a 1-pixel box.
                ControlPaint.DrawBorder3D(e.Graphics, xPos, yPos, lineWidth, 2, Border3DStyle.Etched, Border3DSide.Top)

            Case StyleFlag.Flat
                ControlPaint.DrawBorder3D(e.Graphics, xPos, yPos, lineWidth, 1, Border3DStyle.Flat, Border3DSide.Top)

            Case StyleFlag.Raised
                ControlPaint.DrawBorder3D(e.Graphics, xPos, yPos, lineWidth, 2, Border3DStyle.Raised, Border3DSide.Top)

            Case StyleFlag.HeaderCustom
                ' Header styles ignore xPos and yPos. They draw one pixel below the caption
                ' height, starting near the left edge and spanning the control's width.
                e.Graphics.DrawLine(_separatorCustomColorPen, 3, textSize.Height + 1, Width, textSize.Height + 1)

            Case StyleFlag.HeaderSystem
                e.Graphics.DrawLine(SystemPens.ActiveCaption, 3, textSize.Height + 1, Width, textSize.Height + 1)

            Case StyleFlag.HeaderEtched
                ControlPaint.DrawBorder3D(e.Graphics, 3, textSize.Height + 1, Width, textSize.Height + 1, Border3DStyle.Etched, Border3DSide.Top)

            Case StyleFlag.HeaderFlat
                ControlPaint.DrawBorder3D(e.Graphics, 3, textSize.Height + 1, Width, textSize.Height + 1, Border3DStyle.Flat, Border3DSide.Top)

            Case StyleFlag.HeaderGradientHorizontal
                ' Painting is skipped when the clip area is empty. Otherwise the fill fades from
                ' SeparatorCustomColor on the left to BackColor across a brush as wide as the
                ' control.
                If e.ClipRectangle.Width > 0 AndAlso e.ClipRectangle.Height > 0 Then
                    Using brush As New LinearGradientBrush(New Rectangle(0, 0, Width, 1), Me._separatorCustomColor, Me.BackColor, LinearGradientMode.Horizontal)
                        e.Graphics.FillRectangle(brush, 2, textSize.Height + 1, Width, 1)
                    End Using
                End If

            Case StyleFlag.HeaderGradientVertical
                ' The height guard keeps the brush rectangle at least one pixel high. With Height
                ' 40 and a 13-pixel caption, the brush covers y 13 for 28 pixels and the fill
                ' covers y 14 for 27 pixels.
                If e.ClipRectangle.Width > 0 AndAlso e.ClipRectangle.Height > 0 AndAlso Height >= textSize.Height Then
                    ' The brush starts at the caption's height and fades downward over the
                    ' remaining height of the control.
                    Using brush As New LinearGradientBrush(New Rectangle(0, textSize.Height, Width, Height - textSize.Height + 1), Me._separatorCustomColor, Me.BackColor, LinearGradientMode.Vertical)
                        e.Graphics.FillRectangle(brush, 2, textSize.Height + 1, Width, Height - textSize.Height)
                    End Using
                End If

            ' Both styles share this fill, whose start color is SeparatorCustomColor even for
            ' SystemGradientHorizontal. The brush begins at x 0, so with a 40-pixel caption the
            ' visible line starts partway into the fade.
            Case StyleFlag.SystemGradientHorizontal, StyleFlag.GradientHorizontal
                If e.ClipRectangle.Width > 0 AndAlso e.ClipRectangle.Height > 0 Then
                    Using brush As New LinearGradientBrush(New Rectangle(0, 0, xPos + lineWidth, 1), Me._separatorCustomColor, Me.BackColor, LinearGradientMode.Horizontal)
                        e.Graphics.FillRectangle(brush, xPos, yPos, xPos + lineWidth, 1)
                    End Using
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Header and gradient styles have no case here, so in vertical orientation they draw nothing.
    ''' The line sits at x = xPos, which is 0 because the vertical text step never changes it.
    ''' </summary>
    Private Sub DrawVerticalSeparator(ByVal e As PaintEventArgs, textSize As Size, ByVal xPos As Int32, ByVal yPos As Int32, ByVal lineHeight As Int32)
        ' The length passed in is replaced, so a vertical line always runs to the bottom of the
        ' control.
        lineHeight = Height
        Select Case _separatorStyle
            Case StyleFlag.Custom
                e.Graphics.DrawLine(_separatorCustomColorPen, xPos, yPos, xPos, lineHeight)

            Case StyleFlag.System
                e.Graphics.DrawLine(SystemPens.ActiveCaption, xPos, yPos, xPos, lineHeight)

            Case StyleFlag.Etched
                ' Etched draws the right side of a 2-pixel-wide box, while Flat and Raised draw
                ' its left side.
                ControlPaint.DrawBorder3D(e.Graphics, xPos, yPos, 2, lineHeight, Border3DStyle.Etched, Border3DSide.Right)

            Case StyleFlag.Flat
                ControlPaint.DrawBorder3D(e.Graphics, xPos, yPos, 2, lineHeight, Border3DStyle.Flat, Border3DSide.Left)

            Case StyleFlag.Raised
                ControlPaint.DrawBorder3D(e.Graphics, xPos, yPos, 2, lineHeight, Border3DStyle.Raised, Border3DSide.Left)

        End Select
    End Sub

End Class
End Namespace
