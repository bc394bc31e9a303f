#Region " Imports "

Imports System.ComponentModel

Imports FW.Forms.Controls.PopupContainers
Imports FW.Forms.Controls.PopupContainers.KeyValueContainer
Imports System.Xml.Serialization

#End Region

Namespace Forms.Controls

    ''' <summary>
    ''' Represents a lightweight popup designed to resemble a context menu.
    ''' </summary>
    <XmlType("VellaZa.Framework.Forms.Controls.Popup")>
    Public Class Popup

#Region " Public Properties "

        ''' <summary>
        ''' Gets or sets the parent control of this popup. 
        ''' </summary>
        ''' <value>The parent control or toolstrip item.</value>
        Public Property ParentControl() As Object

        ''' <summary>
        ''' Gets or sets the <see cref="BaseContainer"/> that will be displayed in the pop form. 
        ''' </summary>
        ''' <value>The popup container.</value>
        Public Property Container() As BaseContainer

        ''' <summary>
        ''' Gets or sets the position of the <see cref="Popup"/> container.
        ''' </summary>
        ''' <value>The control position.</value>
        Public Property Position() As PopupPosition = PopupPosition.Bottom

        ''' <summary>
        ''' Gets or sets the horizontal and vertical offset of the <see cref="BaseContainer"/>.
        ''' </summary>
        ''' <value>The control offset.</value>
        Public Property Offset() As Point

        ''' <summary>
        ''' Gets or sets a value indicating whether the pop form should 
        ''' be displayed without stealing focus.
        ''' </summary>
        ''' <value>The pop form active state.</value>
        Public Property ShowWithoutActivation() As Boolean

        ''' <summary>
        ''' Gets or sets a value indicating whether or not the popup pop form
        ''' should automatically close on form deactivation.
        ''' </summary>
        ''' <value>The pop form close behavior.</value>
        Public Property CloseOnDeactivation() As Boolean = True

        Public Property StayOpen() As Boolean

#End Region

#Region " Constructor / Destructor "

        ''' <summary>
        ''' Initializes a new instance of the 
        ''' <see cref="FW.Forms.Controls.Popup">Popup</see> class.
        ''' </summary>
        ''' <param name="parentControl">The control that will display the pop form.</param>
        ''' <param name="container">The <see cref="BaseContainer"/> that will be displayed in the pop form.</param>
        Public Sub New(ByVal parentControl As Control,
                       ByVal container As BaseContainer)

            If parentControl Is Nothing Then
                Throw New ArgumentNullException("parentControl", "The property cannot be null (Nothing in Visual Basic).")
            ElseIf container Is Nothing Then
                Throw New ArgumentNullException("container", "The property cannot be null (Nothing in Visual Basic).")
            End If

            ' Default Offset is (-1, 0). The bottom positions add 1 to X, so by default the popup
            ' lines up with the parent's left edge.
            Me.Offset = New Point(-1, 0)
            Me.ParentControl = parentControl
            Me.Container = container
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the 
        '''	<see cref="FW.Forms.Controls.Popup">Popup</see> class.
        ''' </summary>
        ''' <param name="parentControl">The toolstrip item that will display the pop form.</param>
        ''' <param name="container">The <see cref="BaseContainer"/> that will be displayed in the pop form.</param>
        Public Sub New(ByVal parentControl As ToolStripItem,
                       ByVal container As BaseContainer)

            If parentControl Is Nothing Then
                Throw New ArgumentNullException("parentControl", "The property cannot be null (Nothing in Visual Basic).")
            ElseIf container Is Nothing Then
                Throw New ArgumentNullException("container", "The property cannot be null (Nothing in Visual Basic).")
            End If

            Me.Offset = New Point(-1, 0)
            Me.ParentControl = parentControl
            Me.Container = container
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Displays the <see cref="FW.Forms.Controls.PopupContainers.BaseContainer">BaseContainer</see> in the pop form.
        ''' </summary>
        Public Function Show(ByVal parentForm As Form,
                             ByVal position As Popup.PopupPosition,
                             Optional ByVal modal As Boolean = False,
                             Optional ByVal padding As Rectangle = Nothing) As DialogResult

            ' ParentControl and Container are publicly settable, so they are checked again here
            ' even though the constructors reject Nothing.
            If (Me.ParentControl Is Nothing) Then
                Throw New ArgumentNullException("ParentControl", String.Format("{0} cannot be null (Nothing in Visual Basic).", "ParentControl"))
            ElseIf (Me.Container Is Nothing) Then
                Throw New ArgumentNullException("Container", String.Format("{0} cannot be null (Nothing in Visual Basic).", "Container"))
            End If

            ' Create a new popup pop form and add the container to it
            Dim popupForm As FW.Forms.Popup = New FW.Forms.Popup(Me, Me.ShowWithoutActivation)
            ' The form takes the container's current size. BottomSameWidth and Overlayed override
            ' it below from the parent's size.
            popupForm.Size = Me.Container.Size
            popupForm.PopupContainer = Me.Container

            ' Will store the parent control's screen location for better readability
            Dim ctrlLoc As Point

            ' Will store the width/height of the parent control
            Dim ctrlWidth As Integer
            Dim ctrlHeight As Integer

            ' Will store the popup window location
            Dim dx As Integer
            Dim dy As Integer

            ' ParentControl is a public Object property, so it can hold something other than a
            ' Control or ToolStripItem. In that case both branches are skipped and the popup is
            ' placed from (0, 0) with a zero-size parent.
            If TypeOf Me.ParentControl Is Control Then

                Dim ctrl As Control = CType(Me.ParentControl, Control)
                ' Location is relative to the parent, so it is converted through ctrl.Parent. A
                ' control with no parent throws here.
                ctrlLoc = ctrl.Parent.PointToScreen(ctrl.Location)
                ctrlWidth = ctrl.Width
                ctrlHeight = ctrl.Height
            ElseIf TypeOf Me.ParentControl Is ToolStripItem Then

                Dim item As ToolStripItem = CType(Me.ParentControl, ToolStripItem)
                ' The item must currently sit on a ToolStrip, or GetCurrentParent returns Nothing.
                ' Y works out to Bounds.Bottom - strip height + 4, so an item with bottom 25 on a
                ' 25-pixel strip gives Y = 4 in strip coordinates. X starts one pixel left of the
                ' item.
                ctrlLoc = item.GetCurrentParent.PointToScreen(New Point((item.Bounds.Left - 1), item.Bounds.Bottom - item.GetCurrentParent.Height + 4))
                ctrlWidth = item.Width
                ctrlHeight = item.Height
            End If

            ' Will store the screen the cursor is currently on so the popup will be displayed
            ' correctly if the user is using a multi-monitor setup
            Dim s As Screen = Screen.FromPoint(ctrlLoc)

            ' The screen used for clamping below is the one holding the parent's top-left corner,
            ' found from ctrlLoc rather than from the cursor.
            Select Case position

                Case Popup.PopupPosition.Bottom
                    ' With the default Offset of (-1, 0) the +1 cancels out. A control at screen
                    ' (100, 50) and 20 high gives dx = 100 and dy = 69, one pixel over its bottom
                    ' edge.
                    dx = ctrlLoc.X + Me.Offset.X + 1
                    dy = ctrlLoc.Y + ctrlHeight + Me.Offset.Y - 1

                Case Popup.PopupPosition.BottomShiftedDownRightOne

                    ' The same inputs as Bottom give dx = 101 and dy = 70, one pixel right of and
                    ' one pixel below Bottom.
                    dx = ctrlLoc.X + Me.Offset.X + 2
                    dy = ctrlLoc.Y + ctrlHeight + Me.Offset.Y

                Case Popup.PopupPosition.BottomSameWidth

                    dx = ctrlLoc.X + Me.Offset.X + 1
                    dy = ctrlLoc.Y + ctrlHeight + Me.Offset.Y - 1

                    ' Set the popup window width
                    popupForm.Width = ctrlWidth
                    ' The container follows the form's width so it still fills the form, replacing
                    ' the size copied from it earlier.
                    Me.Container.Width = popupForm.Width

                Case Popup.PopupPosition.Top

                    dx = ctrlLoc.X + Me.Offset.X
                    ' Offset.Y is subtracted here, so a positive Y moves the popup further up, the
                    ' opposite of the bottom positions.
                    dy = (ctrlLoc.Y - popupForm.Height) - Me.Offset.Y

                Case Popup.PopupPosition.TopLeft

                    dx = ctrlLoc.X + Me.Offset.X
                    ' Unlike Top, the popup height is not subtracted, so the popup's top edge sits
                    ' at ctrlLoc.Y - Offset.Y and it extends downward.
                    dy = ctrlLoc.Y - Me.Offset.Y

                Case Popup.PopupPosition.Overlayed

                    dx = ctrlLoc.X + Me.Offset.X
                    dy = ctrlLoc.Y + Me.Offset.Y

                    ' Set the popup window width and height
                    popupForm.Width = ctrlWidth
                    ' The popup covers the parent exactly, and the container is resized to match
                    ' so it fills the form.
                    popupForm.Height = ctrlHeight
                    Me.Container.Width = popupForm.Width
                    Me.Container.Height = popupForm.Height

            End Select

            ' An omitted padding arrives as Rectangle.Empty and is ignored. Only its Left and Top
            ' shift the popup; Width and Height are not used.
            If padding.Equals(Rectangle.Empty) = False Then

                ' Add padding
                dx = dx + padding.Left
                dy = dy + padding.Top
            End If

            ' Not matter how hard we try, if the popup is too large for the screen the popup's
            ' position will go off the screen, so this will correct that
            If (dx < 0) Then
                dx = 0
            End If


            ' Right and bottom are clamped after left and top, so a popup larger than the screen
            ' ends with its right or bottom edge on screen and may start at a negative coordinate.
            ' For example, a screen right edge of 1920, container width 249 and dx 1800 gives dx =
            ' 1671.
            If (dx + popupForm.Width > s.Bounds.Right) Then
                dx = s.Bounds.Right - Me.Container.Width
            End If

            If dy < 0 Then
                dy = 0
            End If

            If (dy + popupForm.Height > s.Bounds.Bottom) Then
                dy = s.Bounds.Bottom - Me.Container.Height
            End If

            ' Set the popup window location
            popupForm.Location = New Point(dx, dy)

            ' Non-modal display returns None at once. The modal branch blocks until the form
            ' closes and returns its DialogResult.
            If modal = False Then
                ' Display the popup form
                popupForm.Show(parentForm)
                Return DialogResult.None

            Else
                Return popupForm.ShowDialog(parentForm)
            End If

        End Function

        ''' <summary>
        ''' Displays the popup in a TextBox to allow quick reference to key values.
        ''' </summary>
        Public Shared Sub ShowKeyDescriptionPopup(ByVal keyValues As List(Of KeyDescription),
                                                  ByVal parentControl As Control,
                                                  ByVal parentTextBox As TextBox,
                                                  ByVal position As Popup.PopupPosition,
                                                  Optional ByVal options As Popup.KeyDescriptionOptions = Popup.KeyDescriptionOptions.None)

            Dim popupContainer As KeyValueContainer = New KeyValueContainer(keyValues, parentTextBox, options)

            Dim popup As New Popup(parentControl, popupContainer)
            popup.Show(parentControl.FindForm, position)
        End Sub

        ''' <summary>
        ''' Displays the popup in a ComboBox to allow quick reference to key values.
        ''' </summary>
        ''' <remarks>This requires a custom ComboBox to provide full functionality.</remarks>
        Public Shared Sub ShowKeyDescriptionPopup(ByVal keyValues As List(Of KeyDescription),
                                                  ByVal parentControl As Control,
                                                  ByVal parentComboBox As ComboBox,
                                                  ByVal position As Popup.PopupPosition,
                                                  Optional ByVal options As Popup.KeyDescriptionOptions = Popup.KeyDescriptionOptions.None)

            Dim popupContainer As KeyValueContainer = New KeyValueContainer(keyValues, parentComboBox, options)

            Dim popup As New Popup(parentControl, popupContainer)
            popup.Show(parentControl.FindForm, position)
        End Sub

        ''' <summary>
        ''' Shows the popup containing a list of running processes on the parentControl
        ''' </summary>
        Public Shared Function ShowProcessesPopup(ByVal parentControl As Control, ByVal position As Popup.PopupPosition, Optional options As Popup.ProcessesOptions = Popup.ProcessesOptions.All, Optional ByVal ignoreProcesses As List(Of String) = Nothing) As List(Of System.Diagnostics.Process)
            If ignoreProcesses Is Nothing Then
                ignoreProcesses = New List(Of String)
                ' This default list applies only when Nothing is passed. A caller's list, even an
                ' empty one, is passed through unchanged.
                ignoreProcesses.AddRange({"svchost", "conhost", "csrss", "nvvsvc", "searchfilterhost", "presentationfontcache",
                                          "msmpeng", "searchprotocolhost", "livecomm", "wuauclt", "runtimebroker", "smss", "dopusrt",
                                          "dashost", "searchindexer", "lsass", "spoolsv", "dwm", "winlogon", "wininit", "osppsvc",
                                          "system", "nvxdsync", "idle"
                                          })
            End If

            Dim processesContainer As New List(Of Process)
            Dim popupContainer As ProcessesContainer = New ProcessesContainer(parentControl, processesContainer, options, ignoreProcesses)

            Dim popup As New Popup(parentControl, popupContainer)
            ' The popup is always modal here. The same list instance handed to the container is
            ' returned on OK, and any other result returns Nothing.
            If popup.Show(parentControl.FindForm, position, True) = Windows.Forms.DialogResult.OK Then
                Return processesContainer
            Else
                Return Nothing
            End If
        End Function


        ''' <summary>
        ''' Shows any BaseContainer non-modally, owned by the form that holds parentControl.
        ''' </summary>
        Public Shared Sub ShowCustomPopup(ByVal container As BaseContainer,
                                                  ByVal parentControl As Control,
                                                  ByVal position As Popup.PopupPosition,
                                                  Optional ByVal options As Popup.KeyDescriptionOptions = Popup.KeyDescriptionOptions.None)

            Dim popup As New Popup(parentControl, container)
            popup.Show(parentControl.FindForm, position)
        End Sub

#End Region

#Region " Enums "

        ''' <summary>
        ''' Specifies the <see cref="FW.Forms.Controls.Popup">Popup</see> container
        ''' position in relation to its parent control.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Popup.PopupPosition")>
        Public Enum PopupPosition
            Top
            TopLeft
            Bottom
            BottomSameWidth
            BottomShiftedDownRightOne
            Overlayed
        End Enum

        <Flags, EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Popup.ProcessesOptions")>
        Public Enum ProcessesOptions
            Applications = 1
            BackgroundProcesses = 2
            AllowMultiSelect = 4
            ''' <summary>
            ''' All = 3 = Applications Or BackgroundProcesses. It does not include AllowMultiSelect,
            ''' so everything together is 7.
            ''' </summary>
            All = 3
        End Enum

        <Flags, EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Popup.KeyDescriptionOptions")>
        Public Enum KeyDescriptionOptions
            None = 0
            Unique = 1
        End Enum

#End Region

    End Class

End Namespace
