' Draws straight lines along any chosen combination of the panel's four edges, in a configurable
' color. One pen is built from the color and width fields and reused on every paint. Changing the
' color disposes and rebuilds that pen, then triggers a repaint, while changing the sides or style
' only triggers a repaint. Focus gain is re-raised through a shadowing event before the base
' handling.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization
Imports FW.Forms.Common.Extensions

Namespace Forms.Controls

  <DefaultProperty("Borders")>
  <XmlTypeAttribute("VellaZa.Framework.Forms.Controls.BorderPanel")>
  Partial Public Class BorderPanel : Inherits Panel


    Public Sub New()
      InitializeComponent()
      ' User painting with double buffering and redraw-on-resize makes the edge lines repaint at
      ' the new size without flicker.
      SetStyle(ControlStyles.AllPaintingInWmPaint Or
               ControlStyles.ResizeRedraw Or
               ControlStyles.UserPaint Or
               ControlStyles.OptimizedDoubleBuffer, True)
      ' Field initializers have already run, so the pen starts with ActiveCaption and width 1;
      ' OnPaint needs it to be non-null.
      RecreateBorderPen()
    End Sub

    ''' <summary>
    ''' Shadows the base event, so handlers attached through a BorderPanel reference are raised from
    ''' OnGotFocus.
    ''' </summary>
    Public Shadows Event GotFocus(sender As Object, e As EventArgs)
    Private _borders As Common.Structures.Sides = Common.Structures.Sides.All
    Private _bordersStyle As Common.Structures.Borders = Common.Structures.Borders.SingleSolid
    Private _borderWidth As Integer = 1
    Private _borderColor As System.Drawing.Color = SystemColors.ActiveCaption
    Private _borderPen As System.Drawing.Pen

    <Category("Appearance")>
    <DefaultValue(GetType(Common.Structures.Sides), "Top,Bottom,Left,Right")>
    <Description("")>
    <Browsable(True)>
    Public Overloads Property Borders() As Common.Structures.Sides
      Get
        Return _borders
      End Get
      Set(value As Common.Structures.Sides)
        _borders = value
        Invalidate()
      End Set
    End Property

    <Category("Appearance")>
    <DefaultValue(GetType(Common.Structures.Borders), "SingleSolid")>
    <Description("")>
    <Browsable(True)>
    Public Overloads Property BordersStyle() As Common.Structures.Borders
      Get
        Return _bordersStyle
      End Get
      Set(value As Common.Structures.Borders)
        _bordersStyle = value
        Invalidate()
      End Set
    End Property

    ''' <summary>
    ''' Gets or sets the border color.
    ''' </summary>
    ''' <value>
    ''' The color of the border.
    ''' </value>
    <Category("Appearance")>
    <DefaultValue(GetType(Color), "ActiveCaption")>
    <Description("")>
    <Browsable(True)>
    Public Overloads Property BorderColor() As Color
      Get
        Return _borderColor
      End Get
      Set(value As Color)
        _borderColor = value
        ' A pen holds a GDI resource, so the old one is released before it is replaced.
        If _borderPen IsNot Nothing Then _borderPen.Dispose()
        RecreateBorderPen()
        Invalidate()

      End Set
    End Property

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
      RaiseEvent GotFocus(Me, e)
      MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
      MyBase.OnPaint(e)

      ' Each side is tested as a bit flag, so Top Or Left draws only the top and left lines.
      If (_borders And Common.Structures.Sides.Top) = Common.Structures.Sides.Top Then _
        e.Graphics.DrawLine(_borderPen, 0, 0, DisplayRectangle.Width, 0)

      ' Height - 1 keeps a width-1 line on the last visible row; at a height of 50 the bottom line
      ' sits at y = 49.
      If (_borders And Common.Structures.Sides.Bottom) = Common.Structures.Sides.Bottom Then _
        e.Graphics.DrawLine(_borderPen, 0, DisplayRectangle.Height - 1, DisplayRectangle.Width,
                            DisplayRectangle.Height - 1)

      If (_borders And Common.Structures.Sides.Left) = Common.Structures.Sides.Left Then _
        e.Graphics.DrawLine(_borderPen, 0, 0, 0, DisplayRectangle.Height - 1)

      If (_borders And Common.Structures.Sides.Right) = Common.Structures.Sides.Right Then _
        e.Graphics.DrawLine(_borderPen, DisplayRectangle.Width - 1, 0, DisplayRectangle.Width - 1,
                            DisplayRectangle.Height - 1)
    End Sub

    ''' <summary>
    ''' This overwrites the field as it stands, so a caller replacing an existing pen disposes it
    ''' first, as BorderColor does.
    ''' </summary>
    Private Sub RecreateBorderPen()
      _borderPen = New Pen(_borderColor, _borderWidth)
    End Sub
  End Class
End Namespace
