Imports FW.Win32.User32.UnsafeNativeMethods
Imports General = FW.Forms.Common.General
Imports FW.Forms.Common.General
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports FW.Win32.Constants

Namespace ExtensionMethods

#Region " Controls/Forms Extensions "

    ''' <summary>
    ''' Provides a collection of Form-related extensions.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.FormExtensions")>
    Public Module FormExtensions


#Region " Public Methods "

#Region " Form Size/State "

        ''' <summary>
        ''' Sets the specified <see cref="Form"/> to the specified position with the specified margin within the screen it is associated with, based on the working area.
        ''' </summary>
        ''' <param name="form">The Form to set the position for.</param>
        ''' <param name="position">The position the form is to be set in.</param>
        ''' <param name="margin">The margin between the screen and the side the form is going to be set.</param>
        ''' <exception cref="ArgumentNullException">The form is null.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetPosition(form As Form, position As Forms.Common.Structures.ContentAlignment, margin As Margin)

            ' Checked first because Screen.FromHandle below reads form.Handle, which creates the
            ' window handle if it does not exist yet.
            If form.IsNotAvailable Then Throw New ArgumentNullException(NameOf(form), $"The {NameOf(form)} parameter is null (Nothing in Visual Basic) or disposed.")

            ' Unless specified otherwise, get location of the screen's top-left corner from the working area.
            Dim x As Integer = 0
            Dim y As Integer = 0

            ' Sets position of the form depending on the position specified and/or screen dimensions.
            Select Case position

                ' Set form to top-left of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.TopLeft

                    ' Set form to top-center of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.TopCenter
                    ' Integer division truncates. A working area 1920 wide and a form 801 wide
                    ' give 960 - 400 = 560.
                    x = (Screen.FromHandle(form.Handle).WorkingArea.Width \ 2) - (form.Width \ 2)

                    ' Set form to top-right of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.TopRight
                    ' The form's right edge meets the working area's width. For example, 1920 -
                    ' 800 = 1120.
                    x = (Screen.FromHandle(form.Handle).WorkingArea.Width - form.Width)

                    ' Set form to center-left of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.MiddleLeft
                    y = (Screen.FromHandle(form.Handle).WorkingArea.Height \ 2) - (form.Height \ 2)

                    ' Set form to mid-center of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.MiddleCenter
                    x = (Screen.FromHandle(form.Handle).WorkingArea.Width \ 2) - (form.Width \ 2)
                    y = (Screen.FromHandle(form.Handle).WorkingArea.Height \ 2) - (form.Height \ 2)

                    ' Set form to center-right of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.MiddleRight
                    x = (Screen.FromHandle(form.Handle).WorkingArea.Width - form.Width)
                    y = (Screen.FromHandle(form.Handle).WorkingArea.Height \ 2) - (form.Height \ 2)

                    ' Set form to the bottom-left of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.BottomLeft
                    y = (Screen.FromHandle(form.Handle).WorkingArea.Height - form.Height)

                    ' Set form to bottom-center of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.BottomCenter
                    x = (Screen.FromHandle(form.Handle).WorkingArea.Width \ 2) - (form.Width \ 2)
                    y = (Screen.FromHandle(form.Handle).WorkingArea.Height - form.Height)

                    ' Set form to bottom-right of screen.
                Case FW.Forms.Common.Structures.ContentAlignment.BottomRight
                    x = (Screen.FromHandle(form.Handle).WorkingArea.Width - form.Width)
                    y = (Screen.FromHandle(form.Handle).WorkingArea.Height - form.Height)

                    ' Throw exception if position value is out of range of ContentAlignment's values.
                Case Else
                    ' Reached for values that have no Case, before the form is moved.
                    Throw New ArgumentOutOfRangeException(NameOf(position), $"The {NameOf(position)} parameter is out of range. Position value is {position.ToString()}")
            End Select

            ' Sets margins if set to do so.
            If margin IsNot Nothing Then

                ' Nothing compares as 0, so a zero side leaves the coordinate unchanged. All four
                ' sides apply whatever the alignment: Left and Top add, Right and Bottom subtract.
                ' BottomRight with a Right of 10, a working area 1920 wide and a form 800 wide
                ' gives x = 1110.
                If Not margin.Left = Nothing Then x += margin.Left
                If Not margin.Right = Nothing Then x -= margin.Right
                If Not margin.Top = Nothing Then y += margin.Top
                If Not margin.Bottom = Nothing Then y -= margin.Bottom
            End If

            ' Set form's location to our computed X and Y location, offset by the working area's origin.
            Dim workingArea As Rectangle = Screen.FromHandle(form.Handle).WorkingArea
            form.Location = New Point(workingArea.X + x, workingArea.Y + y) : Exit Sub
        End Sub

        ''' <summary>
        ''' Sets the specified <see cref="Form"/> to the specified position with the specified margin within the screen it is associated with, based on the working area.
        ''' </summary>
        ''' <param name="form">The Form to set the position for.</param>
        ''' <param name="position">The position the form is to be set in.</param>
        ''' <param name="rightBottomMargin">The margin between the screen and the side the form is going to be set used for the right and bottom side.</param>
        ''' <exception cref="ArgumentNullException">The form is null.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetPosition(form As Form, position As Forms.Common.Structures.ContentAlignment, rightBottomMargin As Integer)
            SetPosition(form, position, New Margin(rightBottomMargin, rightBottomMargin))
        End Sub

        ''' <summary>
        ''' Sets the specified <see cref="Form"/> the specified position with a margin of 0 to each side of the screen it is associated with.
        ''' </summary>
        ''' <param name="form">The Form to set the position for.</param>
        ''' <param name="position">The position the form is to be set in.</param>
        ''' <exception cref="ArgumentNullException">The form is null.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetPosition(form As Form, position As Forms.Common.Structures.ContentAlignment)
            SetPosition(form, position, Margin.Empty)
        End Sub

        ''' <summary>
        ''' Sets the specified <see cref="Form"/> bounds to the specified percentiles relative to the specified <see cref="Screen"/> (or the screen the form is placed on when left unspecified or nothing).
        ''' </summary>
        ''' <param name="form">The Form to set the position for.</param>
        ''' <param name="leftPercentile">The number that specifies what percent along the x-axis of the screen does the left of the form begin at. 0 means it starts below 0% and 1 means it starts above 0%.</param>
        ''' <param name="topPercentile">The number that specifies what percent along the y-axis of the screen does the top of the form begin at. 0 means it starts below 0% and 1 means it starts above 0%.</param>
        ''' <param name="widthPercentile">The percentage of the screen's width the form should take. Value must be higher than 0 and lower or equal to 1.</param>
        ''' <param name="heightPercentile">The percentage of the screen's height the form should take. Value must be higher than 0 and lower or equal to 1.</param>
        ''' <param name="screen">(Optional) the screen to set the form's bounds for.</param>
        ''' <returns>
        ''' Returns the rectangular for the bounds the Form has been set to.
        ''' </returns>
        ''' <exception cref="ArgumentNullException">The form is null.</exception>
        ''' <exception cref="ArgumentOutOfRangeException">The value is out of range.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Function SetPosition(form As Form, leftPercentile As Single, topPercentile As Single, widthPercentile As Single, heightPercentile As Single, Optional screen As Screen = Nothing) As Rectangle

            If form Is Nothing OrElse form.IsDisposed Then Throw New ArgumentNullException(NameOf(form), $"The {NameOf(form)} is either null (Nothing in Visual Basic) or is disposed.")
            ' Only the width and height percentiles are checked. Zero, negative values and
            ' anything above the full working area are rejected.
            If widthPercentile <= 0 OrElse widthPercentile > 1 Then Throw New ArgumentOutOfRangeException(NameOf(widthPercentile), $"The {NameOf(widthPercentile)} range must be higher than 0 and lower or equal to 1.")
            If heightPercentile <= 0 OrElse heightPercentile > 1 Then Throw New ArgumentOutOfRangeException(NameOf(heightPercentile), $"The {NameOf(heightPercentile)} range must be higher than 0 and lower or equal to 1.")

            ' Get screen if unspecified.
            If screen Is Nothing Then screen = System.Windows.Forms.Screen.FromControl(form)

            ' Left and top are offsets from the working area's origin. For example, a working area
            ' 1920 wide starting at X 0 with leftPercentile 0.5 gives 960. leftPercentile and
            ' topPercentile are not range-checked, so values outside 0 to 1 place the form partly
            ' or fully outside the working area.
            Dim newLeft As Single = screen.WorkingArea.Width * leftPercentile + screen.WorkingArea.Left
            Dim newTop As Single = screen.WorkingArea.Height * topPercentile + screen.WorkingArea.Top
            Dim newWidth As Single = screen.WorkingArea.Width * widthPercentile
            Dim newHeight As Single = screen.WorkingArea.Height * heightPercentile

            ' CInt rounds to the nearest whole number, halves to even. A height of 1041 at 0.5
            ' gives 520.5, which becomes 520.
            Dim newBounds As New Rectangle(CInt(newLeft), CInt(newTop), CInt(newWidth), CInt(newHeight))

            ' Bounds is assigned only when it differs, so an unchanged form is not moved or
            ' resized again.
            If Not form.Bounds.Equals(newBounds) Then form.Bounds = newBounds

            ' Returns the bounds the form actually took. These can differ from newBounds when
            ' MinimumSize or MaximumSize limit the form.
            Return form.Bounds
        End Function

        ''' <summary>
        ''' Sets the specified <see cref="Form"/> bounds to the specified layout relative to the specified <see cref="Screen"/> (or the screen the form is placed on when left unspecified or nothing).
        ''' </summary>
        ''' <param name="form">The Form to set the position for.</param>
        ''' <param name="layout">The layout to set the form as.</param>
        ''' <param name="screen">(Optional) the screen to set the form's bounds for. <c>If unspecified, the current screen the form is placed on, is used instead.</c></param>
        ''' <returns>
        ''' Returns the rectangular for the bounds the Form has been set to.
        ''' </returns>
        ''' <exception cref="ArgumentNullException">The form is null.</exception>
        ''' <exception cref="ArgumentOutOfRangeException">The value is out of range.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Function SetPosition(form As Form, layout As Layout, Optional screen As Screen = Nothing) As Rectangle

            If form Is Nothing OrElse form.IsDisposed Then Throw New ArgumentNullException(NameOf(form), $"The {NameOf(form)} is either null (Nothing in Visual Basic) or is disposed.")

            ' Each layout is a fixed set of fractions for left, top, width and height.
            ' RightHalf_BottomHalf, for example, is the bottom-right quarter of the working area.
            Select Case layout

                Case FormExtensions.Layout.Fill
                    Return form.SetPosition(0, 0, 1, 1, screen)

                Case FormExtensions.Layout.LeftHalf_TopFull
                    Return form.SetPosition(0, 0, 0.5, 1, screen)

                Case FormExtensions.Layout.LeftHalf_TopHalf
                    Return form.SetPosition(0, 0, 0.5, 0.5, screen)

                Case FormExtensions.Layout.RightHalf_TopFull
                    Return form.SetPosition(0.5, 0, 0.5, 1, screen)

                Case FormExtensions.Layout.RightHalf_BottomHalf
                    Return form.SetPosition(0.5, 0.5, 0.5, 0.5, screen)

                ' Values outside the enum return Rectangle.Empty and leave the form untouched
                ' instead of throwing.
                Case Else : Return Rectangle.Empty
            End Select
        End Function

        ''' <summary>
        ''' A new member also needs a Case in SetPosition; otherwise SetPosition returns
        ''' Rectangle.Empty for it.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced),
         System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.FormExtensions.Layout")>
        Public Enum Layout As Integer
            Fill
            LeftHalf_TopFull
            LeftHalf_TopHalf
            RightHalf_TopFull
            RightHalf_BottomHalf
        End Enum

