Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.Win32.Constants
Imports FW.Win32.Magnification
Imports NativeUser32 = FW.Win32.User32.UnsafeNativeMethods
Imports NativeMagnification = FW.Win32.Magnification.UnsafeNativeMethods

Namespace Forms.Controls

    ''' <summary>
    ''' Hosts a child window of the operating system's "Magnifier" window class, sized to this
    ''' control. Its source rectangle follows the cursor, or a fixed SourceArea, and a timer
    ''' refreshes it.
    ''' </summary>
    <DefaultProperty("Magnification")>
    <DefaultEvent("MagnificationChanged")>
    <XmlType("VellaZa.Framework.Forms.Controls.Magnifier")>
    Public Class Magnifier

#Region " Members "

        Public Event MagnificationChanged(ByVal sender As Object, ByVal e As MagnificationChangedEventArgs)

        ''' <summary>
        ''' Set when Enabled is turned on before a form is known. HandleCreated replays the request
        ''' once the containing form can be found.
        ''' </summary>
        Private doInit As Boolean
        Private _form As Form
        Private _magnification As Single = 2
        Private _excludeForms As List(Of IntPtr)
        Private _sourceArea As Point = Point.Empty
        Private _gridSize As Size
        Private _updateInterval As Integer = 16
        Private _enabled As Boolean
        Private _isLayered As Boolean
        Private _layeredHwnd As IntPtr
        Private _isInitialized As Boolean
        Private _magnificationHwnd As IntPtr

        Private magWindowRect As New FW.Win32.Structures.RECT
        Private mousePoint As New FW.Win32.Structures.Point
        Private sourceRect As New FW.Win32.Structures.RECT

#End Region

#Region " Contructors "

        ''' <summary>
        ''' Initializes a new instance of the Magnifier class.
        ''' </summary>
        Public Sub New()

            InitializeComponent()
            _excludeForms = New List(Of IntPtr)

        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Gets or sets the form that is magnified.
        ''' </summary>
        <Browsable(False)> _
        Public Property Form() As Form

            Set(ByVal Value As Form)
                _form = Value
            End Set

            Get

                Return _form

            End Get

        End Property

        ''' <summary>
        ''' Gets a value indicating whether the operating system is Windows vista or 
        ''' greater.
        ''' </summary>
        Public ReadOnly Property SupportedOS() As Boolean
            Get
                Return OperatingSystem.IsWindowsVistaOrAbove.Value
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets the magnification factor.
        ''' </summary>
        <Category("")> _
        <Browsable(True)> _
        <DefaultValue(2.0F)> _
        <Description("Magnification level. 1.0 corresponds to no magnification, and larger values result in a corresponding amount of magnification. For example, a value of 1.5 makes the screen content 50 percent larger. A magnification factor less than 1.0 is not valid and will be clamped back to 1.")> _
        Public Property Magnification() As Single

            Set(ByVal Value As Single)

                Dim magTransform As FW.Win32.Structures.Transformation
                Dim oldMagnification As Single = _magnification

                ' Factors below 1 are clamped, so 0.5 is stored as 1.
                If Value < 1 Then Value = 1

                _magnification = Value

                ' Before the magnifier window exists, only the stored value changes and no event
                ' is raised. SetupMagnifier applies the stored factor when the window is created.
                If Not _magnificationHwnd.Equals(IntPtr.Zero) Then

                    ' The factor sits on the matrix diagonal, so both axes scale equally; 2
                    ' doubles width and height.
                    magTransform = New FW.Win32.Structures.Transformation(_magnification)
                    NativeMagnification.MagSetWindowTransform(_magnificationHwnd, magTransform)
                    RaiseEvent MagnificationChanged(Me, New MagnificationChangedEventArgs(oldMagnification, _magnification))

                End If

            End Set

            Get

                Return _magnification

            End Get

        End Property

        ''' <summary>
        ''' Gets or sets a list of forms that should not be affected by the screen 
        ''' magnification.
        ''' </summary>
        <Category("")> _
        <DefaultValue(GetType(List(Of IntPtr)), Nothing)> _
        <Description("")> _
        <Browsable(True)> _
        Public Property ExcludeForms() As List(Of IntPtr)

            Set(ByVal value As List(Of IntPtr))
                _excludeForms = value
            End Set

            Get

                Return _excludeForms

            End Get

        End Property

        <Category("")> _
        <DefaultValue(GetType(Point), "0,0")> _
        <Description("")> _
        <Browsable(True)> _
        Public Property SourceArea() As Point

            Set(ByVal value As Point)
                _sourceArea = value
            End Set

            Get

                Return _sourceArea

            End Get

        End Property

        <Category("")> _
        <DefaultValue(GetType(Size), "0,0")> _
        <Description("")> _
        <Browsable(True)> _
        Public Property GridSize() As Size

            Set(ByVal value As Size)
                _gridSize = value
            End Set

            Get

                Return _gridSize

            End Get

        End Property

        ''' <summary>
        ''' Gets or sets the magnification update interval. The default value is 
        ''' every 16 milliseconds.
        ''' </summary>
        <Category("")> _
        <DefaultValue(16)> _
        <Description("")> _
        <Browsable(True)> _
        Public Property UpdateInterval() As Integer

            Set(ByVal value As Integer)

                ' Zero and negative values are replaced by 16.
                If (value <= 0) Then value = 16

                _updateInterval = value
                Me.tmrUpdate.Interval = _updateInterval

            End Set

            Get

                Return _updateInterval

            End Get

        End Property

        <Category("")> _
        <DefaultValue(False)> _
        <Description("")> _
        <Browsable(True)> _
        Public Overloads Property Enabled As Boolean

            Set(ByVal value As Boolean)

                ' With no form yet, the request is deferred and _enabled is left as it was, so
                ' Enabled still reads its old value until HandleCreated retries.
                If value AndAlso _form Is Nothing Then

                    doInit = True
                    Exit Property

                End If

                _enabled = value
                ' Keeps the base control's enabled state in step with this shadowing property.
                MyBase.Enabled = value

                ' No native window or timer is started inside the designer.
                If Not Me.DesignMode Then

                    If _enabled Then

                        'Initialize the Magnification API
                        Uninitialize()
                        Initialize()

                        'Setup Magnification
                        If Not SetupMagnifier() Then

                            'There was a problem
                            Uninitialize()
                            Exit Property

                        End If

                        'Only check if our status is initialized
                        If _isInitialized Then

                            ' Draws the first frame at once instead of waiting one timer interval.
                            UpdateMagnifier()
                            Me.tmrUpdate.Enabled = True

                        End If

                    Else

                        ' Uninitialize does nothing when the API was never initialized, so
                        ' disabling twice is allowed.
                        Uninitialize()
                        Me.tmrUpdate.Enabled = False

                    End If

                End If

            End Set

            Get

                Return _enabled

            End Get

        End Property

