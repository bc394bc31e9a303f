' Draws a label with an optional image and theme-coloured text, and registers itself as a drag
' handle on the MetroForm hosting it. On handle creation and on layout, InitialiseForParent looks
' for that form and adds the dragger once. Destroying the handle removes the dragger, so a later
' handle adds it again. Theme changes and window activation both repaint.
Imports System.ComponentModel

Namespace Controls
<DefaultEvent("Click")>
<DefaultProperty("Text")>
Partial Public Class MetroLabel

	Inherits MetroBaseLabelControl

	Friend WithEvents Subscription As MetroBackend.Subscription

	''' <summary>
	''' OnPaint uses these unless IgnoreTextFlags is set; the WordBreak default wraps long text
	''' within the control.
	''' </summary>
	Private _textFlags As TextFormatFlags = TextFormatFlags.WordBreak
	Private _ignoreTextFlags As Boolean

	Private handlersInstalled As Boolean

	<Category("Appearance")>
	<Description("")>
	<Browsable(True)>
	<DefaultValue(GetType(TextFormatFlags), "WordBreak")>
	Public Property TextFlags As TextFormatFlags
		Get
			Return _textFlags
		End Get
		Set(ByVal value As TextFormatFlags)
			_textFlags = value
			Invalidate()
		End Set
	End Property

	<Category("")>
	<Description("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property IgnoreTextFlags As Boolean
		Get
			Return _ignoreTextFlags
		End Get
		Set(ByVal value As Boolean)
			_ignoreTextFlags = value
			Invalidate()
		End Set
	End Property

#Region "Constructor"

	Public Sub New()
		InitializeComponent()
		Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
		Subscription = New MetroBackend.Subscription(Me)

		MetroBackend.AddSubscription(Subscription)

		ThemeColor = MyBase._themeColor
	End Sub

#End Region

#Region "Component Overrides"

	Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)
		MyBase.OnForeColorChanged(e)
		Invalidate()
	End Sub

	Protected Overrides Sub OnTextAlignChanged(ByVal e As EventArgs)
		MyBase.OnTextAlignChanged(e)
		Invalidate()
	End Sub

	Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
		MyBase.OnLayout(levent)
		InitialiseForParent()
	End Sub

	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		InvokePaintBackground(Me, e)
		Dim cliprect = e.ClipRectangle

		If Image IsNot Nothing Then
			Dim offsetX As Integer = 0
			Dim offsetY As Integer = 0
			' Only MiddleRight and BottomCenter move the image; every other alignment draws it at
			' the top-left. For a 100 by 40 label and a 20 by 20 image, MiddleRight gives offsets
			' 80 and 10.
			Select Case ImageAlign
				Case ContentAlignment.MiddleRight
					offsetX = Width - Image.Width
					offsetY = Height \ 2 - Image.Height \ 2
				Case ContentAlignment.BottomCenter
					offsetX = Width \ 2 - Image.Width \ 2
					offsetY = Height - Image.Height
			End Select
			e.Graphics.DrawImage(Image, offsetX, offsetY, Image.Width, Image.Height)
		End If
		If Not String.IsNullOrEmpty(Text) Then
			Dim measuredSize = MeasureText(e.Graphics, Text, Font)
			Dim textPoint = New Point(cliprect.Left, cliprect.Top)
			Dim flags = New TextFormatFlags
			' Final placement comes from the flags passed to DrawText over the whole client
			' rectangle; each case pairs the alignment with its horizontal and vertical flags.
			Select Case TextAlign
				Case ContentAlignment.TopLeft
					flags = TextFormatFlags.Default
				Case ContentAlignment.TopCenter
					textPoint.X = Width \ 2 - measuredSize.Width \ 2
					flags = TextFormatFlags.HorizontalCenter
				Case ContentAlignment.TopRight
					textPoint.X = Width - measuredSize.Width
					flags = TextFormatFlags.Right
				Case ContentAlignment.MiddleLeft
					textPoint.Y = Height \ 2 - measuredSize.Height \ 2
					flags = TextFormatFlags.VerticalCenter
				Case ContentAlignment.MiddleCenter
					textPoint.X = Width \ 2 - measuredSize.Width \ 2
					textPoint.Y = Height \ 2 - measuredSize.Height \ 2
					flags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
				Case ContentAlignment.MiddleRight
					textPoint.X = [Width] - measuredSize.Width
					textPoint.Y = [Height] \ 2 - measuredSize.Height \ 2
					flags = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter
				Case ContentAlignment.BottomLeft
					textPoint.Y = Height - measuredSize.Height + 1
					flags = TextFormatFlags.Bottom
				Case ContentAlignment.BottomCenter
					textPoint.X = Width \ 2 - measuredSize.Width \ 2
					textPoint.Y = Height - measuredSize.Height + 1
					flags = TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
				Case ContentAlignment.BottomRight
					textPoint.X = Width - measuredSize.Width
					textPoint.Y = Height - measuredSize.Height + 1
					flags = TextFormatFlags.Bottom Or TextFormatFlags.Right
			End Select
			Dim textColor As Color
			' AndAlso binds tighter than OrElse, so the designer always shows the live colour. At
			' run time that colour needs an enabled label on an active MetroForm; otherwise the
			' text is greyed.
			If DesignMode OrElse Enabled AndAlso _metroForm IsNot Nothing AndAlso _metroForm.IsActive Then
				' A theme colour other than the ForeColor entry selects the theme foreground; with
				' that entry the label's own ForeColor is used.
				textColor = If(_themeColor <> Themes.AccentedColors.ForeColor, _themeForeColor, ForeColor)
			Else
				textColor = MetroBackend.ActiveTheme.Colors.ControlGreyText
			End If
			' With IgnoreTextFlags the alignment-derived flags apply; otherwise TextFlags alone
			' decides wrapping and placement, and TextAlign has no effect on the text.
			TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(0, 0, Width, Height), textColor, If(_ignoreTextFlags, flags, _textFlags))
		End If
	End Sub