#Region " Location "

        ''' <summary>
        ''' Ensures the <see cref="Form"/> to be moved on-screen; if its working area isn't already.
        ''' </summary>
        ''' <param name="form">The form to check.</param>
        ''' <exception cref="ArgumentNullException">The form is null.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub EnsureOnScreenWorkingArea(form As Form)
            If form.IsNotAvailable Then Throw New ArgumentNullException(NameOf(form), $"{NameOf(form)} is null (Nothing in Visual Basic) or disposed.")

            Dim newLeft As Integer = form.Left
            Dim newTop As Integer = form.Top
            ' The clamp compares the form's edges with those of the working area, so the allowed
            ' range runs from the working area's Left and Top up to its Right and Bottom.
            Dim workingArea As Rectangle = Screen.GetWorkingArea(form)

            If form.Left < workingArea.Left Then newLeft = workingArea.Left
            If form.Top < workingArea.Top Then newTop = workingArea.Top

            ' This test runs after the left/top check and overrides it. A form 1400 wide in a
            ' working area 1280 wide starting at X 0 ends at Left -120.
            If form.Left + form.Width > workingArea.Right Then newLeft = workingArea.Right - form.Width
            If form.Top + form.Height > workingArea.Bottom Then newTop = workingArea.Bottom - form.Height

            ' Location is set only when at least one coordinate changed.
            If Not newLeft = form.Left Or Not newTop = form.Top Then form.Location = New Point(newLeft, newTop) : Exit Sub
        End Sub

        ''' <summary>
        ''' Ensures the <see cref="Form"/> to be moved on-screen; if its screen region isn't already.
        ''' </summary>
        ''' <param name="form">The form to check.</param>
        ''' <exception cref="ArgumentNullException">The form is null.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub EnsureOnScreen(form As Form)
            If form.IsNotAvailable Then Throw New ArgumentNullException(NameOf(form), $"{NameOf(form)} is null (Nothing in Visual Basic) or disposed.")

            Dim newLeft As Integer = form.Left
            Dim newTop As Integer = form.Top
            ' GetBounds takes the screen that contains the form's top-left point, and uses that
            ' screen's full bounds, including areas such as the taskbar.
            Dim screenBounds As Rectangle = Screen.GetBounds(form.Location)

            If form.Left < screenBounds.Left Then newLeft = screenBounds.Left
            If form.Top < screenBounds.Top Then newTop = screenBounds.Top

            If form.Left + form.Width > screenBounds.Right Then newLeft = screenBounds.Right - form.Width
            If form.Top + form.Height > screenBounds.Bottom Then newTop = screenBounds.Bottom - form.Height

            If Not newLeft = form.Left Or Not newTop = form.Top Then form.Location = New Point(newLeft, newTop) : Exit Sub
        End Sub

