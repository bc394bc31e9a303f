' Precomputes a colour gradient and plays it back over time. CreateRamp paints a linear gradient
' from StartColor to EndColor across a bitmap one pixel high and Steps pixels wide, cleared to
' BackColor first, and reads each pixel into Ramp. When CreateRampBrushes is set it also keeps one
' SolidBrush per colour. StartAnimation rebuilds the ramp, picks the first index and direction for
' AnimationMode, and enables a timer; each Tick moves _rampIndex by the mode's rule and raises
' ColorChanging with the colour at the new index. StopAnimation, ResumeAnimation and
' FinishAnimation share the timer's Enabled flag, _rampIndex, _playCount and the saved direction,
' so a stopped run can continue where it stopped.
Imports System.ComponentModel
Imports System.Drawing.Imaging

Namespace Forms.Components
<DefaultProperty("EndColor")>
<DefaultEvent("ColorChanging")>
<ToolboxBitmap(GetType(ColorRamp), "ColorRamp.bmp")>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ColorRamp")>
Public Class ColorRamp
	Inherits Component
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Its Enabled flag is the only running state: IsAnimating, StopAnimation and FinishAnimation
	''' all read it, and each constructor sets the 16 ms default interval.
	''' </summary>
	Private WithEvents tmrAnimation As Timer
	Public Event ColorChanging As ColorChangingEventHandler
	''' <summary>
	''' Colours in gradient order, with index 0 nearest StartColor; CreateRamp rebuilds it and
	''' _rampIndex indexes it.
	''' </summary>
	Private _ramp As List(Of Color)
	''' <summary>
	''' Runs parallel to _ramp. It stays Nothing until CreateRamp runs with CreateRampBrushes set,
	''' and a tick passes a brush only when both lists have the same count.
	''' </summary>
	Private _rampBrushes As List(Of SolidBrush)
	Private _rampIndex As Integer
	''' <summary>
	''' Only CreateRamp reads this, so a change takes effect on the next rebuild.
	''' </summary>
	Private _createRampBrushes As Boolean
	Private _backColor As Color = Color.Transparent
	Private _startColor As Color = Color.Empty
	Private _endColor As Color = Color.Empty
	Private _steps As Integer = 32
	''' <summary>
	''' Zero means no limit. The one-way modes stop on any other value once _playCount reaches it,
	''' so a negative limit stops them after the first pass. The ping-pong modes only test limits
	''' above zero, so they treat a negative limit as unlimited.
	''' </summary>
	Private _PlayLimit As Integer = 1
	''' <summary>
	''' Starts at 1 for the pass in progress; StartAnimation resets it.
	''' </summary>
	Private _playCount As Integer = 1
	Private _playDirection As PlayDirections = PlayDirections.None
	''' <summary>
	''' Holds PlayDirection as it was when StopAnimation ran, for ResumeAnimation to restore.
	''' </summary>
	Private _stoppedDirection As PlayDirections = PlayDirections.None
	Private _animationMode As AnimationModes = AnimationModes.Forwards

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
	End Sub

	''' <summary>
	''' Designer path: adding this component to the container lets the container dispose it along
	''' with the form.
	''' </summary>
	Sub New(ByVal container As System.ComponentModel.IContainer)
		MyClass.New()

		'Required for Windows.Forms Class Composition Designer support
		If container IsNot Nothing Then container.Add(Me)
		_ramp = New List(Of Color)
		tmrAnimation = New Timer() With {.Interval = 16, .Enabled = False}

	End Sub

	''' <summary>
	''' InitializeComponent creates the components container that Dispose releases later.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows.Forms Component Designer.
		InitializeComponent()
		_ramp = New List(Of Color)
		tmrAnimation = New Timer() With {.Interval = 16, .Enabled = False}
		'Add any initialization after the InitializeComponent() call.

	End Sub

	''' <summary>
	''' Builds the ramp at once, so Ramp is filled on return. This overload skips
	''' InitializeComponent, so components stays Nothing, which Dispose allows for.
	''' </summary>
	Public Sub New(ByVal startColor As Color, ByVal endColor As Color, ByVal steps As Integer)
		MyBase.New()
		_ramp = New List(Of Color)(steps)
		tmrAnimation = New Timer() With {.Interval = 16, .Enabled = False}
		If startColor.Equals(Color.Empty) Then Throw New ArgumentNullException("startColor", String.Format("{0} must equal a color and not Color.Empty.", "startColor"))
		If endColor.Equals(Color.Empty) Then Throw New ArgumentNullException("endColor", String.Format("{0} must equal a color and not Color.Empty.", "endColor"))
		If steps <= 0 Then Throw New ArgumentOutOfRangeException("steps", String.Format("{0} must be a positive integer.", "steps"))
		Me.StartColor = startColor
		Me.EndColor = endColor
		Me.Steps = steps
		CreateRamp()
	End Sub
	''' <summary>
	''' Returns the live list, not a copy, so its contents change whenever CreateRamp runs.
	''' </summary>
	<Category("Behavior")>
	<DefaultValue(GetType(List(Of Color)), Nothing)>
	<Description("")>
	<Browsable(False)>
	Public ReadOnly Property Ramp() As List(Of Color)
		Get
			Return _ramp
		End Get
	End Property

	''' <summary>
	''' Nothing until CreateRamp has run with CreateRampBrushes set to True.
	''' </summary>
	<Category("Behavior")>
	<DefaultValue(GetType(List(Of SolidBrush)), Nothing)>
	<Description("")>
	<Browsable(True)>
	Public ReadOnly Property RampBrushes() As List(Of SolidBrush)
		Get
			Return _rampBrushes
		End Get
	End Property

	''' <summary>
	''' Index into Ramp of the colour last reported; CreateRamp resets it to 0.
	''' </summary>
	<Category("Behavior")>
	<DefaultValue(0)>
	<Description("")>
	<Browsable(False)>
	Public ReadOnly Property RampIndex() As Integer
		Get
			Return _rampIndex
		End Get
	End Property

	<Category("Behavior")>
	<DefaultValue(False)>
	<Description("")>
	<Browsable(True)>
	Public Property CreateRampBrushes() As Boolean
		Get
			Return _createRampBrushes
		End Get
		Set(value As Boolean)
			_createRampBrushes = value
		End Set
	End Property

	''' <summary>
	''' Cleared into the bitmap before the gradient is drawn, so it shows through only where the
	''' gradient colours are partly transparent.
	''' </summary>
	<Category("Appearance")>
	<DefaultValue(GetType(Color), "Transparent")>
	<Description("")>
	<Browsable(True)>
	Public Property BackColor() As Color
		Get
			Return _backColor
		End Get
		Set(value As Color)
			_backColor = value
		End Set
	End Property

	<Category("Appearance")>
	<DefaultValue(GetType(Color), "Empty")>
	<Description("")>
	<Browsable(True)>
	Public Property StartColor() As Color
		Get
			Return _startColor
		End Get
		Set(value As Color)
			_startColor = value
		End Set
	End Property

	<Category("Appearance")>
	<DefaultValue(GetType(Color), "Empty")>
	<Description("")>
	<Browsable(True)>
	Public Property EndColor() As Color
		Get
			Return _endColor
		End Get
		Set(value As Color)
			_endColor = value
		End Set
	End Property
	''' <summary>
	''' Not checked here; CreateRamp rejects zero or negative values.
	''' </summary>
	<Category("")>
	<DefaultValue(32)>
	<Description("Gets or sets the number of steps, or individual colours, of the ramp. Default is 32.")>
	<Browsable(True)>
	Public Property Steps() As Integer
		Get
			Return _steps
		End Get
		Set(value As Integer)
			_steps = value
		End Set
	End Property

	<Category("Animation")>
	<Description("Gets or sets the number of times AnimationMode should loop for before finishing the animation sequence. Zero (0) equals infinite. Default: 1")>
	<Browsable(True)>
	<DefaultValue(1)>
	Public Property PlayLimit() As Integer
		Get
			Return _PlayLimit
		End Get
		Set(value As Integer)
			_PlayLimit = value
		End Set
	End Property

	<Category("Animation")>
	<Description("The number of times the current animation mode has been looped.")>
	<Browsable(True)>
	<DefaultValue(1)>
	Public ReadOnly Property PlayCount() As Integer
		Get
			Return _playCount
		End Get
	End Property

	<Category("Animation")>
	<Description("")>
	<Browsable(True)>
	<DefaultValue(GetType(PlayDirections), "None")>
	Public ReadOnly Property PlayDirection() As PlayDirections
		Get
			Return _playDirection
		End Get
	End Property

	<Category("Animation")>
	<Description("Sets the type of direction to use for animating the color ramp.")>
	<Browsable(True)>
	<DefaultValue(GetType(AnimationModes), "Forwards")>
	Public Property AnimationMode() As AnimationModes
		Get
			Return _animationMode
		End Get
		Set(value As AnimationModes)
			_animationMode = value
		End Set
	End Property

	''' <summary>
	''' Zero and negative values are rejected before they reach the timer.
	''' </summary>
	<Category("Animation")>
	<Description("Sets, in milliseconds, the interval between each animated frame.")>
	<Browsable(True)>
	<DefaultValue(0)>
	Public Property AnimationInterval() As Integer
		Get
			Return tmrAnimation.Interval
		End Get
		Set(value As Integer)
			If value <= 0 Then Throw New ArgumentOutOfRangeException(NameOf(AnimationInterval), String.Format("{0} must be a positive integer.", NameOf(AnimationInterval)))
			tmrAnimation.Interval = value
		End Set
	End Property

	<Category("Animation")>
	<Description("Determines whether the ColorRamp is currently in the process of animating.")>
	<Browsable(False)>
	<DefaultValue(False)>
	Public ReadOnly Property IsAnimating() As Boolean
		Get
			Return tmrAnimation.Enabled
		End Get
	End Property
	''' <summary>
	''' Stops the timer directly rather than through StopAnimation, so PlayDirection and the saved
	''' direction are left unchanged. The checks run before any list is touched, so a failed call
	''' keeps the old ramp and brushes but leaves the timer stopped.
	''' </summary>
	Public Sub CreateRamp()
		' Initialization:
		tmrAnimation.Enabled = False
		If _startColor.Equals(Color.Empty) Then Throw New ArgumentNullException(NameOf(StartColor), String.Format("{0} must equal a color and not Color.Empty.", NameOf(StartColor)))
		If _endColor.Equals(Color.Empty) Then Throw New ArgumentNullException(NameOf(EndColor), String.Format("{0} must equal a color and not Color.Empty.", NameOf(EndColor)))
		If _steps <= 0 Then Throw New ArgumentOutOfRangeException(NameOf(Steps), String.Format("{0} must be a positive integer.", NameOf(Steps)))
		' The list is reused only when its size already matches Steps. Otherwise a new list is
		' made at that capacity. Reused brushes are recoloured in place, so a brush a listener
		' got from ColorChanging stays usable.
		If _ramp Is Nothing OrElse _ramp.Count <> _steps Then
			' Brushes sized for the old ramp are all disposed rather than recoloured. For example,
			' going from 32 to 10 steps disposes 32 brushes, and the loop below adds 10 new ones.
			_ramp = New List(Of Color)(_steps)
			If _rampBrushes IsNot Nothing Then
				For Each b As SolidBrush In _rampBrushes
					b.Dispose()
				Next
				_rampBrushes.Clear()
			End If
			' When CreateRampBrushes is False the emptied list is kept, so RampBrushes becomes an
			' empty list, not Nothing.
			If _createRampBrushes Then _rampBrushes = New List(Of SolidBrush)(_steps)
		Else
			_ramp.Clear()
		End If
		' Handles the reuse branch when brushes were switched on after the last rebuild and no
		' brush list exists yet.
		If _createRampBrushes AndAlso _rampBrushes Is Nothing Then _rampBrushes = New List(Of SolidBrush)(_steps)
		' Create ramp:
		Using bmp = New Bitmap(_steps, 1, PixelFormat.Format32bppPArgb)
			Using lgb = New Drawing2D.LinearGradientBrush(New RectangleF(0, 0, Me.Steps, bmp.Height), Me.StartColor, Me.EndColor, Drawing2D.LinearGradientMode.Horizontal)
				Using g = Graphics.FromImage(bmp)
					g.Clear(_backColor)
					g.FillRectangle(lgb, 0, 0, _steps, bmp.Height)
				End Using
			End Using
			For i As Integer = 0 To Me.Steps - 1
				Dim c As Color = bmp.GetPixel(i, 0)
				Me.Ramp.Add(c)
				If _createRampBrushes Then
					' Brushes already in the list are recoloured up to its count, and the rest are
					' appended.
					If i < Me.RampBrushes.Count Then Me.RampBrushes(i).Color = c Else Me.RampBrushes.Add(New SolidBrush(c))
				End If
			Next
		End Using
		' Every rebuild restarts at the first colour; StartAnimation then moves the index to the
		' last entry for the backward modes.
		_rampIndex = 0
	End Sub

	''' <summary>
	''' Stops first, so a running animation's direction is saved and the timer is off while the
	''' colours change. If either colour is Color.Empty, CreateRamp throws and the timer stays off.
	''' </summary>
	Public Sub StartAnimation(startColor As Color, endColor As Color)
		Me.StopAnimation()
		Me.StartColor = startColor
		Me.EndColor = endColor
		Me.StartAnimation()
	End Sub

	''' <summary>
	''' Restarts from the beginning with a rebuilt ramp and a reset play count. The first Tick
	''' advances before it reports, so a 32-step Forwards run with PlayLimit 1 reports indices 1
	''' through 31, then 31 again with IsCompleted set, and never 0.
	''' </summary>
	Public Sub StartAnimation()
		CreateRamp()
		_playCount = 1
		Select Case _animationMode
			Case AnimationModes.Forwards, AnimationModes.PingPongForwards
				_playDirection = PlayDirections.Forwards
				_rampIndex = 0
			Case Else
				_playDirection = PlayDirections.Backwards
				_rampIndex = _ramp.Count - 1
		End Select
		tmrAnimation.Enabled = True
	End Sub

	Public Sub ResumeAnimation()
		' The index and play count are left as they were, and PlayDirection is restored to its
		' value before StopAnimation, so playback continues from where StopAnimation left it.
		If _playDirection = PlayDirections.None Then _playDirection = _stoppedDirection
		' Nothing is rebuilt and no limit is checked here. A run that had already reached its
		' limit stops again on the next Tick unless PlayLimit was raised.
		tmrAnimation.Enabled = True
	End Sub

	''' <summary>
	''' Returns False and changes nothing when already stopped. Otherwise the index and play count
	''' are kept and PlayDirection becomes None. No event is raised here, but when a tick handler
	''' calls this, the event that follows carries IsCompleted True.
	''' </summary>
	Public Function StopAnimation() As Boolean
		If Not tmrAnimation.Enabled Then Return False
		tmrAnimation.Enabled = False
		_stoppedDirection = _playDirection
		_playDirection = PlayDirections.None
		Return True
	End Function

	''' <summary>
	''' Jumps to the end of one pass in the mode's starting direction: the last index for Forwards
	''' and PingPongForwards, index 0 for the others. No event is raised, so a listener sees the
	''' jump only through RampIndex.
	''' </summary>
	Public Function FinishAnimation() As Boolean
		If Not tmrAnimation.Enabled Then Return False
		Select Case _animationMode
			Case AnimationModes.Forwards, AnimationModes.PingPongForwards
				_rampIndex = _ramp.Count - 1
			Case Else
				_rampIndex = 0
		End Select
		Return Me.StopAnimation()
	End Function

	''' <summary>
	''' Advances first and then reports, so every event carries the index after this tick's step.
	''' IsCompleted is read from the timer after the step, so it is True on the tick whose step
	''' called StopAnimation.
	''' </summary>
	Private Sub tmrAnimation_Tick(sender As Object, e As EventArgs) Handles tmrAnimation.Tick
		Select Case _animationMode
			Case AnimationModes.Forwards
				AnimationTickForwards()
			Case AnimationModes.Backwards
				AnimationTickBackwards()
			Case AnimationModes.PingPongForwards
				AnimationTickPingPongForwards()
			Case AnimationModes.PingPongBackwards
				AnimationTickPingPongBackwards()
		End Select
		' The If operator evaluates only the chosen branch, so RampBrushes is never indexed when
		' it is Nothing or shorter than Ramp.
		RaiseEvent ColorChanging(Me, New ColorChangedEventArgs(Me.Ramp(_rampIndex), If(_createRampBrushes AndAlso _rampBrushes IsNot Nothing AndAlso _rampBrushes.Count = _ramp.Count, Me.RampBrushes(_rampIndex), Nothing), _animationMode, _rampIndex, Me.Ramp.Count, _playCount, Not tmrAnimation.Enabled))
	End Sub

	''' <summary>
	''' At the last index the run either stops there, when a limit is set and met, or wraps to 0 and
	''' counts a new pass. With 4 steps and PlayLimit 2 the reported indices are 1, 2, 3, 0, 1, 2,
	''' 3, 3, and the last carries IsCompleted.
	''' </summary>
	Private Sub AnimationTickForwards()
		If _rampIndex >= _ramp.Count - 1 Then
			If _PlayLimit <> 0 AndAlso _playCount >= _PlayLimit Then
				Me.StopAnimation()
				Return
			End If
			_playCount += 1
			_rampIndex = 0
			Return
		End If
		_rampIndex += 1
	End Sub

	''' <summary>
	''' Mirrors the forward rule: passes run from the last index down to 0, and each new pass
	''' restarts at the last index.
	''' </summary>
	Private Sub AnimationTickBackwards()
		If _rampIndex <= 0 Then
			If _PlayLimit <> 0 AndAlso _playCount >= _PlayLimit Then
				Me.StopAnimation()
				Return
			End If
			_playCount += 1
			_rampIndex = _ramp.Count - 1
			Return
		End If
		_rampIndex -= 1
	End Sub

	''' <summary>
	''' Each turn at an end takes a tick without moving, so the end indices are reported twice. A
	''' cycle is counted when the index returns to 0, and the run stops once the count exceeds the
	''' limit. With 3 steps and PlayLimit 1 the reports are 1, 2, 2, 1, 0, 0, and the last has
	''' PlayCount 2 and IsCompleted.
	''' </summary>
	Private Sub AnimationTickPingPongForwards()
		If _playDirection = PlayDirections.Forwards Then
			If _rampIndex < _ramp.Count - 1 Then
				_rampIndex += 1
			Else
				_playDirection = PlayDirections.Backwards
			End If
		Else
			If _rampIndex > 0 Then
				_rampIndex -= 1
			Else
				_playDirection = PlayDirections.Forwards
				_playCount += 1
			End If
		End If
		If _PlayLimit > 0 AndAlso _playCount > _PlayLimit Then Me.StopAnimation()
	End Sub

	''' <summary>
	''' Mirrors the forward ping-pong rule from the last index downward; a cycle is counted when the
	''' index climbs back to the last entry.
	''' </summary>
	Private Sub AnimationTickPingPongBackwards()
		If _playDirection = PlayDirections.Backwards Then
			If _rampIndex > 0 Then
				_rampIndex -= 1
			Else
				_playDirection = PlayDirections.Forwards
			End If
		Else
			If _rampIndex < _ramp.Count - 1 Then
				_rampIndex += 1
			Else
				_playDirection = PlayDirections.Backwards
				_playCount += 1
			End If
		End If
		If _PlayLimit > 0 AndAlso _playCount > _PlayLimit Then Me.StopAnimation()
	End Sub

	''' <summary>
	''' Colours and brushes are released whatever the value of disposing, while the timer and
	''' container are disposed only on an explicit Dispose. The Finally block still runs the base
	''' disposal if a step throws.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		Try
			tmrAnimation.Enabled = False
			If _ramp IsNot Nothing Then _ramp.Clear()
			If _rampBrushes IsNot Nothing AndAlso _rampBrushes.Count > 0 Then
				For i As Integer = 0 To _rampBrushes.Count - 1
					_rampBrushes(i).Dispose()
				Next
				_rampBrushes.Clear()
			End If
			If disposing Then
				tmrAnimation.Dispose()
				If components IsNot Nothing Then components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	''' <summary>
	''' Holds the values for one tick, set by the constructor and read-only afterwards. Brush is the
	''' component's own list entry, not a copy, so it is disposed when a rebuild changes the ramp's
	''' size or when the component is disposed.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ColorRamp.ColorChangedEventArgs")>
	Public Class ColorChangedEventArgs
		Inherits EventArgs
		Private _Color As Color = Color.Empty
		''' <summary>
		''' Nothing when brushes are off or their count differs from the ramp's.
		''' </summary>
		Private _Brush As SolidBrush
		Private _Mode As AnimationModes = AnimationModes.Forwards
		Private _RampIndex As Integer
		''' <summary>
		''' Ramp.Count at the tick, so RampIndex runs from 0 to RampTotal - 1.
		''' </summary>
		Private _RampTotal As Integer
		''' <summary>
		''' In the ping-pong modes this reads one past PlayLimit on the completing tick.
		''' </summary>
		Private _PlayCount As Integer
		''' <summary>
		''' True only on the tick that stopped the timer.
		''' </summary>
		Private _IsCompleted As Boolean
		Public Sub New(color As Color, brush As SolidBrush, mode As AnimationModes, rampIndex As Integer, rampTotal As Integer, playCount As Integer, isCompleted As Boolean)
			_Color = color
			_Brush = brush
			_Mode = mode
			_RampIndex = rampIndex
			_RampTotal = rampTotal
			_PlayCount = playCount
			_IsCompleted = isCompleted
		End Sub

		<Category("Appearance")>
		<Description("The new color.")>
		<Browsable(True)>
		Public ReadOnly Property Color() As Color
			Get
				Return _Color
			End Get
		End Property

		<Category("Appearance")>
		<Description("The new SolidBrush, if CreateRamp() has been called after setting CreateRampBrushes() to True.")>
		<Browsable(True)>
		<DefaultValue(GetType(SolidBrush), Nothing)>
		Public ReadOnly Property Brush() As SolidBrush
			Get
				Return _Brush
			End Get
		End Property

		<Category("Appearance")>
		<Description("The animating mode of the color ramp animation.")>
		<Browsable(True)>
		<DefaultValue(GetType(AnimationModes), "Forwards")>
		Public ReadOnly Property Mode() As AnimationModes
			Get
				Return _Mode
			End Get
		End Property

		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(0)>
		Public ReadOnly Property RampIndex() As Integer
			Get
				Return _RampIndex
			End Get
		End Property

		<Category("Behavior")>
		<Description("The total number of elements within the ColorRamp.")>
		<Browsable(True)>
		<DefaultValue(0)>
		Public ReadOnly Property RampTotal() As Integer
			Get
				Return _RampTotal
			End Get
		End Property

		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(0)>
		Public ReadOnly Property PlayCount() As Integer
			Get
				Return _PlayCount
			End Get
		End Property

		<Category("Behavior")>
		<Description("Determines whether the animation has completed its run.")>
		<Browsable(True)>
		<DefaultValue(False)>
		Public ReadOnly Property IsCompleted() As Boolean
			Get
				Return _IsCompleted
			End Get
		End Property

	End Class
	''' <summary>
	''' None while stopped or before the first start; the ping-pong rules switch between the other
	''' two values at each end.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ColorRamp.PlayDirections")>
	Public Enum PlayDirections
		None
		Forwards
		Backwards
	End Enum
	''' <summary>
	''' Forwards and PingPongForwards start at index 0 and move up; Backwards and PingPongBackwards
	''' start at the last index and move down.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ColorRamp.AnimationModes")>
	Public Enum AnimationModes
		Forwards
		Backwards
		PingPongForwards
		PingPongBackwards
	End Enum
	''' <summary>
	''' Signature of ColorChanging; the sender is the ColorRamp whose tick raised it.
	''' </summary>
	Public Delegate Sub ColorChangingEventHandler(sender As Object, e As ColorChangedEventArgs)

End Class
End Namespace
