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
    ''' This is one timer shared by the whole module. Its Tag holds the single control being shown,
    ''' so only one control is tracked at a time.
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

      ' The timer is created on first use.
      If tmrVisibility Is Nothing Then
        tmrVisibility = New Timer
      End If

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
      tmrVisibility.Enabled = False
      Dim ctrl As Control = DirectCast(tmrVisibility.Tag, Control)

      If ctrl.InvokeRequired Then
        ctrl.BeginInvoke(DirectCast(Sub() If ctrl.Visible Then ctrl.Visible = False, MethodInvoker))
      Else
        If ctrl.Visible Then ctrl.Visible = False
      End If

      RemoveHandler tmrVisibility.Tick, AddressOf tmrVisibility_Tick
      tmrVisibility.Dispose()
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

  End Module

End Namespace