#End Region

#End Region

#Region " CreateParams "

        ''' <summary>
        '''Enable a drop-shadow effect if supported by the operating system. Used in Overriding the CreateParams property. Don't forget to use Base.CreateParams to initialize the return value ?
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetCreateParamsForDropShadow(form As Form, myBaseParams As CreateParams) As CreateParams

            ' CreateParams is a class, so cp is the caller's own object and the changes below also
            ' appear on myBaseParams.
            Dim cp As CreateParams = myBaseParams

            ' When drop shadows are not supported, the parameters come back unchanged.
            If OSFeature.IsPresent(SystemParameter.DropShadow) Then
                ' ClassStyle, Style and ExStyle are replaced here, not combined, so any styles
                ' from the base parameters are dropped.
                cp.ClassStyle = &H20000 Or &H800 Or &H8 ' CS_DROPSHADOW Or CS_SAVEBITS Or CS_DBLCLKS
                cp.Style = WindowStyles.WS_POPUP Or
                    WindowStyles.WS_CLIPSIBLINGS
                cp.ExStyle = WindowExStyles.WS_EX_TOPMOST Or
                    WindowExStyles.WS_EX_TOOLWINDOW
            End If

            Return cp
        End Function

        ''' <summary>
        '''Makes a Form a layered window. Used in Overriding the CreateParams property. Don't forget to use Base.CreateParams to initialize the return value ?
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetCreateParamsForLayeredWindow(form As Form, myBaseParams As CreateParams) As CreateParams

            ' The layered style is added to the existing extended styles, which are kept.
            myBaseParams.ExStyle = myBaseParams.ExStyle Or WindowExStyles.WS_EX_LAYERED

            Return myBaseParams
        End Function

        ''' <summary>
        ''' Make a Form non-acivated. Used in Overriding the CreateParams property. Don't forget to use Base.CreateParams to initialize the return value.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetCreateParamsForNonFormActivation(form As Form, formBaseParams As CreateParams) As CreateParams
            ' Both style sets are combined with the base values rather than replacing them.
            formBaseParams.Style = formBaseParams.Style Or
                WindowStyles.WS_THICKFRAME Or
                WindowStyles.WS_CHILDWINDOW

            formBaseParams.ExStyle = formBaseParams.ExStyle Or
                WindowExStyles.WS_EX_NOACTIVATE Or
                WindowExStyles.WS_EX_TOOLWINDOW

            Return formBaseParams
        End Function