#End Region

#Region "Methods"
	Private Sub MetroLabel_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleCreated
		InitialiseForParent()
	End Sub

	Private Sub MetroLabel_HandleDestroyed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleDestroyed
		' Clearing the flag after removing the dragger lets the next HandleCreated register the
		' label again.
		If handlersInstalled Then
			_metroForm.RemoveFormDragger(New Object() {Me})
			handlersInstalled = False
		End If
	End Sub

	Private Sub MetroLabel_WindowActivityChanged(ByVal sender As Object, ByVal e As MetroForm.WindowActivityChangedEventArgs) Handles MyBase.WindowActivityChanged
		Invalidate()
	End Sub

	Private Sub Subscription_PropertyChanged(ByVal e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
		Invalidate()
	End Sub

	Public Function MeasureText(ByVal graphics As Graphics, ByVal text As String, ByVal font As Font) As Size
		Dim flags As TextFormatFlags = TextFormatFlags.NoPadding Or TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix
		Dim proposedSize As Size = New Size(Me.Width, Me.Height)
		' TextRenderer leaves trailing whitespace out of its measurement. The text is therefore
		' measured with a period appended, and a lone period's width is subtracted, so "ab " keeps
		' the width of its space. Height is that of the wrapped, padded string within the
		' control's current size.
		Dim baseSize As Size = TextRenderer.MeasureText(graphics, ".", font, proposedSize, flags)
		Dim stringSize As Size = TextRenderer.MeasureText(graphics, text & ".", font, proposedSize, flags)
		Return New Size(stringSize.Width - baseSize.Width, stringSize.Height)
	End Function

	Private Sub InitialiseForParent()

		' Once a MetroForm is found and the dragger added this does nothing. A parent that is not a
		' MetroForm is checked again on every layout.
		If _metroForm Is Nothing OrElse Not handlersInstalled Then
			Dim parentForm = FindForm()
			' A parent form of any other type leaves _metroForm unchanged and installs no dragger.
			If TypeOf parentForm Is MetroForm Then
				_metroForm = DirectCast(parentForm, MetroForm)
				If Not handlersInstalled Then
					Me.MetroForm.AddFormDragger(New Object() {Me})

					handlersInstalled = True
				End If

			End If
		End If

	End Sub

#End Region
End Class
End Namespace
