Imports System.Windows.Forms
Imports FW.Win32.Constants
Imports FW.Win32.User32
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Forms.Common

  ''' <summary>
  ''' Shared helpers for key filtering, redraw control and drag-to-scroll panning.
  ''' </summary>
  <XmlType("VellaZa.Framework.Forms.Common.General")>
  Public Class General

    ''' <summary>
    ''' Allow only integers to be part of the keyevent, supress the key if not an integer.
    ''' </summary>
    ''' <param name="e">The System.Windows.Forms.KeyEventArgs holds data from the keydown event.</param>
    Public Shared Sub IntegersOnly(ByRef e As KeyEventArgs)
      ' A null argument raises ArgumentException, not ArgumentNullException.
      If e Is Nothing Then
        Throw (New ArgumentException("e is null (Nothing in Visual Basic).", "e"))
      End If
      Select Case e.KeyCode
        ' KeyCode excludes modifiers, so a digit key pressed with Shift is checked separately.
        Case Keys.NumPad0 To Keys.NumPad9, Keys.D0 To Keys.D9
          e.SuppressKeyPress = e.Shift
        ' Editing and navigation keys pass. Every other key, including Tab and Enter, has its
        ' KeyPress suppressed.
        Case Keys.Delete, Keys.Back, Keys.Escape, Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End
          e.SuppressKeyPress = False
        Case Else
          e.SuppressKeyPress = True
      End Select
    End Sub

    ''' <summary>
    ''' Enable (true) or disable (false) drawing on the specified form.
    ''' </summary>
    ''' <param name="form">The form to be used.</param>
    ''' <param name="enableRedrawing">True to enable drawmode, false to disable.</param>
    Public Shared Sub SetDrawingMode(ByVal form As System.Windows.Forms.Form, ByVal enableRedrawing As Boolean)
      ' WM_SETREDRAW with false stops painting. Refresh after re-enabling repaints whatever was
      ' invalidated during the pause. The form is not checked for Nothing.
      FW.Win32.User32.UnsafeNativeMethods.Message.SendMessage(form.Handle, WinMessages.WM_SETREDRAW, enableRedrawing, IntPtr.Zero)
      If (enableRedrawing) Then
        form.Refresh()
      End If
    End Sub

    ''' <summary>
    ''' Enable (true) or disable (false) drawing on the specified control.
    ''' </summary>
    ''' <param name="control">The control to be used.</param>
    ''' <param name="enableRedrawing">True to enable drawmode, false to disable.</param>
    Public Shared Sub SetDrawingMode(ByVal control As Control, ByVal enableRedrawing As Boolean)
      ' A null or disposed control is ignored. A call from another thread is queued with
      ' BeginInvoke and returns before the change is made.
      If control IsNot Nothing AndAlso Not control.IsDisposed Then
        If control.InvokeRequired Then
          Dim d As New SetDrawingModeDelegate(AddressOf General.SetDrawingMode)
          control.BeginInvoke(d, New Object() {control, enableRedrawing})
        Else
          FW.Win32.User32.UnsafeNativeMethods.Message.SendMessage(control.Handle, WinMessages.WM_SETREDRAW, enableRedrawing, IntPtr.Zero)
          If (enableRedrawing) Then
            control.Refresh()
          End If
        End If
      End If
    End Sub

    ''' <summary>
    ''' The list is created on first use and set back to Nothing when the last entry is removed.
    ''' </summary>
    Private Shared Property MousePanEntries As List(Of MousePanEntry)

    ''' <summary>
    ''' Add mouse pan support.
    ''' </summary>
    Public Shared Sub AddMousePanSupport(ByVal control As Control, Optional ByVal linkedControl As Control = Nothing)
      ' Only the presence of a parent is checked here. MouseMove casts that parent to
      ' ScrollableControl.
      If control.Parent Is Nothing Then
        Throw (New ArgumentException("The specified Control must have a parent that has an AutoScroll property.", "control"))
      End If
      If Not (linkedControl Is Nothing) Then
        If linkedControl.Parent Is Nothing Then
          Throw (New ArgumentException("The specified linkedControl must have a parent that has an AutoScroll property.", "control"))
        End If
      End If

      If MousePanEntries Is Nothing Then
        MousePanEntries = New List(Of MousePanEntry)
      End If

      ' Registering the same control again does nothing, and any linkedControl passed on the
      ' repeat call is ignored.
      If GetMousePanEntry(control) Is Nothing Then
        Dim entry As MousePanEntry = New MousePanEntry(control, linkedControl)
        AddHandler entry.Control.MouseDown, AddressOf MousePan_MouseDown
        AddHandler entry.Control.MouseMove, AddressOf MousePan_MouseMove
        AddHandler entry.Control.MouseUp, AddressOf MousePan_MouseUp
        MousePanEntries.Add(entry)
      End If
    End Sub

    Public Shared Sub RemoveMousePanSupport(ByVal control As Control)
      Dim entry As MousePanEntry = GetMousePanEntry(control)
      If Not (entry Is Nothing) Then
        RemoveHandler entry.Control.MouseDown, AddressOf MousePan_MouseDown
        RemoveHandler entry.Control.MouseMove, AddressOf MousePan_MouseMove
        RemoveHandler entry.Control.MouseUp, AddressOf MousePan_MouseUp
        MousePanEntries.Remove(entry)
        entry.Dispose()
        entry = Nothing
        If MousePanEntries.Count = 0 Then
          MousePanEntries = Nothing
        End If
      End If
    End Sub

    Private Shared Sub MousePan_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
      If e.Button = System.Windows.Forms.MouseButtons.Left Then
        Dim entry As MousePanEntry = GetMousePanEntry(CType(sender, Control))
        If Not (entry Is Nothing) Then
          entry.IsMouseDown = True
          entry.MouseStartPoint = New System.Drawing.Point(e.X, e.Y)
          MousePan_SetCursor(entry)
        End If
      End If
    End Sub

    Private Shared Sub MousePan_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
      Dim entry As MousePanEntry = GetMousePanEntry(CType(sender, Control))
      If Not (entry Is Nothing) Then
        If entry.IsMouseDown Then
          ' AutoScrollPosition reads back negative but is set with positive values. For example,
          ' start X 100, mouse X 60 and current X -50 give 40 + 50 = 90.
          Dim scrollX As Integer = (entry.MouseStartPoint.X - e.X) - CType(entry.Parent, ScrollableControl).AutoScrollPosition.X
          Dim scrollY As Integer = (entry.MouseStartPoint.Y - e.Y) - CType(entry.Parent, ScrollableControl).AutoScrollPosition.Y
          CType(entry.Parent, ScrollableControl).AutoScrollPosition = New System.Drawing.Point(scrollX, scrollY)
          If Not (entry.LinkedParent Is Nothing) Then
            ' LinkedParent holds the linked control itself, so its parent is scrolled by the same
            ' offset.
            CType(entry.LinkedParent.Parent, ScrollableControl).AutoScrollPosition = New System.Drawing.Point(scrollX, scrollY)
          End If
        End If
      End If
    End Sub

    Private Shared Sub MousePan_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
      Dim entry As MousePanEntry = GetMousePanEntry(CType(sender, Control))
      If Not (entry Is Nothing) Then
        entry.IsMouseDown = False
        MousePan_SetCursor(entry)
      End If
    End Sub

    ''' <summary>
    ''' Entries are matched by reference, one per control.
    ''' </summary>
    Private Shared Function GetMousePanEntry(control As Control) As MousePanEntry
      If Not (MousePanEntries Is Nothing) Then
        For Each entry As MousePanEntry In MousePanEntries
          If entry.Control Is control Then
            Return entry
          End If
        Next
      End If
      Return Nothing
    End Function

    Private Shared Sub MousePan_SetCursor(entry As MousePanEntry)
      If entry.IsMouseDown Then
        ' The cursor is changed on the scrolled parent, not on the panned control.
        entry.Parent.Cursor = Cursors.SizeAll
      Else
        entry.Parent.Cursor = Cursors.Default
      End If
    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Common.General.MousePanEntry")>
    Private Class MousePanEntry
      Implements IDisposable

      ''' <summary>
      ''' Gets or sets the Control_ to be panned.
      ''' </summary>
      Public Property Control As Control
      ''' <summary>
      ''' Gets or sets the parent container beloning to the control.
      ''' </summary>
      Public Property Parent As Control
      ''' <summary>
      ''' Gets or sets the linked parent container to pan same time as the control.
      ''' </summary>
      Public Property LinkedParent As Control
      ''' <summary>
      ''' Gets or sets the mouse status.
      ''' </summary>
      Public Property IsMouseDown As Boolean
      ''' <summary>
      ''' Gets or sets the place where the mouse is down.
      ''' </summary>
      Public Property MouseStartPoint As System.Drawing.Point

      ''' <summary>
      ''' Instantiate a new instance of the entry.
      ''' </summary>
      ''' <param name="control">The control to be panned.</param>
      Public Sub New(ByVal control As Control, Optional ByVal linkedControl As Control = Nothing)
        Me.Control = control
        Me.Parent = control.Parent
        Me.LinkedParent = linkedControl
      End Sub

      Private disposedValue As Boolean ' To detect redundant calls

      ''' <summary>
      ''' Dispose any resources used by the object.
      ''' </summary>
      Protected Overridable Sub Dispose(disposing As Boolean)
        ' This only drops references. RemoveMousePanSupport detaches the event handlers before
        ' calling it.
        If Not Me.disposedValue Then
          If disposing Then
            Me.Control = Nothing
            Me.Parent = Nothing
            Me.LinkedParent = Nothing
          End If
        End If
        Me.disposedValue = True
      End Sub

      ''' <summary>
      ''' Dispose any resources used by the object.
      ''' </summary>
      Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
      End Sub

    End Class

    <XmlType("VellaZa.Framework.Forms.Common.General.Margin")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class Margin
      Public Property Left As Integer
      Public Property Right As Integer
      Public Property Top As Integer
      Public Property Bottom As Integer

      Public Sub New(ByVal left As Integer, ByVal right As Integer, ByVal top As Integer, ByVal bottom As Integer)
        Me.Left = left
        Me.Right = right
        Me.Top = top
        Me.Bottom = bottom
      End Sub

      ''' <summary>
      ''' Left and Top stay 0.
      ''' </summary>
      Public Sub New(ByVal right As Integer, ByVal bottom As Integer)
        Me.Right = right
        Me.Bottom = bottom
      End Sub

      Public Sub New(ByVal all As Integer)
        Me.Left = all
        Me.Right = all
        Me.Top = all
        Me.Bottom = all
      End Sub

      Public Sub New()
      End Sub

      ''' <summary>
      ''' Returns true if all the sides are equal to 0.
      ''' </summary>
      Public ReadOnly Property IsEmpty As Boolean
        Get
          Return (Me.Left = 0) AndAlso (Me.Right = 0) AndAlso (Me.Top = 0) AndAlso (Me.Bottom = 0)
        End Get
      End Property

      ''' <summary>
      ''' Enlarges the margin all around by the specified amount.
      ''' </summary>
      ''' <param name="size">The amount to add to each side.</param>
      Public Sub Inflate(ByVal size As Integer)
        Me.Left += size
        Me.Right += size
        Me.Top += size
        Me.Bottom += size
      End Sub

      ''' <summary>
      ''' Shrinks the margin all around by the specified amount.
      ''' </summary>
      ''' <param name="size">The amount to subtract from each side.</param>
      Public Sub Deflate(ByVal size As Integer)
        ' Values are not clamped, so a side can become negative.
        Me.Left -= size
        Me.Right -= size
        Me.Top -= size
        Me.Bottom -= size
      End Sub

      Public Shared Function Empty() As Margin
        Return New Margin()
      End Function

      Public Overrides Function ToString() As String
        ' The output order is Top, Right, Bottom, Left, which differs from the constructor order
        ' of Left, Right, Top, Bottom.
        Return String.Format("Top: {0}, Right: {1}, Bottom: {2}, Left: {3}", Me.Top.ToString(), Me.Right.ToString(), Me.Bottom.ToString(), Me.Left.ToString())
      End Function

    End Class

    <XmlType("VellaZa.Framework.Forms.Common.General.BorderStyles")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum BorderStyles
      None
      Flat
      Raised
    End Enum

    ''' <summary>
    ''' The signature matches the Control overload of SetDrawingMode, so AddressOf binds to that
    ''' overload.
    ''' </summary>
    Private Delegate Sub SetDrawingModeDelegate(ByVal control As Control, ByVal enableRedrawing As Boolean)

  End Class

End Namespace
