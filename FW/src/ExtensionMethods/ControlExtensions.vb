Imports FW.Forms.Common

Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace ExtensionMethods

  ''' <summary>
  ''' The <see cref="ControlExtensions"/> module contains extension methods for the <see cref="Control"/> class.
  ''' </summary>
  ''' <remarks></remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.ExtensionMethods.ControlExtensions")>
  Public Module ControlExtensions

#Region " Events "

#Region " Visibility "

    ''' <summary>
    ''' This holds the most recently started timer. Each call creates its own timer whose Tag holds
    ''' the control being shown, so several controls can be tracked at a time.
    ''' </summary>
    Private tmrVisibility As Timer

#End Region

#End Region

#Region " Delegates "

#Region " EnabledAsyncDelegate "

    Private Delegate Sub EnabledAsyncDelegate(ctrl As Control, enabled As Boolean)

#End Region

#Region " TextAsyncDelegate "

    Private Delegate Sub TextAsyncDelegate(ctrl As Control, text As String)

#End Region

#End Region

#Region " Methods "

    ''' <summary>
    ''' (<see cref="Extension()"/>) Checks whether the <see cref="Control"/> object is initialized, not null (Nothing in Visual Basic) and not disposed.
    ''' </summary>
    ''' <param name="control">The <see cref="Control"/> object.</param>
    ''' <returns>
    ''' <c>True</c> if the <paramref name="control"/> is available for use, <c>False</c> otherwise.
    ''' </returns>
    ''' <remarks></remarks> 
    <Extension()>
    Public Function IsAvailable(control As Control) As Boolean
      Return control IsNot Nothing AndAlso Not control.IsDisposed
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Checks whether the <see cref="Control"/> is not available.
    ''' </summary>
    ''' <param name="control">The <see cref="Control"/> object.</param>
    ''' <returns>
    ''' <c>True</c> if the <paramref name="control"/> is not available, <c>False</c> otherwise.
    ''' </returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function IsNotAvailable(control As Control) As Boolean
      Return control Is Nothing OrElse control.IsDisposed
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Suspends the painting of the specified <see cref="Control"/>.
    ''' </summary>
    ''' <param name="control">The <see cref="Control"/> control.</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub SuspendDrawing(control As Control)
      General.SetDrawingMode(control, False)
    End Sub

    ''' <summary>
    ''' (<see cref="Extension()"/>) Resumes the painting of the specified <see cref="Control"/> and refresh.
    ''' </summary>
    ''' <param name="control">The <see cref="Control"/> control.</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub ResumeDrawing(control As Control)
      General.SetDrawingMode(control, True)
      ' Invalidate queues a repaint so that changes made while drawing was suspended appear.
      control.Invalidate()
    End Sub

    ''' <summary>
    ''' (<see cref="Extension()"/>) Re-locates the specified <see cref="Control"/> to the specified container.
    ''' </summary>
    ''' <param name="value">The <see cref="Control"/> control.</param>
    ''' <param name="container">The destination <see cref="Control"/> container.</param>
    ''' <exception cref="ArgumentNullException">
    ''' <paramref name="value"/> or <paramref name="container"/> is <c>Nothing</c>.
    ''' </exception>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub RepositionControl(value As Control, container As Control)
      If value.IsNotAvailable Then
        Throw New ArgumentNullException(NameOf(value),
                                        String.Format("{0} is null (Nothing in Visual Basic) or disposed.", NameOf(value)))
      End If

      If container.IsNotAvailable Then
        Throw New ArgumentNullException(NameOf(container),
                                        String.Format("{0} is null (Nothing in Visual Basic) or disposed.", NameOf(container)))
      End If

      ' Parent is set first. The location is then shifted by the container's own offset. For
      ' example, a control at (150, 80) moved into a container at (100, 50) ends at (50, 30).
      value.Parent = container
      value.Location = New Point(value.Left - container.Left, value.Top - container.Top)
    End Sub

    ''' <summary>
    ''' (<see cref="Extension()"/>) Captures the specified <see cref="Control"/> and creates a <see cref="Bitmap"/> out of it.
    ''' </summary>
    ''' <param name="value">The <see cref="Control"/> control.</param>
    ''' <returns>
    ''' Returns an anonymous tuple class object with the following properties:
    ''' <list type="definition">
    ''' <item>
    ''' <term><c>Success As Boolean</c></term>
    ''' <description>A value that holds a value indicating whether the operation was successful.</description>
    ''' </item>
    ''' <item>
    ''' <term><c>Result As Bitmap</c></term>
    ''' <description>The <see cref="Bitmap"/> image that was created.</description>
    ''' </item>
    ''' <item>
    ''' <term><c>Message As String</c></term>
    ''' <description>The <see cref="Exception"/> message if the operation failed, <c>Nothing</c> otherwise.</description>
    ''' </item>
    ''' </list>
    ''' </returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function ToBitmap(value As Control) As (Success As Boolean, Result As Bitmap, Message As String)
      Dim bmp As Bitmap
      Try
        ' The bitmap uses premultiplied 32-bit ARGB. Any exception, such as a zero width or height
        ' rejected by the Bitmap constructor, becomes Success = False with the message.
        bmp = New Bitmap(value.Width, value.Height, PixelFormat.Format32bppPArgb)
        value.DrawToBitmap(bmp, New Rectangle(0, 0, value.Width, value.Height))
      Catch ex As Exception
        Return (False, Nothing, ex.Message)
      End Try

      ' On success the caller owns the bitmap and must dispose it.
      Return (True, bmp, Nothing)
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Make the <see cref="Control"/> visible for the specified time duration in milliseconds
    ''' and invisible after the duration expires.
    ''' </summary>
    ''' <param name="ctrl">The <see cref="Control"/> to make visible for a period of time.</param>
    ''' <param name="duration">The duration in milliseconds for which the <paramref name="ctrl"/> will be visible.</param>
    ''' <remarks>Thread-safe.</remarks>
    <Extension()>
    Public Sub VisibleForDuration(ctrl As Control, Optional duration As Integer = 2000)
      ' The duration is in milliseconds and must be at least 1.
      If ctrl.IsNotAvailable Then Throw New ArgumentNullException(NameOf(ctrl), "Control is null (Nothing in Visual Basic) or is disposed.")
      If duration < 1 Then Throw New ArgumentOutOfRangeException(NameOf(duration), "Duration must be a positive integer.")

      ' The timer must be created on the control's own thread, which runs a message loop.
      If ctrl.InvokeRequired Then
        ctrl.BeginInvoke(DirectCast(Sub() VisibleForDuration(ctrl, duration), MethodInvoker))
        Return
      End If

      ' A new timer is created for each call.
      tmrVisibility = New Timer

      tmrVisibility.Interval = duration
      tmrVisibility.Tag = ctrl
      AddHandler tmrVisibility.Tick, AddressOf tmrVisibility_Tick

      ' Visible is set on the control's own thread. BeginInvoke posts the change and returns
      ' without waiting for it.
      If ctrl.InvokeRequired Then
        ctrl.BeginInvoke(DirectCast(Sub() If Not ctrl.Visible Then ctrl.Visible = True, MethodInvoker))
      Else
        If Not ctrl.Visible Then ctrl.Visible = True
      End If

      tmrVisibility.Enabled = True
    End Sub

    ''' <summary>
    ''' The tick hides the control held in Tag, then detaches this handler and disposes the timer.
    ''' </summary>
    Private Sub tmrVisibility_Tick(sender As Object, e As EventArgs)
      ' The timer is disabled first so the hide runs once per start.
      Dim tmr As Timer = DirectCast(sender, Timer)
      tmr.Enabled = False
      Dim ctrl As Control = DirectCast(tmr.Tag, Control)

      If ctrl.InvokeRequired Then
        ctrl.BeginInvoke(DirectCast(Sub() If ctrl.Visible Then ctrl.Visible = False, MethodInvoker))
      Else
        If ctrl.Visible Then ctrl.Visible = False
      End If

      RemoveHandler tmr.Tick, AddressOf tmrVisibility_Tick
      tmr.Dispose()
    End Sub

    ''' <summary>
    ''' (<see cref="Extension()"/>) Gets the full path of the specified <see cref="Control"/> as a string.
    ''' </summary>
    ''' <param name="ctrl">The <see cref="Control"/> object.</param>
    ''' <returns>The full path of the specified <paramref name="ctrl"/> as a string.</returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function GetFullPath(ctrl As Control) As String
      ' Names are gathered from the control up to the root, then reversed so the root comes first.
      ' Each name is appended with a "." after it, for example "Form1.panel1.button1.".
      Dim names As New List(Of String)
      doGetFullPath(ctrl, names)
      names.Reverse()
      Dim sb As New StringBuilder(1024)
      For i = 0 To names.Count - 1
        sb.Append(names(i))
        sb.Append(".")
      Next

      Return sb.RemoveRight(1, 0)
    End Function

    Private Function doGetFullPath(ctrl As Control, Optional ByRef names As List(Of String) = Nothing) As Control
      ' Unnamed controls are left out. A name already collected further down the chain is added
      ' only once.
      If Not names.Contains(ctrl.Name) AndAlso ctrl.Name.IsNotEmpty Then names.Add(ctrl.Name)

      ' Each recursive call walks one level up and returns Nothing, so the loop body runs at most
      ' once per level.
      While ctrl IsNot Nothing AndAlso ctrl.Parent IsNot Nothing
        ctrl = doGetFullPath(ctrl.Parent, names)
      End While

      Return Nothing
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Provides a thread-safe call on the <see cref="Control.Enabled"/> property of a <see cref="Control"/>.
    ''' </summary>
    ''' <param name="ctrl">The <see cref="Control"/> to call thread-safe.</param>
    ''' <param name="enabled">
    ''' The value to assign to the <see cref="Control.Enabled"/> property of the <paramref name="ctrl"/>.
    ''' </param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub EnabledAsync(ctrl As Control, enabled As Boolean)
      ' Off the UI thread, the call is posted back to the same method, which then finds
      ' InvokeRequired False. It returns before Enabled changes, and BeginInvoke needs the
      ' control's handle to exist.
      If ctrl.InvokeRequired Then
        Dim d As New EnabledAsyncDelegate(AddressOf EnabledAsync)
        ctrl.BeginInvoke(d, New Object() {ctrl, enabled})
      Else
        ctrl.Enabled = enabled
      End If
    End Sub

    ''' <summary>
    ''' (<see cref="Extension()"/>) Provides a thread-safe call on the <see cref="Control.Text"/> property of a <see cref="Control"/>.
    ''' </summary>
    ''' <param name="ctrl">The <see cref="Control"/> to call thread-safe.</param>
    ''' <param name="text">
    ''' The value to assign to the <see cref="Control.Text"/> property of the <paramref name="ctrl"/>.
    ''' </param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub TextAsync(ctrl As Control, text As String)
      ' Off the UI thread, the call is posted back to this method and runs asynchronously. Text
      ' may not have changed when the call returns.
      If ctrl.InvokeRequired Then
        Dim d As New TextAsyncDelegate(AddressOf TextAsync)
        ctrl.BeginInvoke(d, New Object() {ctrl, text})
      Else
        ctrl.Text = text
      End If
    End Sub

#End Region

#Region " Control Property-Setters "
    ''' <summary>
    ''' Sets the <see cref='Control.Text'/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Text(ByVal control As Control, ByVal value As String)
        ' A Nothing control throws NullReferenceException here. The same holds for every setter in
        ' this region.
        control.Text = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Tag"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Tag(ByVal control As Control, ByVal value As Object)
        control.Tag = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Font"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Font(ByVal control As Control, ByVal value As Font)
        control.Font = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Left"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Left(ByVal control As Control, ByVal value As Integer)
        control.Left = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Top"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Top(ByVal control As Control, ByVal value As Integer)
        control.Top = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Width"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Width(ByVal control As Control, ByVal value As Integer)
        control.Width = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Height"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Height(ByVal control As Control, ByVal value As Integer)
        control.Height = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Enabled"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Enabled(ByVal control As Control, ByVal value As Boolean)
        control.Enabled = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.TabIndex"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub TabIndex(ByVal control As Control, ByVal value As Integer)
        control.TabIndex = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.BackColor"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub BackColor(ByVal control As Control, ByVal value As Color)
        control.BackColor = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.ForeColor"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub ForeColor(ByVal control As Control, ByVal value As Color)
        control.ForeColor = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Cursor"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Cursor(ByVal control As Control, ByVal value As Cursor)
        control.Cursor = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Location"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Location(ByVal control As Control, ByVal value As Point)
        control.Location = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.ClientSize"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub ClientSize(ByVal control As Control, ByVal value As Size)
        control.ClientSize = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.Size"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Size(ByVal control As Control, ByVal value As Size)
        control.Size = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.MaximumSize"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub MaximumSize(ByVal control As Control, ByVal value As Size)
        control.MaximumSize = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="Control.MinimumSize"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub MinimumSize(ByVal control As Control, ByVal value As Size)
        control.MinimumSize = value
    End Sub
#End Region

#Region " ToolStripItem Property-Setters "
    ''' <summary>
    ''' Sets the <see cref="ToolStripItem.Text"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Text(ByVal control As ToolStripItem, ByVal value As String)
        ' As with the Control setters, a Nothing item throws. ToolStripItem is not a Control, so
        ' IsAvailable is not used for it anywhere in this module.
        control.Text = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="ToolStripItem.Tag"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Tag(ByVal control As ToolStripItem, ByVal value As Object)
        control.Tag = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="ToolStripItem.Font"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Font(ByVal control As ToolStripItem, ByVal value As Font)
        control.Font = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="ToolStripItem.Enabled"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Enabled(ByVal control As ToolStripItem, ByVal value As Boolean)
        control.Enabled = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="ToolStripItem.ForeColor"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub ForeColor(ByVal control As ToolStripItem, ByVal value As Color)
        control.ForeColor = value
    End Sub

    ''' <summary>
    ''' Sets the <see cref="ToolStripItem.Size"/> property to the specified value.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Sub Size(ByVal control As ToolStripItem, ByVal value As Size)
        control.Size = value
    End Sub
#End Region

#Region " Control Property-Getters "
    ''' <summary>
    ''' Gets the name of this <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Function Name(ByVal control As Control) As String
        ' A Nothing or disposed control gives an empty string instead of throwing.
        If IsAvailable(control) Then Return control.Name
        Return String.Empty
    End Function

    ''' <summary>
    ''' Gets the bounds within which the <see cref="Control"/> is displayed, in parent's client coordinates.
    ''' </summary>
    <Extension()>
    Public Function [Bounds](ByVal control As Control) As Rectangle
        ' No availability check, unlike the neighbouring getters, so a Nothing control throws
        ' NullReferenceException. The same holds for Font, Cursor, DisplayRectangle, Location and
        ' ClientSize below.
        Return control.Bounds
    End Function

    ''' <summary>
    ''' Gets the text associated with this <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function [Text](ByVal control As Control) As String
        If IsAvailable(control) Then Return control.Text
        Return String.Empty
    End Function

    ''' <summary>
    ''' Gets the user-defined data associated with the control in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function [Tag](ByVal control As Control) As Object
        ' Returns Nothing both for a missing control and for a control whose Tag is Nothing, so
        ' callers cannot tell the two apart.
        If IsAvailable(control) Then Return control.Tag
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the font of the text displayed by the <see cref="Control"/>.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension()>
    Public Function [Font](ByVal control As Control) As Font
        Return control.Font
    End Function

    ''' <summary>
    ''' Gets the left coordinate of the <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function Left(ByVal control As Control) As Integer
        If IsAvailable(control) Then Return control.Left
        ' Nothing converts to the Integer default, so a Nothing or disposed control yields 0. That
        ' is the same as a real Left of 0.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the top coordinate of the <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function Top(ByVal control As Control) As Integer
        If IsAvailable(control) Then Return control.Top
        ' Unavailable controls yield 0, as in Left.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the width of the <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function Width(ByVal control As Control) As Integer
        If IsAvailable(control) Then Return control.Width
        ' Unavailable controls yield 0, as in Left.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the height of the <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function Height(ByVal control As Control) As Integer
        If IsAvailable(control) Then Return control.Height
        ' Unavailable controls yield 0, as in Left.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets a value indicating whether the control can respond to user interaction in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function Enabled(ByVal control As Control) As Boolean
        If IsAvailable(control) Then Return control.Enabled
        ' Nothing becomes False for Boolean, so an unavailable control reads as disabled.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets or sets the tab order of the <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function TabIndex(ByVal control As Control) As Integer
        If IsAvailable(control) Then Return control.TabIndex
        ' Unavailable controls yield tab index 0.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the background color of the <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function BackColor(ByVal control As Control) As Color
        If IsAvailable(control) Then Return control.BackColor
        ' Nothing becomes the default Color, which equals Color.Empty.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the foreground color of the <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function ForeColor(ByVal control As Control) As Color
        If IsAvailable(control) Then Return control.ForeColor
        ' Unavailable controls yield Color.Empty.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the cursor that is displayed when the mouse pointer is over the <see cref="Control"/>.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    ''' <remarks>
    ''' For resources, you can reference such as the following: My.Resources.[Resource_Name].Cursor
    ''' </remarks>
    <Extension()>
    Public Function [Cursor](ByVal control As Control) As Cursor
        Return control.Cursor
    End Function

    ''' <summary>
    ''' Gets the rectangle that represents the display area of the <see cref="Control"/>.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension()>
    Public Function DisplayRectangle(ByVal control As Control) As Rectangle
        Return control.DisplayRectangle
    End Function

    ''' <summary>
    ''' Gets the coordinates of the upper-left corner of the <see cref="Control"/> relative to the upper-left corner of its container.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension()>
    Public Function Location(ByVal control As Control) As Point
        Return control.Location
    End Function

    ''' <summary>
    ''' Gets the size of the client area of the <see cref="Control"/>.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension()>
    Public Function ClientSize(ByVal control As Control) As Size
        Return control.ClientSize
    End Function

    ''' <summary>
    ''' Gets the size of the <see cref="Control"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension()>
    Public Function [Size](ByVal control As Control) As Size
        ' This getter checks availability even though it lacks the TargetFramework attribute.
        ' Nothing here is a Size of 0 by 0.
        If IsAvailable(control) Then Return control.Size
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the upper size limit the <see cref="Control"/>'s size can be adjusted to.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function MaximumSize(ByVal control As Control) As Size
        If IsAvailable(control) Then Return control.MaximumSize
        ' Unavailable controls yield a Size of 0 by 0.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the lower size limit the <see cref="Control"/>'s size can be adjusted to.
    ''' </summary>
    ''' <param name="control">The source <see cref="Control"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function MinimumSize(ByVal control As Control) As Size
        If IsAvailable(control) Then Return control.MinimumSize
        ' Unavailable controls yield a Size of 0 by 0.
        Return Nothing
    End Function
