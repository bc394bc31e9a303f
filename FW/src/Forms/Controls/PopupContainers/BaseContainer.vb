#Region " Imports "

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

#End Region

Namespace Forms.Controls.PopupContainers

    ''' <summary>
    ''' Serves as the base class for all popup containers. Any custom containers to be used 
    ''' in a <see cref="FW.Forms.Controls.Popup">Popup</see> must derive from this class.
    ''' </summary>
    <ToolboxItem(False), DefaultEvent("PopupClosing"), DefaultProperty("DisplayGradient"), XmlType("VellaZa.Framework.Forms.Controls.PopupContainers.BaseContainer")>
    Partial Public Class BaseContainer
        Inherits UserControl

#Region " Public Properties "

        ''' <summary>
        ''' Gets or sets the <see cref="FW.Forms.Popup">Popup</see> 
        ''' form that contains the current container.
        ''' </summary>
        ''' <value>The <see cref="FW.Forms.Popup"/> that contains the current container.</value>
        <Category(""), DefaultValue(GetType(FW.Forms.Popup), Nothing), Description(""), Browsable(True)>
        Friend Property PopupForm() As FW.Forms.Popup
            Get
                Return Me._popupForm
            End Get
            Set(ByVal value As FW.Forms.Popup)

                ' If we're hooked up to a popup form, unhook from it
                If Me._popupForm IsNot Nothing Then
                    ' The old form is unhooked first, so reassigning the property never leaves a
                    ' previous form raising PopupClosing on this container.
                    RemoveHandler Me._popupForm.FormClosing, AddressOf Closing
                End If

                Me._popupForm = value

                If Me._popupForm IsNot Nothing Then
                    ' The handler is hooked once per assignment, and Closing removes it again when
                    ' it fires.
                    AddHandler Me._popupForm.FormClosing, AddressOf Closing
                End If

            End Set
        End Property
        Private _popupForm As FW.Forms.Popup

        ''' <summary>
        ''' Gets or sets a value indicating whether the gradient effect is displayed.
        ''' </summary>
        ''' <value>The gradient display state.</value>
        <Category("Appearance"), DefaultValue(True), Description(""), Browsable(True)>
        Public Property DisplayGradient() As Boolean
            Get
                Return Me._displayGradient
            End Get
            Set(ByVal value As Boolean)
                Me._displayGradient = value

                If Me._displayGradient = False Then

                    If Me.linearGradientBrush IsNot Nothing Then

                        ' The disposed brush stays in the field. OnPaint only fills with it while
                        ' the flag is True, and setting the flag back to True builds a new one.
                        ' OnResize rebuilds it regardless of the flag.
                        Me.linearGradientBrush.Dispose()
                    End If
                Else

                    Me.CreateLinearGradientBrush()
                End If

                Me.Invalidate()

            End Set
        End Property
        Private _displayGradient As Boolean = True

        ''' <summary>
        ''' Gets or sets the starting color for the gradient.
        ''' </summary>
        ''' <value>The gradient start color.</value>
        <Category("Appearance"), DefaultValue(GetType(Color), "White"), Description(""), Browsable(True)>
        Public Property StartColor() As Color
            Get
                Return Me._startColor
            End Get
            Set(ByVal value As Color)
                Me._startColor = value

                ' Recreate the linear gradient brush
                Me.CreateLinearGradientBrush()
                Me.Invalidate()
            End Set
        End Property
        Private _startColor As Color = Color.White

        ''' <summary>
        ''' Gets or sets the ending color for the gradient effect.
        ''' </summary>
        ''' <value>The gradient end color.</value>
        <Category("Appearance"), DefaultValue(GetType(Color), "230,230,230"), Description(""), Browsable(True)>
        Public Property EndColor() As Color
            Get
                Return Me._endColor
            End Get
            Set(ByVal value As Color)
                Me._endColor = value
                ' Recreate the linear gradient brush
                Me.CreateLinearGradientBrush()
                Me.Invalidate()
            End Set
        End Property
        Private _endColor As Color = Color.FromArgb(230, 230, 230)

        ''' <summary>
        ''' Gets or sets the linear gradient direction.
        ''' </summary>
        ''' <value>The gradient direction.</value>
        <Category("Appearance"), DefaultValue(GetType(LinearGradientMode), "Vertical"), Description(""), Browsable(True)>
        Public Property GradientDirection() As LinearGradientMode
            Get
                Return Me._gradientDirection
            End Get
            Set(ByVal value As LinearGradientMode)
                Me._gradientDirection = value
                ' Recreate the linear gradient brush
                Me.CreateLinearGradientBrush()
                Me.Invalidate()
            End Set
        End Property
        Private _gradientDirection As LinearGradientMode = LinearGradientMode.Vertical

#End Region

        ''' <summary>
        ''' Initializes a new instance of the <see cref="BaseContainer">BaseContainer</see> class.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            'This call is required by the Windows.Forms Form Designer.
            Me.InitializeComponent()

            ' UserPaint, AllPaintingInWmPaint and OptimizedDoubleBuffer skip the background erase
            ' and draw OnPaint into a buffer, so the fill does not flicker. ResizeRedraw repaints
            ' the whole surface on resize, which the gradient and border need because both span
            ' the full bounds.
            Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ContainerControl, True)

            ' Add any initialization after the InitializeComponent() call.
            Me.CreateLinearGradientBrush()
        End Sub

#Region " Events "

        ''' <summary>
        ''' Occurs when the container is about to close.
        ''' </summary>
        Public Event _
            PopupClosing(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " Methods "


        ''' <summary>
        ''' Paints the control style.
        ''' </summary>
        ''' <param name="e">The paint event argument.</param>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

            ' Don't forget to call the base method!
            MyBase.OnPaint(e)

            ' Render the control style

            If Me._displayGradient = True AndAlso Me.linearGradientBrush IsNot Nothing Then

                ' controlBounds and the brush are rebuilt on every resize, so the fill matches the
                ' current size.
                e.Graphics.FillRectangle(Me.linearGradientBrush, Me.controlBounds)

            Else

                ' The background erase is switched off, so the surface must be cleared here when
                ' no gradient is drawn.
                e.Graphics.Clear(Me.BackColor)
            End If

            ' Draw a default Visual Studio style border around the control
            ControlPaint.DrawBorder(e.Graphics, Me.controlBounds, SystemColors.ButtonShadow, ButtonBorderStyle.Solid)
        End Sub

        ''' <summary>
        ''' Adjusts the control width/height accordingly.
        ''' </summary>
        ''' <param name="e">The event data.</param>
        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            ' Recreate the linear gradient brush
            Me.CreateLinearGradientBrush()

            ' Don't forget to call the base method!
            MyBase.OnResize(e)
        End Sub

        ''' <summary>
        ''' Builds the linear gradient brush.
        ''' </summary>
        Private Sub CreateLinearGradientBrush()

            ' Release the brush resources, if any
            If Me.linearGradientBrush IsNot Nothing Then

                ' Every appearance setter and every resize calls this, so the previous brush is
                ' released each time before a new one replaces it.
                Me.linearGradientBrush.Dispose()
                Me.linearGradientBrush = Nothing
            End If

            ' Create the linear gradient brush based on the indicated bounds
            Me.controlBounds = New Rectangle(0, 0, Me.Width, Me.Height)
            ' Width and Height must both be above zero, because LinearGradientBrush throws
            ' ArgumentException for a rectangle with zero width or height.
            If Me.Width > 0 AndAlso Me.Height > 0 Then
                Me.linearGradientBrush = New LinearGradientBrush(Me.controlBounds, Me._startColor, Me._endColor, Me._gradientDirection)
            End If
        End Sub

        ''' <summary>
        ''' The handler removes itself first, so PopupClosing is raised at most once per hookup,
        ''' even if the form raises FormClosing again after a cancelled close. Handlers get a new
        ''' FormClosingEventArgs with CloseReason.None, typed as EventArgs. Setting Cancel on it
        ''' does not reach the form.
        ''' </summary>
        Private Sub Closing(ByVal sender As Object, ByVal e As EventArgs)

            ' Unhook from the popup form
            RemoveHandler Me._popupForm.FormClosing, AddressOf Me.Closing

            ' Raise the PopupClosing event
            RaiseEvent PopupClosing(Me, New FormClosingEventArgs(CloseReason.None, False))

        End Sub

        ''' <summary>
        ''' Closes the <see cref="FW.Forms.Popup">Popup</see> that contains this container.
        ''' </summary>
        Public Overridable Sub Close()

            ' Does nothing when the container is not hosted in a popup form.
            If Me.PopupForm IsNot Nothing Then

                ' Tell the popup parent to close the popup.
                Me.PopupForm.Close()

            End If
        End Sub

#End Region

#Region " Fields "

        ''' <summary>
        ''' Determines the area of the color gradient.
        ''' </summary>
        Private controlBounds As Rectangle

        ''' <summary>
        ''' Stores the linear gradient brush.
        ''' </summary>
        Private linearGradientBrush As LinearGradientBrush

#End Region

    End Class

End Namespace
