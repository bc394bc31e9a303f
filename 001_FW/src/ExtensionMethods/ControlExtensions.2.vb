Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
''' <summary>
''' Setter and getter extensions that mirror Control and ToolStripItem properties. Setters write
''' straight to the property with no null or disposal check. Most Control getters fall back to a
''' default value when the control is Nothing or disposed.
''' </summary>
Public Module ControlExtensions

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
    ''' Gets a value that indicates whether the specified <see cref="Control"/> is available in a thread-safe way.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Function IsAvailable(ByVal control As Control) As Boolean
        ' Checks only for Nothing and IsDisposed. It does not test IsHandleCreated or which thread
        ' is calling, and the property read that follows runs on the calling thread.
        Return (control IsNot Nothing AndAlso Not control.IsDisposed)
    End Function

    ''' <summary>
    ''' Gets a value that indicates whether the specified <see cref="Control"/> is not available in a thread-safe way.
    ''' </summary>
    <Extension(), TargetFramework(Framework._20)>
    Public Function IsNotAvailable(ByVal control As Control) As Boolean
        ' Exact negation of IsAvailable, so the two must change together.
        Return (control Is Nothing OrElse control.IsDisposed)
    End Function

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
