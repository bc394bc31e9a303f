' Saves and restores a form's bounds and window state, and docks a window to a screen edge as a
' Windows shell app bar. Metric copies a form's location, size and state into XML-serializable
' properties with Update and pushes them back with Apply; StoreFlags chooses which parts Apply
' touches, and NOT_SET marks values never recorded. AppBar registers a window handle with the
' shell. Setting Dock to an edge asks SHAppBarMessage for a strip of the primary monitor and
' reserves it. A short timer then moves the window into that strip. SetPosition and the timer
' callback share one APPBARDATA field, guarded by a lock.
Imports System.Windows.Forms
Imports FW.Win32.Constants
Imports FW.Win32.Shell32
Imports APPBARDATA = FW.Win32.Structures.APPBARDATA
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports FW.Win32.User32

Namespace Forms.Common

  ''' <summary>
  ''' The XmlType names fix the serialized type names, so the XML does not depend on the .NET
  ''' namespace. The outer class only groups Metric and AppBar.
  ''' </summary>
  <XmlType("VellaZa.Framework.Forms.Common.Form")> _
  Public Class Form

    <XmlType("VellaZa.Framework.Forms.Common.Form.Metric")> _
    <XmlInclude(GetType(System.Drawing.Point))> _
    <XmlInclude(GetType(System.Drawing.Size))> _
    Public Class Metric
      ''' <summary>
      ''' Sentinel meaning "never recorded". Apply checks X/Y and Width/Height against it before
      ''' moving or resizing. Because of DefaultValue, XmlSerializer leaves such properties out of
      ''' the XML, and after loading they stay at the constructor's NOT_SET.
      ''' </summary>
      <EditorBrowsable(EditorBrowsableState.Advanced)>
      Public Const NOT_SET As Integer = -1337

      ''' <summary>
      ''' Gets or sets the X position of the form.
      ''' </summary>
      <DefaultValue(NOT_SET)> _
      <XmlAttribute> _
      Public Property X As Integer

      ''' <summary>
      ''' Gets or sets the Y position of the form.
      ''' </summary>
      <DefaultValue(NOT_SET)> _
      <XmlAttribute> _
      Public Property Y As Integer

      ''' <summary>
      ''' Gets or sets the width of the form.
      ''' </summary>
      <DefaultValue(NOT_SET)> _
      <XmlAttribute> _
      Public Property Width As Integer

      ''' <summary>
      ''' Gets or sets the height of the form.
      ''' </summary>
      <DefaultValue(NOT_SET)> _
      <XmlAttribute> _
      Public Property Height As Integer

      ''' <summary>
      ''' Gets or sets the window state of the form.
      ''' </summary>
      <DefaultValue(GetType(System.Windows.Forms.FormWindowState), "Normal")> _
      <XmlAttribute> _
      Public Property State As System.Windows.Forms.FormWindowState

      ''' <summary>
      ''' Gets or sets the store options.
      ''' </summary>
      <XmlIgnore, Newtonsoft.Json.JsonIgnore, EditorBrowsable(EditorBrowsableState.Advanced)>
      Public Property StoreOptions As StoreFlags

      ''' <summary>
      ''' Store the form location, position and state.
      ''' </summary>
      ''' <param name="form">The form to be stored.</param>
      Public Sub Update(ByVal form As System.Windows.Forms.Form)
        If form Is Nothing Then
          Exit Sub
        End If
        ' State is recorded only when its flag is set, but bounds are recorded regardless of
        ' StoreOptions.
        If Me.StoreOptions.HasFlag(StoreFlags.State) Then
          Me.State = form.WindowState
        End If
        ' Bounds are copied only in Normal state, so a maximized or minimized form keeps its last
        ' restored bounds. For example, closing while maximized keeps the earlier 100,100 800x600
        ' rather than the maximized bounds.
        If form.WindowState = System.Windows.Forms.FormWindowState.Normal Then
          Me.X = form.Location.X
          Me.Y = form.Location.Y
          Me.Width = form.Width
          Me.Height = form.Height
        End If
      End Sub

      ''' <summary>
      ''' Apply the saved properties to the current form.
      ''' </summary>
      ''' <param name="form">The form to apply the properties to.</param>
      Public Sub Apply(ByVal form As System.Windows.Forms.Form)
        ' Reuses the options already held. After XML loading these are All, because StoreOptions
        ' is not serialized.
        Me.Apply(form, Me.StoreOptions)
      End Sub

      ''' <summary>
      ''' Apply the saved properties to the current form.
      ''' </summary>
      ''' <param name="form">The form to apply the properties to.</param>
      Public Sub Apply(ByVal form As System.Windows.Forms.Form, ByVal options As StoreFlags)
        ' The options passed in are kept, so later Update and Apply calls follow them. The form
        ' must not be Nothing; unlike Update, this method has no check for it.
        Me.StoreOptions = options
        If options.HasFlag(StoreFlags.State) Then
          ' State is applied first because the Normal check below decides whether bounds are
          ' applied at all.
          If form.WindowState <> Me.State Then
            form.WindowState = Me.State
          End If
        End If
        ' Bounds are only applied to a Normal form. A restored Maximized state skips them, and the
        ' form keeps whatever bounds it has.
        If form.WindowState = System.Windows.Forms.FormWindowState.Normal Then
          If options.HasFlag(StoreFlags.Location) Then
            ' Both coordinates must be recorded. Otherwise the form's current location is adopted,
            ' so the metric becomes complete without moving the window.
            If (Me.X <> Me.NOT_SET) AndAlso (Me.Y <> Me.NOT_SET) Then
              form.Location = Me.ToPoint
            Else
              Me.X = form.Location.X
              Me.Y = form.Location.Y
            End If
          End If
          If options.HasFlag(StoreFlags.Size) Then
            If (Me.Width <> Me.NOT_SET) AndAlso (Me.Height <> Me.NOT_SET) Then
              form.Size = Me.ToSize
            Else
              ' Update copies the form's location as well as its size, and its state if the State
              ' flag is set, so a fresh metric is filled in from the form.
              Me.Update(form)
            End If
          End If

        End If
      End Sub

      ''' <summary>
      ''' Instantiate a new Metric instance.
      ''' </summary>
      ''' <param name="form">The form to use for initializing the instance.</param>
      Public Sub New(ByVal form As System.Windows.Forms.Form)
        ' Every bound starts as NOT_SET, the state as Normal, and all options as enabled.
        Me.X = Me.NOT_SET
        Me.Y = Me.NOT_SET
        Me.Width = Me.NOT_SET
        Me.Height = Me.NOT_SET
        Me.State = FormWindowState.Normal
        Me.StoreOptions = StoreFlags.All
        ' With a form, its current Left/Top/Width/Height are taken whatever its WindowState is.
        ' With Nothing, the bounds stay NOT_SET.
        If form IsNot Nothing Then
          Me.X = form.Left
          Me.Y = form.Top
          Me.Width = form.Width
          Me.Height = form.Height
        End If
      End Sub

      ''' <summary>
      ''' A parameterless constructor is needed by XmlSerializer to create instances while loading.
      ''' </summary>
      Public Sub New()
        Me.X = Me.NOT_SET
        Me.Y = Me.NOT_SET
        Me.Width = Me.NOT_SET
        Me.Height = Me.NOT_SET
        Me.State = FormWindowState.Normal
        Me.StoreOptions = StoreFlags.All
      End Sub

      ''' <summary>
      ''' Get the point to use with the Form.Location property. This is the same as the X and Y properties.
      ''' </summary>
      Public Function ToPoint() As Point
        Return New Point(Me.X, Me.Y)
      End Function

      ''' <summary>
      ''' Get the size to use with the Form.Size property. This is the same as the Width and Height properties.
      ''' </summary>
      Public Function ToSize() As Size
        Return New Size(Me.Width, Me.Height)
      End Function

      Public Overrides Function ToString() As String
        ' Unset values print as "-", e.g. {X: 10, Y: -, Width: 800, Height: -, State: Normal,
        ' StoreOptions: All}.
        Return "{X: " & If(Me.X <> Me.NOT_SET, Me.X.ToString(), "-") & _
          ", Y: " & If(Me.Y <> Me.NOT_SET, Me.Y.ToString(), "-") & _
          ", Width: " & If(Me.Width <> Me.NOT_SET, Me.Width.ToString(), "-") & _
          ", Height: " & If(Me.Height <> Me.NOT_SET, Me.Height.ToString(), "-") & _
          ", State: " & Me.State.ToString() & _
          ", StoreOptions: " & Me.StoreOptions.ToString() & "}"
      End Function

      ''' <summary>
      ''' XML-serializable wrapper for a point, with a parameterless constructor for the serializer.
      ''' </summary>
      <XmlType("VellaZa.Framework.Forms.Common.Form.Metric.PointEx")> _
      <EditorBrowsable(EditorBrowsableState.Advanced)>
      Public Class PointEx

        ''' <summary>
        ''' With DefaultValue(0), a zero coordinate is not written to the XML.
        ''' </summary>
        <DefaultValue(0)> _
        <XmlAttribute> _
        Public Property X As Integer

        <DefaultValue(0)> _
        <XmlAttribute> _
        Public Property Y As Integer

        Public Sub New(ByVal x As Integer, ByVal y As Integer)
          Me.X = x
          Me.Y = y
        End Sub

        Public Sub New(ByVal point As Point)
          Me.X = point.X
          Me.Y = point.Y
        End Sub

        Public Sub New()
        End Sub

        Public Function ToPoint() As Point
          Return New Point(Me.X, Me.Y)
        End Function

      End Class

      ''' <summary>
      ''' Size counterpart of PointEx. Zero values are likewise left out of the XML.
      ''' </summary>
      <XmlType("VellaZa.Framework.Forms.Common.Form.Metric.SizeEx")> _
      <EditorBrowsable(EditorBrowsableState.Advanced)>
      Public Class SizeEx

        <DefaultValue(0)> _
        <XmlAttribute> _
        Public Property Width As Integer

        <DefaultValue(0)> _
        <XmlAttribute> _
        Public Property Height As Integer

        Public Sub New(ByVal width As Integer, ByVal height As Integer)
          Me.Width = width
          Me.Height = height
        End Sub

        Public Sub New(ByVal size As Size)
          Me.Width = size.Width
          Me.Height = size.Height
        End Sub

        Public Sub New()
        End Sub

        Public Function ToSize() As Size
          Return New Size(Me.Width, Me.Height)
        End Function

      End Class

      ''' <summary>
      ''' Bit flags that can be combined, e.g. Location Or State = 5. All is 7.
      ''' </summary>
      <Flags()> _
      <EditorBrowsable(EditorBrowsableState.Advanced)>
      <XmlType("VellaZa.Framework.Forms.Common.Form.StoreFlags")> _
      Public Enum StoreFlags As Integer
        Location = 1
        Size = 2
        State = 4
        All = Location Or Size Or State
      End Enum

    End Class

    <XmlType("VellaZa.Framework.Forms.Common.Form.AppBar")> _
    Public Class AppBar

      ''' <summary>
      ''' Set only by the form constructor. With a raw handle it stays Nothing, and SetPosition then
      ''' relies on the Size property.
      ''' </summary>
      Private _form As System.Windows.Forms.Form
      Private _handle As IntPtr
      Private _isRegistered As Boolean
      Private _callBackId As Integer
      ''' <summary>
      ''' Starts as None. Only the Dock setter changes it.
      ''' </summary>
      Private _dock As DockEdge = DockEdge.None
      Private _size As Size

      ''' <summary>
      ''' Shared between SetPosition on the caller's thread and DoResize on a timer thread. Access
      ''' goes through _abdLock.
      ''' </summary>
      Private abd As New APPBARDATA()
      Private ReadOnly _abdLock As New Object()

      Public Sub New(ByVal form As System.Windows.Forms.Form)
        _form = form
        ' Reading Form.Handle creates the window handle if it does not exist yet, so registration
        ' has a handle to pass.
        _handle = form.Handle
        _size = form.Size

        Register()
      End Sub

      Public Sub New(ByVal handle As IntPtr)
        _handle = handle

        Register()
      End Sub

      Public ReadOnly Property Form As System.Windows.Forms.Form
        Get
          Return _form
        End Get
      End Property

      Public ReadOnly Property Handle As IntPtr
        Get
          Return _handle
        End Get
      End Property

      Public ReadOnly Property IsRegistered As Boolean
        Get
          Return _isRegistered
        End Get
      End Property

      Public ReadOnly Property CallBackId As Integer
        Get
          Return _callBackId
        End Get
      End Property

      ''' <summary>
      ''' Setting this is the only public way to reserve or release screen space.
      ''' </summary>
      <Category("")> _
      <DefaultValue(GetType(DockEdge), "None")> _
      <Description("")> _
      <Browsable(True)> _
      Public Property Dock As DockEdge
        Get
          Return _dock
        End Get
        Set(value As DockEdge)
          ' Setting None removes the registration. Setting an edge registers again if needed.
          _dock = value
          If _dock <> DockEdge.None Then
            Register()
            SetPosition()
          Else
            Unregister()
          End If
        End Set
      End Property

      Public Property Size As Size
        Get
          Return _size
        End Get
        Set(value As Size)
          ' Only takes effect when no form is attached, because SetPosition overwrites _size from
          ' the form's size otherwise.
          _size = value
        End Set
      End Property

      ''' <summary>
      ''' Runs the query-and-set sequence again with the current Dock and size, e.g. after the form
      ''' was resized.
      ''' </summary>
      Public Function UpdatePosition() As Rectangle
        Return SetPosition()
      End Function

      Private Sub Register()
        ' Skipped when already registered, so the Dock setter can call it on every edge change.
        If Not _isRegistered Then
          ' A local structure, so the shared abd field is left untouched.
          Dim abd As New APPBARDATA()
          abd.cbSize = Marshal.SizeOf(abd)
          abd.hWnd = _handle
          ' RegisterWindowMessage returns the same id for the same string within a session. The
          ' shell sends app bar notifications to the window with this id.
          _callBackId = FW.Win32.User32.UnsafeNativeMethods.RegisterWindowMessage("AppBarMessage")
          abd.uCallbackMessage = _callBackId

          Dim uRet As ULong = FW.Win32.Shell32.Shell32.UnsafeNativeMethods.SHAppBarMessage(ABMsg.ABM_NEW, abd)
          ' ABM_NEW returns TRUE (1) on success, so any other result leaves the bar unregistered.
          _isRegistered = (uRet = 1UL)
        End If
      End Sub

      Private Sub Unregister()
        If _isRegistered Then
          Dim abd As New APPBARDATA()
          abd.cbSize = Marshal.SizeOf(abd)
          abd.hWnd = _handle

          ' Releases the reserved screen area. The flag is cleared whatever the call returns.
          FW.Win32.Shell32.Shell32.UnsafeNativeMethods.SHAppBarMessage(ABMsg.ABM_REMOVE, abd)
          _isRegistered = False
        End If
      End Sub

      Private Function SetPosition() As Rectangle
        ' An attached form's current size wins over any value set through Size.
        If _form IsNot Nothing Then
          _size = _form.Size
        End If

        SyncLock _abdLock
        abd.cbSize = Marshal.SizeOf(abd)
        abd.hWnd = _handle
        ' DockEdge values 0 to 3 are cast numerically to the shell edge values compared below.
        abd.uEdge = CType(_dock, ABEdge)
        ' A proposed rectangle is built on the primary monitor: full height for side edges, full
        ' width for top and bottom. The thickness comes from Size.
        If abd.uEdge = ABEdge.ABE_LEFT OrElse abd.uEdge = ABEdge.ABE_RIGHT Then
          abd.rc.top = 0
          abd.rc.bottom = SystemInformation.PrimaryMonitorSize.Height
          If abd.uEdge = ABEdge.ABE_LEFT Then
            abd.rc.left = 0
            abd.rc.right = Me.Size.Width
          Else
            ' Example: with a 1920-pixel-wide monitor and a width of 200, the right bar proposes
            ' left 1720, right 1920.
            abd.rc.right = SystemInformation.PrimaryMonitorSize.Width
            abd.rc.left = abd.rc.right - Me.Size.Width
          End If
        Else
          abd.rc.left = 0
          abd.rc.right = SystemInformation.PrimaryMonitorSize.Width
          If abd.uEdge = ABEdge.ABE_TOP Then
            abd.rc.top = 0
            abd.rc.bottom = Me.Size.Height
          Else
            abd.rc.bottom = SystemInformation.PrimaryMonitorSize.Height
            abd.rc.top = abd.rc.bottom - Me.Size.Height
          End If
        End If

        ' The shell may shrink or move the proposed rectangle, for example to avoid the taskbar or
        ' other app bars.
        FW.Win32.Shell32.Shell32.UnsafeNativeMethods.SHAppBarMessage(ABMsg.ABM_QUERYPOS, abd)

        ' After the query, the bar's thickness is put back against the edge the shell returned.
        ' Example: if right comes back as 1880, left becomes 1680.
        Select Case abd.uEdge
          Case ABEdge.ABE_LEFT
            abd.rc.right = abd.rc.left + Me.Size.Width
            Exit Select
          Case ABEdge.ABE_RIGHT
            abd.rc.left = abd.rc.right - Me.Size.Width
            Exit Select
          Case ABEdge.ABE_TOP
            abd.rc.bottom = abd.rc.top + Me.Size.Height
            Exit Select
          Case ABEdge.ABE_BOTTOM
            abd.rc.top = abd.rc.bottom - Me.Size.Height
            Exit Select
        End Select

        ' ABM_SETPOS reserves the final rectangle. The shell may adjust abd.rc again, and DoResize
        ' reads it afterwards.
        FW.Win32.Shell32.Shell32.UnsafeNativeMethods.SHAppBarMessage(ABMsg.ABM_SETPOS, abd)
        End SyncLock

        ' The move is deferred by 100 ms to a thread-pool thread. A new one-shot timer is made on
        ' each call.
        Dim timer As New System.Timers.Timer With {.Interval = 100}
        AddHandler timer.Elapsed, AddressOf DoResize
        timer.Start()

        Return New Rectangle
      End Function

      ''' <summary>
      ''' Resize the window to the reserved app bar area.
      ''' </summary>
      Private Sub DoResize(sender As Object, e As System.Timers.ElapsedEventArgs)
        ' The timer is stopped, unhooked and disposed on its first tick, so each SetPosition moves
        ' the window only once.
        Dim timer As System.Timers.Timer = DirectCast(sender, System.Timers.Timer)
        timer.Enabled = False
        RemoveHandler timer.Elapsed, AddressOf DoResize
        timer.Dispose()

        Dim hWnd As IntPtr
        Dim left, top, width, height As Integer
        ' The rectangle is copied under the lock so that a concurrent SetPosition cannot change it
        ' halfway. MoveWindow runs outside the lock.
        SyncLock _abdLock
          hWnd = abd.hWnd
          left = abd.rc.left
          top = abd.rc.top
          width = abd.rc.right - abd.rc.left
          height = abd.rc.bottom - abd.rc.top
        End SyncLock

        ' The last argument True makes the window repaint after the move.
        FW.Win32.User32.UnsafeNativeMethods.MoveWindow(hWnd, left, top, width, height, True)
      End Sub


      <EditorBrowsable(EditorBrowsableState.Advanced)>
      <XmlType("VellaZa.Framework.Forms.Common.Form.AppBar.DockEdge")> _
      Public Enum DockEdge As Integer
        ''' <summary>
        ''' None is -1 so that 0 to 3 line up with the shell's edge numbers. Setting it unregisters
        ''' the bar.
        ''' </summary>
        None = -1
        Left = 0
        Top = 1
        Right = 2
        Bottom = 3
      End Enum

    End Class

  End Class

End Namespace