#End Region

        ''' <summary>
        ''' Gets an <see cref="Image"/> of a <see cref="Form"/>.
        ''' </summary>
        ''' <param name="form">The form to get an image of.</param>
        ''' <param name="copyToClipboard">(Optional) Copies the resulting image/screenshot captured to the clipboard; if true.</param>
        ''' <returns>The image of the form if succeeded or otherwise <c>Nothing</c> (in Visual Basic).</returns>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetAsImage(form As Form, Optional copyToClipboard As Boolean = False) As Image

            Dim bounds As Rectangle = form.Bounds

            ' The caller owns the returned Bitmap and is responsible for disposing it.
            Dim winImage As New Bitmap(bounds.Width, bounds.Height)

            Using grab As Graphics = Graphics.FromImage(winImage)
                grab.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
            End Using

            ' Copy generated image to clipboard; if specified.
            If copyToClipboard Then
                ' Clipboard errors are swallowed, so the image is still returned when copying
                ' fails, for example on a thread that is not STA.
                Try : System.Windows.Forms.Clipboard.SetImage(winImage)
                Catch ex As Exception : End Try
            End If

            Return winImage
        End Function

        ''' <summary>
        ''' Resizes a <see cref="Form"/> relative to the specified parent.
        ''' </summary>
        ''' <param name="childForm">The child form.</param>
        ''' <param name="parentForm">The parent form.</param>
        ''' <exception cref="ArgumentNullException">form isn't available</exception>
        <PSObsolete("This extension method is considered obsolete as of this release; and is scheduled for removal.", 4, 0, 0,
                    PSObsoleteAttribute.ObsoleteMode.PlanForRemoval,
                    "VellaZa.Framework.ExtensionMethods.FormExtensions.SetPosition")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub CenterWithinParent(childForm As Form, parentForm As Form)

            If childForm Is Nothing OrElse childForm.IsDisposed Then Throw New ArgumentNullException(NameOf(childForm), $"{NameOf(childForm)} is null (Nothing in Visual Basic) or is disposed.")
            If parentForm Is Nothing OrElse parentForm.IsDisposed Then Throw New ArgumentNullException(NameOf(parentForm), $"{NameOf(parentForm)} is null (Nothing in Visual Basic) or is disposed.")

            ' Division here is floating point, and CInt rounds halves to even. A parent with Left
            ' 100 and Width 801 and a child 400 wide give 300.5, which is stored as 300.
            Dim x As Integer = CInt(parentForm.Left + (parentForm.Width / 2) - (childForm.Width / 2))
            Dim y As Integer = CInt(parentForm.Top + (parentForm.Height / 2) - (childForm.Height / 2))

            childForm.Location = New Point(x, y)
        End Sub

        ''' <summary>
        ''' Centers the form within the current screen it is located on.
        ''' </summary>
        ''' <param name="form">The form to be moved to the center screen.</param>
        ''' <param name="ignoreWorkingArea">if set to <c>TRUE</c> to use the <see cref="Screen.Bounds" />; otherwise <see cref="Screen.WorkingArea" /> is used instead.</param>
        ''' <exception cref="ArgumentNullException">form isn't available</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub CenterWithinScreen(form As Form, Optional ignoreWorkingArea As Boolean = False)

            If form Is Nothing OrElse form.IsDisposed Then Throw New ArgumentNullException(NameOf(form), $"{NameOf(form)} is null (Nothing in Visual Basic) or is disposed.")

            ' Get screen based on specified form window.
            Dim currentScreen As Screen = Screen.FromHandle(form.Handle)
            If currentScreen Is Nothing Then currentScreen = Screen.PrimaryScreen

            ' Get the center location screen.
            Dim screenWidth As Integer = If(ignoreWorkingArea, currentScreen.Bounds.Width, currentScreen.WorkingArea.Width)
            Dim screenHeight As Integer = If(ignoreWorkingArea, currentScreen.Bounds.Height, currentScreen.WorkingArea.Height)

            ' A working area 1920 wide and a form 801 wide give 559.5, which CInt rounds to 560.
            ' The result is then offset by the screen's own origin.
            Dim x As Integer = If(ignoreWorkingArea, currentScreen.Bounds.X, currentScreen.WorkingArea.X) + CInt((screenWidth / 2) - (form.Width / 2))
            Dim y As Integer = If(ignoreWorkingArea, currentScreen.Bounds.Y, currentScreen.WorkingArea.Y) + CInt((screenHeight / 2) - (form.Height / 2))

            form.Location = New Point(x, y)
        End Sub