#End Region

#Region " Event Handlers "

        ''' <summary>
        ''' The form must be assigned before the deferred Enabled is replayed, because Enabled
        ''' rejects a missing form. If FindForm returns Nothing, Enabled sets doInit again and waits
        ''' for the next handle creation.
        ''' </summary>
        Private Sub Magnifier_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleCreated

            If _form Is Nothing Then _form = Me.FindForm
            If doInit Then

                doInit = False
                Me.Enabled = True

            End If

        End Sub

        Private Sub tmrUpdate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrUpdate.Tick

            'Update the magnifier
            UpdateMagnifier()

        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Screen area the lens covers at the current factor. For example, 250x141 at factor 2
        ''' gives 125x70, since CInt rounds 70.5 to the even value.
        ''' </summary>
        Public Function GetLensSize() As Size

            Return New Size(CInt(Me.Width / _magnification), CInt(Me.Height / _magnification))

        End Function

        Public Sub ZoomIn(amount As Single)
            ' Goes through the Magnification setter, so clamping, the native transform and the
            ' event all apply.
            Me.Magnification += amount
        End Sub

        Public Sub ZoomOut(amount As Single)
            ' Never asks for less than 1; for example, 1.5 less 1 gives 1, not 0.5.
            Me.Magnification = System.Math.Max(_magnification - amount, 1)
        End Sub

#End Region


#Region " Private Methods "

        Private Declare Function DestroyWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean


        ''' <summary>
        ''' Initialize the Magnification API
        ''' </summary>
        Private Function Initialize() As Boolean

            'Make sure there is a target
            If _form Is Nothing Then Return False

            'Initialize the Magnification API
            _isInitialized = NativeMagnification.MagInitialize()
            ' Enabled checks _isInitialized before starting the timer, and Uninitialize checks it
            ' before releasing the API.
            Return _isInitialized

        End Function

        ''' <summary>
        ''' Properly Uninitializes the Magnification API and resets our
        ''' target form to its original style if we magnified it.
        ''' </summary>
        Private Function Uninitialize() As Boolean

            If Not _magnificationHwnd.Equals(IntPtr.Zero) Then

                DestroyWindow(_magnificationHwnd)
                _magnificationHwnd = IntPtr.Zero

            End If

            'If we are initialized then we can un-initialize
            If _isInitialized Then

                'We exist as an overlay over the target,
                'toggle the WS_EX_LAYERED style of the
                'excluded form back to its original setting
                If _isLayered Then

                    _isLayered = NativeUser32.SetWindowLong(_layeredHwnd, SetWindowLongOffsets.GWL_EXSTYLE, NativeUser32.GetWindowLong(_layeredHwnd, SetWindowLongOffsets.GWL_EXSTYLE) And Not WindowExStyles.WS_EX_LAYERED)
                    _isLayered = False

                End If

                'We are no longer initialized
                _isInitialized = False

                'Uninitialize the Magnification API
                Return NativeMagnification.MagUninitialize()

            End If

            ' Reached when nothing was initialized, so a later call from Dispose after a disable
            ' has no further effect.
            Return False

        End Function

        ''' <summary>
        ''' Setup the Magnifier Window parameters
        ''' </summary>
        Private Function SetupMagnifier() As Boolean

            'Get the current Module handle of the assembly 
            'that the target form belongs to
            Dim moduleHandle As IntPtr = NativeUser32.GetModuleHandle(Nothing)

            'Set the size of the window that the magnified 
            'image is displayed
            magWindowRect.top = 0
            ' Right and bottom are passed to CreateWindowEx as width and height; that holds only
            ' while left and top stay 0.
            magWindowRect.left = 0
            magWindowRect.right = Me.Width
            magWindowRect.bottom = Me.Height

            'Create the magnifier window
            _magnificationHwnd = NativeUser32.CreateWindowEx(WindowExStyles.WS_EX_LEFT, "Magnifier", "MagnifierWindow", WindowStyles.WS_CHILD Or WindowStyles.WS_VISIBLE, magWindowRect.left, magWindowRect.top, magWindowRect.right, magWindowRect.bottom, Me.Handle, IntPtr.Zero, moduleHandle, IntPtr.Zero)

            ' A zero handle means the window was not created; Enabled then uninitializes and
            ' stops.
            If _magnificationHwnd.Equals(IntPtr.Zero) Then

                'Could not create the 
                'magnification window.
                Return False

            End If

            'Exclude the target form from
            'being magnified, it is part
            'of the magnification "lens"
            'and as such it should not
            'magnify itself.
            If _excludeForms.Count > 0 Then

                'Setting the WS_EX_LAYERED style on the excluded
                'form and setting the opacity of that form
                'makes it possible to exclude that form
                'from the magnifier window so that it is not 
                'magnified,  and is instead behind the magnifier 
                'window.
                Dim newWindowStyle As Integer

                'Set the WS_EX_LAYERED style 
                'on the excluded form
                newWindowStyle = NativeUser32.GetWindowLong(_excludeForms(0), SetWindowLongOffsets.GWL_EXSTYLE) Or WindowExStyles.WS_EX_LAYERED
                NativeUser32.SetWindowLong(_excludeForms(0), SetWindowLongOffsets.GWL_EXSTYLE, newWindowStyle)
                _layeredHwnd = _excludeForms(0)
                _isLayered = True

                'Set the opacity to 90
                NativeUser32.SetLayeredWindowAttributes(_excludeForms(0), _
                    ColorTranslator.ToWin32(Color.Black), _
                    90, 2)

                'Even though we have set the target form
                'to be "behind" the magnifier window, some 
                'DirectX and OpenGL windows will still
                'be magnified.  Tell the magnifier to 
                'exclude them from magnification.
                NativeMagnification.MagSetWindowFilterList(_magnificationHwnd, _
                    MagFilterModes.MW_FILTERMODE_EXCLUDE, _
                    _excludeForms.Count, _
                    _excludeForms.ToArray())

            End If

            'Ensure the window is rendered correctly by setting the 
            'magnification
            Dim magTransform As New FW.Win32.Structures.Transformation(_magnification)
            ' The result of this call is the result of setup; False makes Enabled undo the
            ' initialization.
            Return NativeMagnification.MagSetWindowTransform(_magnificationHwnd, magTransform)

        End Function

        ''' <summary>
        ''' Called on every timer tick. It recomputes the source rectangle so that it is centred on
        ''' the cursor, or on SourceArea, and kept within the screen's size.
        ''' </summary>
        Private Sub UpdateMagnifier()

            'Ensure that the new magnifier size is 
            'updated on the target window
            magWindowRect.right = Me.Width
            magWindowRect.bottom = Me.Height

            'Figure out the new source rectangle
            'location based on the current mouse
            'position. Ensure X will not cause
            'the source rectangle to go beyond the 
            'edges of the form
            Dim sourceWidth As Integer = (magWindowRect.right - magWindowRect.left) / _magnification
            ' Division yields a Double that is rounded into the Integer. At 250x141 and factor 2
            ' the source is 125x70.
            Dim sourceHeight As Integer = (magWindowRect.bottom - magWindowRect.top) / _magnification
            ' A SourceArea of (0,0) means follow the cursor, so a fixed source at the exact origin
            ' cannot be chosen.
            If _sourceArea.Equals(Point.Empty) Then

                'Get the current mouse location
                'This uses the Windows API
                NativeUser32.GetCursorPos(mousePoint)

            Else

                'Use the configured source location
                mousePoint.X = _sourceArea.X
                mousePoint.Y = _sourceArea.Y

            End If
            ' Centres the source on the point; cursor X 500 with width 125 gives left 438.
            sourceRect.left = mousePoint.X - (sourceWidth \ 2)

            'Ensure Y will not cause the source rectangle
            'to go beyond the edges of the form
            sourceRect.top = mousePoint.Y - (sourceHeight \ 2)

            ' Only this control's screen is used for clamping; 0 is taken as the lower
            ' limit in both axes.
            Dim currentScreen As Screen = Screen.FromHandle(Handle)

            If sourceRect.left < 0 Then

                sourceRect.left = 0

            End If

            ' With a 1920-pixel-wide screen and width 125, left is held at 1795 at most.
            If Me.sourceRect.left > (currentScreen.Bounds.Width - sourceWidth) Then

                Me.sourceRect.left = currentScreen.Bounds.Width - sourceWidth

            End If
            ' Right is derived after clamping so the source width stays exactly sourceWidth.
            Me.sourceRect.right = Me.sourceRect.left + sourceWidth

            'Ensure Y will not cause the source rectangle to go beyond the 
            'edges of the form
            If Me.sourceRect.top < 0 Then

                Me.sourceRect.top = 0

            End If

            If Me.sourceRect.top > (currentScreen.Bounds.Bottom - sourceHeight) Then

                Me.sourceRect.top = currentScreen.Bounds.Bottom - sourceHeight

            End If
            ' Bottom is derived after clamping so the source height stays exactly sourceHeight.
            Me.sourceRect.bottom = Me.sourceRect.top + sourceHeight

            'Set the source rectangle for the magnifier control.
            NativeMagnification.MagSetWindowSource(_magnificationHwnd, sourceRect)

            'Reclaim topmost status, to prevent unmagnified menus from remaining in view. 
            NativeUser32.SetWindowPos(_magnificationHwnd, IntPtr.Zero, _
                magWindowRect.left, magWindowRect.top, _
                magWindowRect.right, magWindowRect.bottom, 0)

        End Sub

#End Region

#Region "Nested Types"

        ''' <summary>
        ''' Contains information about a MagnificationChanged event.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.Magnifier.MagnificationChangedEventArgs")>
        Public Class MagnificationChangedEventArgs
            Inherits System.EventArgs

            ''' <summary>
            ''' Holds the factor before and after a change; the Magnification setter creates it
            ''' after the native transform has been applied.
            ''' </summary>
            Private _OldMagnification As Single
            Private _NewMagnification As Single

            ''' <summary>
            ''' Creates a new instance of the MagnificationChangedEventArgs class.
            ''' </summary>
            ''' <param name="oldMagnification">Float value that represents the old 
            ''' magnification factor.</param>
            ''' <param name="newMagnification">Float value that represents the new 
            ''' magnification factor.</param>
            Public Sub New(ByVal oldMagnification As Single, ByVal newMagnification As Single)
                Me._OldMagnification = oldMagnification
                Me._NewMagnification = newMagnification
            End Sub

            ''' <summary>
            ''' Gets the value of the OldMagnification property.
            ''' </summary>
            Public ReadOnly Property OldMagnification() As Single
                Get
                    Return Me._OldMagnification
                End Get
            End Property

            ''' <summary>
            ''' Gets the value of the NewMagnification property.
            ''' </summary>
            Public ReadOnly Property NewMagnification() As Single
                Get
                    Return Me._NewMagnification
                End Get
            End Property

        End Class

#End Region

    End Class

End Namespace
