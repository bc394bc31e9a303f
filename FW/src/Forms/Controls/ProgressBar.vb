' Progress bar that draws itself: a gradient fill whose length follows Value against the
' Maximum-Minimum span and grows in one of four directions, plus an optional one-pixel border.
' RecreateBrushes rebuilds the gradient brush and resets the fill rectangle whenever size,
' orientation or colors change, and OnPaint then trims that rectangle to the current value. Value
' lives in its own field, and setting Value, BorderStyle, BorderColor (when a border shows) or any
' of the members that call RecreateBrushes requests a repaint.
Imports System.ComponentModel, System.Drawing, System.Drawing.Drawing2D, System.Windows.Forms

Namespace Forms.Controls

  <DefaultProperty("Value")> _
  <Global.System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ProgressBar")> _
Partial Public Class ProgressBar
    Inherits System.Windows.Forms.ProgressBar

#Region "Variables"

    ''' <summary>
    ''' Gradient spread over the whole client area; the partial fill shows only the part under the
    ''' fill rectangle, so a quarter-full left-to-right bar shows mostly StartColor.
    ''' </summary>
    Private fillBrush As LinearGradientBrush
    Private fillRect As Rectangle
    Private _borderStyle As BorderStyle = BorderStyle.None
    Private _borderColor As Color = Color.Silver
    ''' <summary>
    ''' Border pen, kept matching _borderColor; the BorderColor setter disposes it and builds a new
    ''' one.
    ''' </summary>
    Private _borderPen As Pen = New Pen(Color.Silver, 1.0F)
    Private _Orientation As OrientationFlag = OrientationFlag.LeftToRight
    Private _startColor As Color = Color.DodgerBlue
    Private _endColor As Color = Color.DeepSkyBlue

    ''' <summary>
    ''' Value read by painting; the Value property reads and writes this field and does not update
    ''' the base class value.
    ''' </summary>
    Private _value As Integer

#End Region

#Region "Constructor"

    Public Sub New()
      MyBase.New()

      ' This call is required by the Windows Form Designer.
      Me.InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
      Me.RecreateBrushes()
    End Sub

#End Region

#Region "Event Handlers"

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
      Get
        Dim cp As CreateParams = MyBase.CreateParams
        cp.Style = cp.Style Or &H4
        Return cp
      End Get
    End Property

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
      MyBase.OnResize(e)
      ' The brush and fill rectangle are sized to the client area, so both are rebuilt on every
      ' resize.
      Me.RecreateBrushes()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
      Me.InvokePaintBackground(Me, e)
      ' A zero value paints only the background and the border.
      If Not _value = 0 Then

        If _Orientation = OrientationFlag.LeftToRight Then
          ' Fill length is Value / (Maximum - Minimum) times the width: with Minimum 0, Maximum
          ' 100, Value 25 and a 200-pixel control the fill is 50 pixels. Only the length along the
          ' direction is set; the other side keeps the full size from RecreateBrushes.
          fillRect.Width = CType((Me.Value * 1.0F / (Me.Maximum - Me.Minimum) * Me.Width), Integer)
        ElseIf _Orientation = OrientationFlag.RightToLeft Then
          fillRect.Width = CType((Me.Value * 1.0F / (Me.Maximum - Me.Minimum) * Me.Width), Integer)
          ' Anchors the fill to the right edge: with the same numbers X becomes 150.
          fillRect.X = Me.Width - fillRect.Width
        ElseIf _Orientation = OrientationFlag.TopToBottom Then
          fillRect.Height = CType((Me.Value * 1.0F / (Me.Maximum - Me.Minimum) * Me.Height), Integer)
        ElseIf _Orientation = OrientationFlag.BottomToTop Then
          fillRect.Height = CType((Me.Value * 1.0F / (Me.Maximum - Me.Minimum) * Me.Height), Integer)
          fillRect.Y = Me.Height - fillRect.Height
        End If
        ' Nothing is filled when the length rounds to zero or when no brush exists because the
        ' control had no area.
        If fillRect.Width <> 0 AndAlso fillRect.Height <> 0 AndAlso Me.fillBrush IsNot Nothing Then e.Graphics.FillRectangle(Me.fillBrush, Me.fillRect)

      End If

      Select Case _borderStyle
        Case System.Windows.Forms.BorderStyle.FixedSingle
          ' Width - 1 and Height - 1 keep the one-pixel outline inside the client area.
          e.Graphics.DrawRectangle(_borderPen, 0, 0, Me.Width - 1, Me.Height - 1)
      End Select

    End Sub