#Region " Pin To Desktop "

        ''' <summary>
        ''' Pin/sets the specified <see cref="Form"/> to operate as part of the desktop's background.
        ''' </summary>
        ''' <param name="form">The form to pin-to the desktop.</param>
        ''' <param name="ignoreExceptions">Determines whether ignore any exceptions or otherwise handlers.</param>
        ''' <exception cref="ArgumentNullException">form isn't available</exception>
        ''' <exception cref="ArgumentNullException">form must have a valid handle before parenting it to the desktop's.</exception>
        ''' <exception cref="InvalidOperationException">A handle to the desktop's window couldn't be obtained.</exception>
        ''' <remarks>Note, by parenting the form to the desktop, the form loses the system menu, appears in the taskbar and won't receive keyboard input.</remarks>
        ''' <seealso cref="UnpinFromDesktop(Form)"/>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub PinToDesktop(form As Form, Optional ignoreExceptions As Boolean = True)
            If form Is Nothing OrElse form.IsDisposed Then Throw New ArgumentNullException(NameOf(form), $"{NameOf(form)} is null (Nothing in Visual Basic) or is disposed.")
            If form.Handle.Equals(IntPtr.Zero) Then Throw New ArgumentNullException("Handle", $"The {NameOf(form)}'s Handle property is zero.")

            form.SendToBack()
            Dim desktopHwnd As IntPtr = FW.Win32.User32.UnsafeNativeMethods.GetDesktopWindow

            ' With ignoreExceptions True, the default, a zero desktop handle makes the method
            ' return silently and the form stays unpinned.
            If desktopHwnd.Equals(IntPtr.Zero) Then
                If Not ignoreExceptions Then
                    Throw New InvalidOperationException("A handle to the desktop's window couldn't be obtained.")
                End If
            Else
                FW.Win32.User32.UnsafeNativeMethods.SetParent(form.Handle, desktopHwnd)
            End If
        End Sub

        ''' <summary>
        ''' Un-pins/un-sets the specified <see cref="Form" /> from the desktop's background.
        ''' </summary>
        ''' <param name="form">The form to be unpinned-from-the-desktop.</param>
        ''' <exception cref="ArgumentNullException">form isn't available</exception>
        ''' <exception cref="ArgumentNullException">form must have a valid handle before parenting it to the desktop's.</exception>
        ''' <seealso cref="PinToDesktop(Form)"/>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub UnpinFromDesktop(form As Form)
            If form Is Nothing Then Throw New ArgumentNullException(NameOf(form), $"{NameOf(form)} is null (Nothing in Visual Basic) or is disposed.")
            If form.Handle.Equals(IntPtr.Zero) Then Throw New ArgumentNullException("Handle", $"The {NameOf(form)}'s Handle property is zero.")

            form.BringToFront()
            SetParent(form.Handle, IntPtr.Zero)
        End Sub

#End Region

        ''' <summary>
        ''' Initiates a drag operation on the specified form.
        ''' </summary>
        ''' <param name="form">The form to perform the drag on.</param>
        ''' <exception cref="ArgumentNullException">form isn't available</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub PerformDrag(form As Form)

            If form Is Nothing OrElse form.IsDisposed Then Throw New ArgumentNullException(NameOf(form), $"{NameOf(form)} is null (Nothing in Visual Basic) or is disposed.")

            ' Mouse capture is released so that the move started by the message below can take
            ' over the mouse. htDragCaption supplies HT_CAPTION as the hit-test value.
            ReleaseCapture()
            Message.SendMessage(form.Handle, WinMessages.WM_NCLBUTTONDOWN, htDragCaption, IntPtr.Zero)
        End Sub
        ''' <summary>
        ''' A module-level field shared by every call and never changed.
        ''' </summary>
        Private htDragCaption As IntPtr = New IntPtr(&H2I) ' HT_CAPTION

#Region " Draw Suspend/Resume "

        ''' <summary>
        ''' Suspends the form from being painted.
        ''' </summary>
        ''' <param name="form">The form to suspend rendering.</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SuspendDrawing(form As Form)
            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null or disposed.")
            General.SetDrawingMode(form, False)
        End Sub

        ''' <summary>
        ''' Resumes the form's rendering.
        ''' </summary>
        ''' <param name="form">The form to resume rendering.</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub ResumeDrawing(form As Form)
            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null or disposed.")
            General.SetDrawingMode(form, True)
        End Sub

#End Region

#Region " Cross-Threading "

        ''' <summary>
        ''' Changes the window state of a <see cref="Form"/> using Begin<see cref="IAsyncResult"/> method.
        ''' </summary>
        ''' <param name="form">The <see cref="Form"/> to change it's window state.</param>
        ''' <param name="state">The window state to be changed.</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub WindowStateAsync(form As Form, state As FormWindowState)
            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null (Nothing in Visual Basic) or disposed.")
            UiThread_Perform(form, UiThreadAction.WindowState, state)
        End Sub

        ''' <summary>
        ''' Each action expects one parameter of a set type: WindowState a FormWindowState, Bounds a
        ''' Rectangle, Location a Point, Opacity a Double. Close expects none.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced),
         System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.FormExtensions.UiThreadAction")>
        Public Enum UiThreadAction As Integer
            WindowState
            Bounds
            Location
            Close
            Opacity
        End Enum

        ''' <summary>
        ''' The delegate must keep the same signature as UiThread_Perform. Because parameters is one
        ''' array argument, BeginInvoke passes it through intact.
        ''' </summary>
        Private Delegate Sub UiThread_PerformDelegate(form As Form, action As UiThreadAction, parameters() As Object)

        ''' <summary>
        ''' Changes the location of a <see cref="Form"/> using Begin<see cref="IAsyncResult"/> method.
        ''' </summary>
        ''' <param name="form">The <see cref="Form"/> to change it's position.</param>
        ''' <param name="point">The location to be moved to.</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub LocationAsync(form As Form, point As Point)
            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null (Nothing in Visual Basic) or disposed.")
            UiThread_Perform(form, UiThreadAction.Location, point)
        End Sub

        ''' <summary>
        ''' Changes the boundaries of a <see cref="Form"/> using Begin<see cref="IAsyncResult"/> method.
        ''' </summary>
        ''' <param name="form">The <see cref="Form"/> to be set new boundaries on it.</param>
        ''' <param name="bounds">The new position and size of the form.</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub BoundsAsync(form As Form, bounds As Rectangle)
            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null (Nothing in Visual Basic) or disposed.")
            UiThread_Perform(form, UiThreadAction.Bounds, bounds)
        End Sub

        ''' <summary>
        ''' Changes the opacity of a <see cref="Form"/> using Begin<see cref="IAsyncResult"/> method.
        ''' </summary>
        ''' <param name="form">The <see cref="Form"/> to be changed opacity.</param>
        ''' <param name="opacity">The opacity level of the form. Value between 0.0 and 1.0. 0.0 means transparent, 1.0 = not transparent</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub OpacityAsync(form As Form, opacity As Double)
            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null (Nothing in Visual Basic) or disposed.")
            UiThread_Perform(form, UiThreadAction.Opacity, opacity)
        End Sub

        ''' <summary>
        ''' Closes a <see cref="Form"/> using Begin<see cref="IAsyncResult"/> method.
        ''' </summary>
        ''' <param name="form">The <see cref="Form"/> to be closed.</param>
        ''' <param name="closeDelay">(Optional) The amount of time in milliseconds to wait before closing the form.</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub CloseAsync(form As Form, Optional closeDelay As Double = Nothing)
            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null or disposed.")

            ' Nothing compares as 0 here, so a zero or negative delay closes the form right away.
            If closeDelay > Nothing Then

                ' Each delayed close has its own timer and form, so several can be pending at
                ' once. The timer fires once and is disposed when it does.
                ' The interval is in milliseconds. Elapsed is raised on a thread-pool thread,
                ' which is why the handler goes through UiThread_Perform.
                Dim closeTimer As New Timers.Timer(closeDelay) With {.AutoReset = False}
                AddHandler closeTimer.Elapsed, Sub(sender As Object, e As Timers.ElapsedEventArgs)
                                                   closeTimer.Dispose()
                                                   If Not form.IsNotAvailable Then UiThread_Perform(form, UiThreadAction.Close)
                                               End Sub
                closeTimer.Start() : Return

            Else
                UiThread_Perform(form, UiThreadAction.Close) : Return
            End If

        End Sub

        ''' <summary>
        ''' Performs a change to a <see cref="Form"/> by running the method <see cref="Control.BeginInvoke(System.Delegate, Object())"/> when the <see cref="Control.InvokeRequired"/> is <c>True</c>
        ''' </summary>
        ''' <param name="form">The <see cref="Form"/> to change something it.</param>
        ''' <param name="action">The action to run a command on.</param>
        ''' <param name="parameters">The parameters (if any).</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        Private Sub UiThread_Perform(form As Form, action As UiThreadAction, ParamArray parameters() As Object)

            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null (Nothing in Visual Basic) or disposed.")

            ' Check whether the current thread owns the core thread pool (UI thread).
            ' When it does not or is invoking control is required, we perform an Begin Invoke.
            If form.InvokeRequired Then
                Dim d As New UiThread_PerformDelegate(AddressOf UiThread_Perform)
                ' BeginInvoke queues the call and returns at once, so the change has not happened
                ' yet when the caller continues. An exception from the change is raised on the UI
                ' thread. The queued call comes back into this method on that thread, where
                ' InvokeRequired is False.
                form.BeginInvoke(d, form, action, parameters) : Exit Sub
            End If

            ' Else the current thread does own the core thread pool as no invoking is required.
            Select Case action

                Case UiThreadAction.WindowState
                    ' parameters(0) must hold the type that matches the action. Any other type
                    ' throws InvalidCastException on the UI thread.
                    form.WindowState = CType(parameters(0), FormWindowState)

                Case UiThreadAction.Location
                    form.Location = CType(parameters(0), Point)

                Case UiThreadAction.Bounds
                    form.Bounds = CType(parameters(0), Rectangle)

                ' Close takes no parameters, so parameters is empty here and is never indexed.
                Case UiThreadAction.Close
                    form.Close()

                Case UiThreadAction.Opacity
                    form.Opacity = CDbl(parameters(0))
            End Select
        End Sub
#End Region

#Region " Form-To-Form Communication "

        ''' <summary>
        ''' Invokes the action in the specified amount of time, by hooking the desired event. This method ensures that code in a method isn't executed during design-time (unless specified) and thread-safe. Note: When the event already occurs in the control, then the hook restarts after the specified amount of time instead executing the action immediately. This method can be called only once in the constructor as the additional event handler is hooked to the specified event and do not remove themselves.
        ''' </summary>
        ''' <param name="ctrl">The control to hook the additional event to.</param>
        ''' <param name="runAfterDuration">The amount in milliseconds to wait before executing the action. Value ranges between 0 and <see cref="Int32.MaxValue" />.</param>
        ''' <param name="action">The action to be executed.</param>
        ''' <param name="additionalHookEvent">[Optional] The additional event in milliseconds (if any) to hook the method to this additional event. This event could be useful in cases like the form has a mouse-hover event that triggers a tooltip, start a timer that in turn triggers the popup and ensure the tooltip can pop-up again when the form is de-activated.</param>
        ''' <param name="additionalEventAction">The additional event action to be executed if <paramref name="additionalHookEvent" /> has been specified.</param>
        ''' <exception cref="ArgumentNullException">ctrl
        ''' or
        ''' action</exception>
        ''' <exception cref="InvalidOperationException">The function cannot be called more than once as the additional event handler gets hooked more than once.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub RunAfter(ctrl As Control, runAfterDuration As Integer,
                            action As Action(Of Task),
                            Optional additionalHookEvent As RunAfterEvent = RunAfterEvent.None,
                            Optional additionalEventAction As Action(Of Task) = Nothing)

            ' Validate for ctrl argument.
            If ctrl Is Nothing Then Throw New ArgumentNullException(NameOf(ctrl), $"{NameOf(ctrl)} cannot be null (Nothing in Visual Basic).")
            If ctrl.IsDisposed Then Throw New ObjectDisposedException(NameOf(ctrl), $"{NameOf(ctrl)} cannot be disposed.")

            ' Validate for action argument.
            If action Is Nothing Then Throw New ArgumentNullException(NameOf(action), $"{NameOf(action)} cannot be null (Nothing in Visual Basic) and must be a method.")

            ' Validate for additionalEventAction argument if additionalHookEvent argument is Specified method.
            If Not additionalHookEvent = RunAfterEvent.None AndAlso additionalEventAction Is Nothing Then _
            Throw New ArgumentNullException(NameOf(additionalEventAction), $"An {NameOf(additionalHookEvent)} is specified but the {NameOf(additionalEventAction)} is null (Nothing in Visual Basic).")

            ' Validate for functional limitations.
            If runAfterDuration < 0 Then runAfterDuration = 0
            If runAfterDuration > Int32.MaxValue Then runAfterDuration = Int32.MaxValue - 1

            ' Get the scheduler for this control per thread-safety.
            Dim scheduler As TaskScheduler = If(ctrl.InvokeRequired, CType(ctrl.Invoke(Function() TaskScheduler.FromCurrentSynchronizationContext), TaskScheduler), TaskScheduler.FromCurrentSynchronizationContext)

            ' Delay the specified amount of time then run the action immediately in the specified form thread.
            Dim delayTask As Task = Task.Delay(runAfterDuration)
            ' Negative durations were raised to 0 above. Task.Delay would treat -1 as an infinite
            ' wait and reject other negative values. The continuation receives the completed delay
            ' task.
            Dim continuationTask As Task = delayTask.ContinueWith(action, scheduler)

            ' (Optional) Add hooks to restart the timer from the additionalHookEvent argument if it takes place.
            Select Case additionalHookEvent

                ' Each call adds a lambda handler that cannot be removed later. Calling more than
                ' once per control therefore runs additionalEventAction several times per click.
                ' The handler passes the continuation task to additionalEventAction; it does not
                ' start the delay again.
                Case RunAfterEvent.OnClick
                    ' Restart when the control is clicked.
                    AddHandler ctrl.Click, Sub() ctrl.Invoke(additionalEventAction, continuationTask)

                ' Same rule as for Click: the handler is added once per call and never removed.
                Case RunAfterEvent.OnLostFocus
                    ' Restart when the control lost focus.
                    AddHandler ctrl.LostFocus, Sub() ctrl.Invoke(additionalEventAction, continuationTask)
            End Select
        End Sub

        ''' <summary>
        ''' Invokes the action in the specified amount of time, by hooking the desired event. This method ensures that code in a method isn't executed during design-time (unless specified) and thread-safe. Note: When the event already occurs in the item, then the hook restarts after the specified amount of time instead executing the action immediately. This method can be called only once in the constructor as the additional event handler is hooked to the specified event and do not remove themselves.
        ''' </summary>
        ''' <param name="item">The item to hook the additional event to.</param>
        ''' <param name="runAfterDuration">The amount in milliseconds to wait before executing the action. Value ranges between 0 and <see cref="Int32.MaxValue" />.</param>
        ''' <param name="action">The action to be executed.</param>
        ''' <param name="additionalHookEvent">[Optional] The additional event in milliseconds (if any) to hook the method to this additional event. This event could be useful in cases like the form has a mouse-hover event that triggers a tooltip, start a timer that in turn triggers the popup and ensure the tooltip can pop-up again when the form is de-activated.</param>
        ''' <param name="additionalEventAction">The additional event action to be executed if <paramref name="additionalHookEvent" /> has been specified.</param>
        ''' <exception cref="ArgumentNullException">item
        ''' or
        ''' action</exception>
        ''' <exception cref="InvalidOperationException">item does not appear to be attached to a parent ToolStrip.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub RunAfter(item As ToolStripItem, runAfterDuration As Integer,
                            action As Action(Of Task),
                            Optional additionalHookEvent As RunAfterEvent = RunAfterEvent.None,
                            Optional additionalEventAction As Action(Of Task) = Nothing)

            ' Validate for item argument.
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item), $"{NameOf(item)} cannot be null (Nothing in Visual Basic).")
            If item.IsDisposed Then Throw New ObjectDisposedException(NameOf(item), $"{NameOf(item)} cannot be disposed.")

            ' Validate for action argument.
            If action Is Nothing Then Throw New ArgumentNullException(NameOf(action), $"{NameOf(action)} cannot be null (Nothing in Visual Basic) and must be a method.")

            ' Validate for additionalEventAction argument if additionalHookEvent argument is Specified method.
            If Not additionalHookEvent = RunAfterEvent.None AndAlso additionalEventAction Is Nothing Then _
            Throw New ArgumentNullException(NameOf(additionalEventAction), $"An {NameOf(additionalHookEvent)} is specified but the {NameOf(additionalEventAction)} is null (Nothing in Visual Basic).")

            ' Validate for parent request.
            Dim parent As ToolStrip = item.GetCurrentParent
            ' A ToolStripItem is not a Control and has no Invoke. Its parent ToolStrip supplies
            ' the UI thread and the scheduler, so the item must already be placed on a strip.
            If parent Is Nothing Then Throw New InvalidOperationException($"{NameOf(item)} does not appear to be attached to a parent ToolStrip.")

            ' Validate for functional limitations.
            If runAfterDuration < 0 Then runAfterDuration = 0
            If runAfterDuration > Int32.MaxValue Then runAfterDuration = Int32.MaxValue - 1

            ' Get the scheduler for this control per thread-safety.
            Dim scheduler As TaskScheduler = If(parent.InvokeRequired, CType(parent.Invoke(Function() TaskScheduler.FromCurrentSynchronizationContext), TaskScheduler), TaskScheduler.FromCurrentSynchronizationContext)

            ' Delay the specified amount of time then run the action immediately in the specified form thread.
            Dim delayTask As Task = Task.Delay(runAfterDuration)
            Dim continuationTask As Task = delayTask.ContinueWith(action, scheduler)

            ' (Optional) Add hooks to restart the timer from the additionalHookEvent argument if it takes place.
            Select Case additionalHookEvent

                ' The parent captured here is used for every later click, even if the item is
                ' moved to another strip.
                Case RunAfterEvent.OnClick
                    ' Restart when the control is clicked.
                    AddHandler item.Click, Sub() parent.Invoke(additionalEventAction, continuationTask)

                Case RunAfterEvent.OnLostFocus
                    ' Restart when the control lost focus is not available.
            End Select
        End Sub

        ''' <summary>
        ''' Invokes the action in the specified amount of time. This method ensures that code in a method isn't executed during design-time (unless specified) and thread-safe. This method can be called only once in the constructor as the additional event handler is hooked to the specified event and do not remove themselves.
        ''' </summary>
        ''' <param name="form">The form to use it's invoke provider.</param>
        ''' <param name="runAfterDuration">The duration to wait.</param>
        ''' <param name="action">The action to be executed.</param>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub RunAfter(ByVal form As Form, ByVal runAfterDuration As TimeSpan,
                                           ByVal action As Action(Of Task))

            ' Validate for form argument.
            If form Is Nothing Then Throw New ArgumentNullException(NameOf(form), $"{NameOf(form)} cannot be null (Nothing in Visual Basic).")
            If form.IsDisposed Then Throw New ObjectDisposedException(NameOf(form), $"{NameOf(form)} cannot be disposed.")

            ' Validate for action argument.
            If action Is Nothing Then Throw New ArgumentNullException(NameOf(action), $"{NameOf(action)} cannot be null (Nothing in Visual Basic) and must be a method.")

            ' Get the scheduler for this form per thread-safety.
            Dim scheduler As TaskScheduler = If(form.InvokeRequired, CType(form.Invoke(Function() TaskScheduler.FromCurrentSynchronizationContext), TaskScheduler), TaskScheduler.FromCurrentSynchronizationContext)

            ' Delay the time and run the action immediately in the specified form thread.
            Task.Delay(runAfterDuration). _
                ContinueWith(action, scheduler)
        End Sub

        ''' <summary>
        ''' Invokes the action in the specified amount of time. This method ensures that code in a method isn't executed during design-time (unless specified) and thread-safe. This method can be called only once in the constructor as the additional event handler is hooked to the specified event and do not remove themselves.
        ''' </summary>
        ''' <param name="form">The form to use it's invoke provider.</param>
        ''' <param name="runAfterDuration">The amount in milliseconds to wait before executing the action. Value ranges between 0 and <see cref="Int32.MaxValue" />.</param>
        ''' <param name="action">The action to be executed.</param>
        ''' <exception cref="ArgumentNullException">ctrl
        ''' or
        ''' action</exception>
        ''' <exception cref="ObjectDisposedException">ctrl
        ''' or
        ''' form</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub RunOnCurrentThreadAfter(ByVal form As Form, ByVal runAfterDuration As Integer,
                                           ByVal action As Action(Of Task))
            ' Run the action immediately in the current thread.
            System.Threading.Tasks.Task.Delay(runAfterDuration). _
                ContinueWith(action, If(System.Threading.SynchronizationContext.Current IsNot Nothing, System.Threading.Tasks.TaskScheduler.FromCurrentSynchronizationContext, System.Threading.Tasks.TaskScheduler.Current))
        End Sub

#End Region

        ''' <summary>
        ''' Snaps the window position of the specified <see cref="Form"/> to the edges of the working area of its screen while it is being moved or resized.
        ''' </summary>
        ''' <param name="m">The window message received by the form.</param>
        ''' <param name="form">The form to snap.</param>
        ''' <param name="snapDistance">The distance in pixels from an edge within which the form snaps to it.</param>
        ''' <exception cref="InvalidOperationException">form is either null (<c>Nothing</c> in Visual Basic) or disposed.</exception>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SnapToDesktop(m As System.Windows.Forms.Message, form As Form, snapDistance As Integer)
            If form.IsNotAvailable Then Throw New InvalidOperationException($"{NameOf(form)} is either null (Nothing in Visual Basic) or disposed.")

            Dim windowPos As FW.Win32.Structures.WindowPos
            Dim workingArea As Rectangle
            Dim snapped As Boolean

            ' WM_WINDOWPOSCHANGING
            If m.Msg = &H46 Then
                ' WINDOWPOS is copied out of LParam, so changes to windowPos have no effect until
                ' they are written back with StructureToPtr below.
                windowPos = DirectCast(Marshal.PtrToStructure(m.LParam, GetType(FW.Win32.Structures.WindowPos)), FW.Win32.Structures.WindowPos)

                ' Only changes that move or resize the window are adjusted. When both SWP_NOSIZE
                ' and SWP_NOMOVE are set, the position and size fields are not used.
                If (windowPos.flags And FW.Win32.Constants.SetWindowPosFlags.SWP_NOSIZE) = 0 OrElse
                    (windowPos.flags And FW.Win32.Constants.SetWindowPosFlags.SWP_NOMOVE) = 0 Then

                    ' The screen comes from the form's current location, not from the proposed
                    ' one, so the edges used are those of the screen the form is on before this
                    ' move.
                    workingArea = Screen.FromControl(form).WorkingArea

                    ' offset equals snapDistance only when the reported OS version is 6.4, and
                    ' adjust is then 1. Everywhere else both are 0 and edges are matched exactly.
                    ' With snapDistance 10 on that version, a left snap gives x = X - 9 and a
                    ' right snap gives x = Right - cx + 9.
                    Dim offset As Integer = If(Environment.OSVersion.Version.Major = 6 AndAlso Environment.OSVersion.Version.Minor = 4, snapDistance, 0)
                    Dim adjust As Integer = If(offset > 0, 1, 0)

                    ' The left edge is tested before the right, so a window within snapDistance of
                    ' both snaps left. The same holds for top over bottom.
                    If System.Math.Abs(windowPos.x - workingArea.X) <= snapDistance Then
                        windowPos.x = workingArea.X - offset + adjust
                        snapped = True
                    ElseIf System.Math.Abs(windowPos.x + windowPos.cx - workingArea.Right) <= snapDistance Then
                        windowPos.x = workingArea.Right - windowPos.cx + offset - adjust
                        snapped = True
                    End If

                    If System.Math.Abs(windowPos.y - workingArea.Y) <= snapDistance Then
                        ' The top edge takes no offset, unlike the other three edges.
                        windowPos.y = workingArea.Y
                        snapped = True
                    ElseIf System.Math.Abs(windowPos.y + windowPos.cy - workingArea.Bottom) <= snapDistance Then
                        ' With offset 0, a Bottom of 1040 and a cy of 300 give y = 740.
                        windowPos.y = workingArea.Bottom - windowPos.cy + offset - adjust
                        snapped = True
                    End If

                    ' m is a copy of the message, but LParam still points at the window manager's
                    ' WINDOWPOS, so writing through it changes the final position. Nothing is
                    ' written when no edge was close enough.
                    If snapped Then Marshal.StructureToPtr(windowPos, m.LParam, True)
                End If
            End If
        End Sub

        ''' <summary>
        ''' None adds no handler. OnLostFocus adds none for a ToolStripItem either.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced),
         System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.FormExtensions.RunAfterEvent")>
        Public Enum RunAfterEvent As Integer
            None
            OnClick
            OnLostFocus
        End Enum

#End Region

    End Module

#End Region

End Namespace