#End Region

#Region " ToolStripItem Property-Getters "
    ''' <summary>
    ''' Gets or sets the text that is to be displayed on the <see cref="ToolStripItem"/>.
    ''' </summary>
    ''' <param name="control">The source <see cref="ToolStripItem"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function [Text](ByVal control As ToolStripItem) As String
        ' Only Nothing is filtered. ToolStripItem gets no IsDisposed check here.
        If (control IsNot Nothing) Then Return control.Text
        Return String.Empty
    End Function

    ''' <summary>
    ''' Gets or sets the user-defined data associated with the control in a thread-safe way.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Function Tag(ByVal control As ToolStripItem) As Object
        If (control IsNot Nothing) Then Return control.Tag
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the font of the text displayed by the <see cref="ToolStripItem"/>.
    ''' </summary>
    ''' <param name="control">The source <see cref="ToolStripItem"/>.</param>
    <Extension()>
    Public Function [Font](ByVal control As ToolStripItem) As Font
        ' A Nothing item throws NullReferenceException. The Size getter below behaves the same
        ' way.
        Return control.Font
    End Function

    ''' <summary>
    ''' Gets or sets a value that determines whether the <see cref="ToolStripItem"/> is available.
    ''' </summary>
    ''' <param name="control">The source <see cref="ToolStripItem"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function [Enabled](ByVal control As ToolStripItem) As Boolean
        If (control IsNot Nothing) Then Return control.Enabled
        ' A Nothing item gives False.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets or sets the foreground color of the <see cref="ToolStripItem"/> in a thread-safe way.
    ''' </summary>
    ''' <param name="control">The source <see cref="ToolStripItem"/>.</param>
    <Extension(), TargetFramework(Framework._20)>
    Public Function ForeColor(ByVal control As ToolStripItem) As Color
        If (control IsNot Nothing) Then Return control.ForeColor
        ' A Nothing item gives Color.Empty.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the size of the <see cref="ToolStripItem"/>.
    ''' </summary>
    ''' <param name="control">The source <see cref="ToolStripItem"/>.</param>
    <Extension()>
    Public Function [Size](ByVal control As ToolStripItem) As Size
        Return control.Size
    End Function
#End Region

  End Module

End Namespace