#End Region

#Region "Properties"

    <Category("")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(GetType(BorderStyle), "None")> _
    Public Property BorderStyle() As BorderStyle
      Get
        Return _borderStyle
      End Get
      Set(ByVal value As BorderStyle)
        _borderStyle = value
        Me.Invalidate()
      End Set
    End Property

    <Category("")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(GetType(Color), "Silver")> _
    Public Property BorderColor() As Color
      Get
        Return _borderColor
      End Get
      Set(ByVal value As Color)
        _borderColor = value
        If _borderPen IsNot Nothing Then _borderPen.Dispose()
        _borderPen = New Pen(_borderColor, 1.0F)
        ' With no border the pen is never drawn, so no repaint is needed.
        If _borderStyle = BorderStyle.None Then Exit Property
        Me.Invalidate()
      End Set
    End Property

    <Category("Appearance")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(GetType(OrientationFlag), "LeftToRight")> _
    Public Property Orientation() As OrientationFlag
      Get
        Return _Orientation
      End Get
      Set(ByVal value As OrientationFlag)
        _Orientation = value
        ' RecreateBrushes also resets fillRect, clearing any X or Y offset left over from a
        ' right-to-left or bottom-to-top layout.
        Me.RecreateBrushes()
      End Set
    End Property

    <Category("Appearance")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(GetType(Color), "DodgerBlue")> _
    Public Property StartColor() As Color
      Get
        Return _startColor
      End Get
      Set(ByVal value As Color)
        _startColor = value
        Me.RecreateBrushes()
      End Set
    End Property

    <Category("Appearance")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(GetType(Color), "DeepSkyBlue")> _
    Public Property EndColor() As Color
      Get
        Return _endColor
      End Get
      Set(ByVal value As Color)
        _endColor = value
        Me.RecreateBrushes()
      End Set
    End Property

    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue("")> _
    Public Property Value() As Integer
      Get
        Return _value
      End Get
      Set(ByVal value As Integer)
        _value = value
        Me.Invalidate()
      End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Resets the fill rectangle to the full client area, disposes the old brush and builds a new
    ''' gradient over that rectangle; only TopToBottom gets a 90-degree angle and the other
    ''' orientations use 0.
    ''' </summary>
    Private Sub RecreateBrushes()

      ' Painting later overwrites the size or position of this rectangle.
      fillRect = New Rectangle(0, 0, Me.Width, Me.Height)

      Dim fillAngle As Single = 0.0F
      If _Orientation = OrientationFlag.TopToBottom Then fillAngle = 90.0F
      If fillBrush IsNot Nothing Then fillBrush.Dispose()
      fillBrush = Nothing
      ' A gradient brush needs a non-empty rectangle, so a zero-size control keeps fillBrush
      ' Nothing and OnPaint skips the fill.
      If fillRect.Width > 0 AndAlso fillRect.Height > 0 Then fillBrush = New LinearGradientBrush(fillRect, _startColor, _endColor, fillAngle)

      Me.Invalidate()

    End Sub

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Direction in which the fill grows from its starting edge.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ProgressBar.OrientationFlag")> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Enum OrientationFlag

      [LeftToRight]
      [RightToLeft]
      [TopToBottom]
      [BottomToTop]

    End Enum


#End Region

  End Class

End Namespace
