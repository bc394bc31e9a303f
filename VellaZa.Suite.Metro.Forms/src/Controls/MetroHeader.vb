' Paints one line of header text in one of four theme font sizes, coloured by the theme and by
' whether the hosting MetroForm is active. ContentAlignment is translated into a StringFormat.
' RecreateBuffer rebuilds the layout rectangle that DrawString aligns within whenever size, header
' size or alignment changes. A theme subscription is registered in the constructor, and theme
' property changes and window activation both trigger a repaint.
Imports System.ComponentModel

Namespace Controls
<DefaultProperty("Text")>
<DefaultEvent("Click")>
Partial Public Class MetroHeader

	Inherits MetroBaseLabelControl

	Friend WithEvents Subscription As MetroBackend.Subscription

	Private stringFormat As StringFormat
	''' <summary>
	''' Rebuilt in the constructor and by RecreateBuffer; DrawString clips and aligns the text
	''' inside it.
	''' </summary>
	Private stringLayout As System.Drawing.RectangleF = New RectangleF(0.0F, 0.0F, Width - 1, Height - 1)

	Private buffer As Bitmap
	Private bufferWidth As Integer
	Private bufferHeight As Integer

	Private _headerSize As HeaderSizes = HeaderSizes.Header3

	<EditorBrowsable(EditorBrowsableState.Advanced)>
	Public Enum HeaderSizes
		Header1
		Header2
		Header3
		Header4
	End Enum

	<Category("Apperance"), Description("Gets or sets the size of the header.")>
	<Browsable(True)>
	<DefaultValue(GetType(HeaderSizes), "Header3")>
	Public Property HeaderSize As HeaderSizes
		Get
			Return _headerSize
		End Get
		Set(ByVal value As HeaderSizes)
			_headerSize = value
			' Each size replaces Font with the matching theme font, so a Font set directly is
			' overwritten by the next HeaderSize change.
			Select Case _headerSize
				Case HeaderSizes.Header1
					Font = MetroBackend.ActiveTheme.Fonts.Header1
				Case HeaderSizes.Header2
					Font = MetroBackend.ActiveTheme.Fonts.Header2
				Case HeaderSizes.Header3
					Font = MetroBackend.ActiveTheme.Fonts.Header3
				Case HeaderSizes.Header4
					Font = MetroBackend.ActiveTheme.Fonts.Header4
			End Select
			RecreateBuffer()
		End Set
	End Property

	<Category("Apperance"), Description("Gets or sets the alignment of text in the label.")>
	<Browsable(True)>
	<DefaultValue(GetType(ContentAlignment), "TopLeft")>
	Public Overrides Property TextAlign As ContentAlignment
		Get
			Return MyBase.TextAlign
		End Get
		Set(ByVal value As ContentAlignment)
			MyBase.TextAlign = value
			' Horizontal position maps to Alignment and vertical to LineAlignment, with Near,
			' Center and Far meaning left or top, centre, and right or bottom; MiddleRight, for
			' example, gives Far and Center.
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

	<Category("Apperance"), Description("Gets or sets a value indicating whether the control can respond to user interaction.")>
	<Browsable(True)>
	<DefaultValue(True)>
	Public Shadows Property Enabled As Boolean
		Get
			Return MyBase.Enabled
		End Get
		Set(ByVal value As Boolean)
			MyBase.Enabled = value
			' Repaint so OnPaint picks the brush for the new enabled state.
			Invalidate()
		End Set
	End Property

#Region "Constructor"

	Public Sub New()
		InitializeComponent()
		SetStyle(ControlStyles.AllPaintingInWmPaint _
				 Or ControlStyles.OptimizedDoubleBuffer _
				 Or ControlStyles.UserPaint _
				 Or ControlStyles.SupportsTransparentBackColor _
				 , True)
		stringFormat = New StringFormat
		stringLayout = New RectangleF(0.0F, 0.0F, [Width], [Height])
		Subscription = New MetroBackend.Subscription(Me)
		MetroBackend.AddSubscription(Subscription)
		' Matches the Header3 default of HeaderSize without going through its setter.
		Font = MetroBackend.ActiveTheme.Fonts.Header3
		ThemeColor = VellaZa.Suite.Metro.Themes.AccentedColors.Accent
		Me.RecreateBuffer()
	End Sub

#End Region

	Protected Overrides Sub OnResize(ByVal e As EventArgs)
		MyBase.OnResize(e)
		RecreateBuffer()
	End Sub

	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		Dim brush As Brush
		' With no MetroForm host a fixed theme brush is used. An active host gives the theme
		' foreground brush when enabled and the Control brush when disabled. An inactive host
		' greys the text whatever Enabled says.
		If _metroForm Is Nothing Then
			brush = MetroBackend.ActiveTheme.Brushes.AccentDarkDark
		ElseIf Enabled AndAlso _metroForm.IsActive Then
			brush = _themeForeColorBrush
		ElseIf _metroForm.IsActive Then
			brush = MetroBackend.ActiveTheme.Brushes.Control
		Else
			brush = MetroBackend.ActiveTheme.Brushes.AccentGreyText
		End If
		e.Graphics.DrawString(Text, Font, brush, stringLayout, stringFormat)
	End Sub

	Private Sub MetroHeader_WindowActivityChanged(ByVal sender As Object, ByVal e As MetroForm.WindowActivityChangedEventArgs) Handles MyBase.WindowActivityChanged
		Invalidate()
	End Sub

	Private Sub Subscription_PropertyChanged(ByVal e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
		Invalidate()
	End Sub

#Region "Methods"

	''' <summary>
	''' Records the current size, resizes the DrawString layout rectangle to match it, and repaints.
	''' </summary>
	Private Sub RecreateBuffer()
		Me.bufferWidth = Me.Width
		Me.bufferHeight = Me.Height
		Me.stringLayout = New RectangleF(0.0F, 0.0F, Me.bufferWidth, Me.bufferHeight)
		Invalidate()
	End Sub

#End Region

End Class
End Namespace
