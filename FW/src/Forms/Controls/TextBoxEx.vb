' Extends the WinForms TextBox with keystroke filtering, a cue banner, select-all on focus,
' debounced change notification, delayed focusing and a row of image buttons at the right edge.
' KeyPress checks the Options flags and swallows disallowed keys; the file-system, version and
' custom modes also raise InvalidInputEntered. TextChanged restarts tmrDelayedAcceptance, so
' TextDelayedAcceptanceChanged fires once typing pauses for DelayedAcceptanceTimeout milliseconds.
' AddButton links each ImageButton to this control, stores it and calls UpdateImageButtons, which
' stacks the PictureBoxes from right to left. Clicks come back through RaiseButtonClicked, and
' EnabledChanged is pushed to every button.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports FW.ExtensionMethods
Imports Newtonsoft.Json

Namespace Forms.Controls

''' <summary>
''' Represents a single line text box.
''' </summary>
<DefaultProperty("Text"),
DefaultEvent("TextChanged"),
XmlType("VellaZa.Framework.Forms.Controls.TextBoxEx")>
Partial Public Class TextBoxEx
    Inherits System.Windows.Forms.TextBox

#Region "Public Properties"

    ''' <summary>
    ''' True on Windows XP or later; the CueBanner setter sends the banner only when this is set.
    ''' </summary>
    Private cueBannerEnabled As Boolean

    ''' <summary>
    ''' Sets the cue text to display when no text is entered. Requires Windows XP and above.
    ''' </summary>
    <Category("Appearance"),
    DefaultValue(""),
    Description("Sets the cue text to display when no text is entered. Requires Windows XP and above."),
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), Bindable(True)>
    Public Property CueBanner() As String
        Get
            Return _cueBanner
        End Get
        Set(ByVal value As String)
            _cueBanner = value
            ' Using Handle here creates the native window if it does not exist yet; the designer
            ' is skipped, so design-time values are only stored.
            If Not DesignMode AndAlso cueBannerEnabled Then
                FW.Win32.User32.UnsafeNativeMethods.Message.SendMessage(Handle,
                                    FW.Win32.User32.WindowMessages.EM_SETCUEBANNER,
                                    IntPtr.Zero,
                                    _cueBanner)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Records whether this focus session has already done its select-all, so only the first
    ''' mouse-up after entering selects everything.
    ''' </summary>
    Private _focused As Boolean
    Private _cueBanner As String = ""

#End Region

    ''' <summary>
    ''' The cue banner is sent here only at run time, when there is text and the system check
    ''' passes. cueBannerEnabled is set whenever the system check passes.
    ''' </summary>
    Public Sub New()
        If OperatingSystem.IsWindowsXpOrAbove Then
            cueBannerEnabled = True
        End If
        If (Not DesignMode) AndAlso _cueBanner.IsNotEmpty Then
            If OperatingSystem.IsWindowsXpOrAbove Then
                FW.Win32.User32.UnsafeNativeMethods.Message.SendMessage(Handle,
                                    FW.Win32.User32.WindowMessages.EM_SETCUEBANNER,
                                    IntPtr.Zero,
                                    _cueBanner)
                cueBannerEnabled = True
            End If
        End If

        _imageButtons = New List(Of ImageButton)()
        _CustomCharacters = New List(Of Char)()

        ' One ToolTip component serves every embedded button; ImageButton.ToolTip registers each
        ' PictureBox on it.
        ToolTip = New ToolTip()
    End Sub

    ''' <summary>
    ''' Debounce timer for TextDelayedAcceptanceChanged; its starting 500 ms matches the default of
    ''' DelayedAcceptanceTimeout.
    ''' </summary>
    Private WithEvents tmrDelayedAcceptance As Timer =
        New Timer() With {.Interval = 500}

    ''' <summary>
    ''' Created lazily by Focus(delay) the first time a positive delay is requested.
    ''' </summary>
    Private WithEvents tmrFocus As Timer

    ''' <summary>
    ''' A delay of zero or less focuses immediately; otherwise focus happens on the first tick of
    ''' tmrFocus, so Focus(200) focuses about 200 ms later.
    ''' </summary>
    Public Shadows Sub Focus(ByVal delay As Integer)
        If delay <= 0 Then
            MyBase.Focus()
            Exit Sub
        End If

        If tmrFocus Is Nothing Then
            tmrFocus = New Timer()
        End If

        tmrFocus.Interval = delay
        tmrFocus.Start()
    End Sub

    Public Shadows Sub Focus()
        MyBase.Focus()
    End Sub

#Region "Backing Fields"

    Private _Options As InputOptions = InputOptions.None
    Private _DelayedAcceptance As Boolean
    Private _SelectContentsOnFocus As Boolean
    Private _imageButtons As List(Of ImageButton)
    Private _CustomCharacters As List(Of Char)

    ''' <summary>
    ''' Keeps each button's enabled state and background in step with the text box.
    ''' </summary>
    Private Sub TextBoxEx_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.EnabledChanged

        For Each button As ImageButton In _imageButtons
            button.Enabled = Enabled
        Next
    End Sub


#End Region

#Region "Public Properties"

    <Category("Behavior"), DefaultValue(GetType(InputOptions), "None"), Description(""), Browsable(True)>
    Public Property Options() As InputOptions
        Get
            Return _Options
        End Get
        Set(ByVal value As InputOptions)
            _Options = value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(False), Description(""), Browsable(True)>
    Public Property DelayedAcceptance() As Boolean
        Get
            Return _DelayedAcceptance
        End Get
        Set(ByVal value As Boolean)
            _DelayedAcceptance = value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(500), Description(""), Browsable(True)>
    Public Property DelayedAcceptanceTimeout() As Integer
        Get
            Return tmrDelayedAcceptance.Interval
        End Get
        Set(ByVal value As Integer)
            ' Timeouts below one are raised to one, the smallest interval a timer accepts.
            If value < 1 Then value = 1

            ' In the designer the value is not stored, so the getter keeps returning the timer's
            ' current interval.
            If Not DesignMode Then
                tmrDelayedAcceptance.Interval = value
            End If
        End Set
    End Property

#End Region

#Region "SelectContentsOnFocus"

    <Category("Behavior"),
    DefaultValue(False),
    Description("Determines if the contents of the TextBox should be auto-selected when getting focus."),
    Browsable(True)>
    Public Property SelectContentsOnFocus() As Boolean
        Get
            Return _SelectContentsOnFocus
        End Get
        Set(ByVal value As Boolean)
            _SelectContentsOnFocus = value
        End Set
    End Property

#End Region

#Region "Button in TextBox End"

    ''' <summary>
    '''   Gets the image buttons embedded at the end of the TextBox.
    ''' </summary>
    <Category("Behavior"), Description(""), Browsable(False), DefaultValue(GetType(List(Of ImageButton)), Nothing), XmlIgnore, JsonIgnore()>
    Public ReadOnly Property ImageButtons() As ReadOnlyCollection(Of ImageButton)
        Get
            Return _imageButtons.AsReadOnly()
        End Get
    End Property

#End Region

#Region "CustomCharacters"

    <Category("Behavior"), Description(""), Browsable(True), DefaultValue(GetType(List(Of Char)), Nothing)>
    Public Property CustomCharacters() As List(Of Char)
        Get
            Return _CustomCharacters
        End Get
        Set(ByVal value As List(Of Char))
            _CustomCharacters = value
        End Set
    End Property

#End Region

#Region "Control Handlers and Overrides"

    ''' <summary>
    ''' Focus gained from the keyboard, with no mouse button held, selects all at once; focus from a
    ''' mouse click is left to the MouseUp handler.
    ''' </summary>
    Private Sub TextBoxEx_GotFocus(ByVal sender As Object, ByVal e As EventArgs) _
        Handles MyBase.GotFocus

        If _SelectContentsOnFocus Then
            If MouseButtons = 0 Then
                MyBase.SelectAll()
                _focused = True
            End If
        End If
    End Sub

    Private Sub TextBoxEx_Leave(ByVal sender As Object, ByVal e As EventArgs) _
        Handles MyBase.Leave

        ' Clearing the flag lets the next entry select all again.
        If _SelectContentsOnFocus Then
            _focused = False
        End If
    End Sub

    Private Sub TextBoxEx_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles MyBase.MouseUp

        If _SelectContentsOnFocus Then
            If Not _focused Then
                ' A plain click selects everything, while a drag that made its own selection keeps
                ' it.
                If SelectionLength = 0 Then
                    MyBase.SelectAll()
                End If

                _focused = True
            End If
        End If
    End Sub

    Private Sub TextBoxEx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles MyBase.KeyPress

        ' Digits and control characters pass, and every other key is swallowed without raising
        ' InvalidInputEntered.
        If (Options And InputOptions.Number) = InputOptions.Number Then
            If e.KeyChar = ControlChars.Back OrElse Char.IsControl(e.KeyChar) Then
                e.Handled = False
            Else
                e.Handled = Not Char.IsDigit(e.KeyChar)
            End If
        End If

        ' Runs after the Number check and can overrule it. A sign is accepted only at caret
        ' position 0 and only if the text lacks that sign; for example, '-' typed at the start of
        ' '12' gives '-12', while '+' typed after any digit is rejected.
        If (Options And InputOptions.NumberWithPlusMinus) = InputOptions.NumberWithPlusMinus Then
            If e.KeyChar = ControlChars.Back OrElse Char.IsControl(e.KeyChar) Then
                e.Handled = False
            ElseIf Char.IsDigit(e.KeyChar) Then
                e.Handled = False
            ElseIf SelectionStart = 0 Then
                If e.KeyChar = "+"c Then
                    e.Handled = Text.Contains("+")
                ElseIf e.KeyChar = "-"c Then
                    e.Handled = Text.Contains("-")
                Else
                    e.Handled = True
                End If
            Else
                e.Handled = True
            End If
        End If

        ' The remaining modes form one ElseIf chain, so only the first of FileSystemSafe,
        ' FileSystemSafeWithPaths, Version and Custom that is set gets applied.
        If (Options And InputOptions.FileSystemSafe) = InputOptions.FileSystemSafe Then
            If e.KeyChar = ControlChars.Back Then
                e.Handled = False
            Else
                ' Checks the platform's invalid path characters first and then the invalid file
                ' name characters; the first match rejects the key, reports it and returns.
                Dim invalidChars As Char() = Path.GetInvalidPathChars()

                For i As Integer = 0 To invalidChars.Length - 1
                    Dim c As Char = invalidChars(i)
                    If e.KeyChar = c Then
                        RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {c}))
                        e.Handled = True
                        Return
                    End If
                Next
                invalidChars = Path.GetInvalidFileNameChars()

                For j As Integer = 0 To invalidChars.Length - 1
                    Dim c As Char = invalidChars(j)
                    If e.KeyChar = c Then
                        e.Handled = True
                        RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {c}))
                        Return
                    End If
                Next
            End If

        ElseIf (Options And InputOptions.FileSystemSafeWithPaths) = InputOptions.FileSystemSafeWithPaths Then
            If e.KeyChar = ControlChars.Back Then
                e.Handled = False
            Else
                ' Rejects only the seven listed characters; separators such as '\' and '/' can
                ' still be typed.
                If e.KeyChar = "?"c Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                ElseIf e.KeyChar = "|"c Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                ElseIf e.KeyChar = "*"c Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                ElseIf e.KeyChar = "<"c Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                ElseIf e.KeyChar = ">"c Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                ElseIf e.KeyChar = ":"c Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                ElseIf e.KeyChar = """"c Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                End If
            End If
        ElseIf (Options And InputOptions.Version) = InputOptions.Version Then
            If e.KeyChar = ControlChars.Back Then
                e.Handled = False
            Else
                ' Only digits and dots pass. A dot is refused when GetLastEnteredCharacter returns
                ' a dot or the text already holds three or more dots, and the event then reports
                ' '..' rather than the typed '.'.
                If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "."c) Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                ElseIf e.KeyChar = "." AndAlso (Me.GetLastEnteredCharacter() = "." OrElse Text.GetCharacterCount("."c) >= 3) Then
                    e.Handled = True
                    RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {".."}))
                End If
            End If
        ElseIf (Options And InputOptions.Custom) = InputOptions.Custom Then
            If e.KeyChar = ControlChars.Back Then
                e.Handled = False
            Else
                ' CustomCharacters lists forbidden characters: a matching key is rejected and
                ' reported, and any other key is accepted, which also overrules a rejection made
                ' by the Number checks above.
                For Each c As Char In _CustomCharacters
                    If c = e.KeyChar Then
                        e.Handled = True
                        RaiseEvent InvalidInputEntered(Me, New InvalidInputEnteredEventArgs(New String() {e.KeyChar}))
                        Return
                    End If
                Next
                e.Handled = False
            End If
        End If

    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        ' Only defers to the base; the debounce work happens in the TextChanged handler below.
        MyBase.OnTextChanged(e)
    End Sub

#End Region

#Region "DelayedAcceptance"

    Private Sub TextBoxEx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.TextChanged

        If _DelayedAcceptance Then
            If Not DesignMode Then
                ' Toggling Enabled off and on restarts the countdown, so each change pushes the
                ' event back by a full interval; with 500 ms, keystrokes 300 ms apart raise it
                ' once, 500 ms after the last one.
                tmrDelayedAcceptance.Enabled = False
                tmrDelayedAcceptance.Enabled = True
            End If
        End If
    End Sub

#End Region

#Region "DelayedAcceptance Timer Event Handlers"

    Public Delegate Sub TextDelayedAcceptanceChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Raised after a set amount of time since the last text change has elapsed. 
    ''' If the Text property is changed again before the timeout has elapsed, the timeout interval starts over.
    ''' </summary>
    Public Event TextDelayedAcceptanceChanged As TextDelayedAcceptanceChangedEventHandler

    Private Sub tmrDelayedAcceptance_Tick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles tmrDelayedAcceptance.Tick

        ' Stopping the timer makes the event fire once per pause instead of on every interval. The
        ' sender passed on is the timer, not this control.
        tmrDelayedAcceptance.Enabled = False
        RaiseEvent TextDelayedAcceptanceChanged(sender, e)
    End Sub

    Private Sub tmrFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFocus.Tick
        ' One-shot: the timer is disabled before focusing so the focus is not repeated.
        Me.tmrFocus.Enabled = False
        MyBase.Focus()
    End Sub

#End Region

#Region "AddButton"

    ''' <summary>
    '''   Sets the properties of the embedded PictureBox and adds it to the control collection.
    ''' </summary>
    Public Overloads Sub AddButton(key As String, image As Image, toolTip As String, Optional xPadding As Integer = 0, Optional yPadding As Integer = 3)
        Dim b As New ImageButton(key, image, toolTip)
        ' The owner is linked before ToolTip is assigned again, because the constructor's
        ' assignment had no owner to register with.
        b._parent = Me
        b.ToolTip = toolTip
        ' Replaces the ImageButton default padding of 0,3.
        b.Padding = New Point(xPadding, yPadding)
        _imageButtons.Add(b)
        UpdateImageButtons()
    End Sub

    ''' <summary>
    '''   Sets the properties of the embedded PictureBox and adds it to the control collection.
    ''' </summary>
    Public Overloads Sub AddButton(key As String, image As Image, toolTip As String)
        Dim b As New ImageButton(key, image, toolTip)
        b._parent = Me
        b.ToolTip = toolTip
        _imageButtons.Add(b)
        UpdateImageButtons()
    End Sub

    ''' <summary>
    '''   Sets the properties of the embedded PictureBox and adds it to the control collection.
    ''' </summary>
    Public Overloads Sub AddButton(key As String, image As Image)
        ' No tooltip is registered by this overload.
        Dim b As New ImageButton(key, image)
        b._parent = Me
        _imageButtons.Add(b)
        UpdateImageButtons()
    End Sub

    ''' <summary>
    '''   Sets the properties of the embedded PictureBox and adds it to the control collection.
    ''' </summary>
    Public Overloads Sub AddButton(key As String)
        ' Created without an image, so UpdateImageButtons skips it until an image is set and
        ' layout is run again.
        Dim b As New ImageButton(key)
        b._parent = Me
        _imageButtons.Add(b)
        UpdateImageButtons()
    End Sub

    Friend Sub RaiseButtonClicked(e As ButtonClickedEventArgs)
        RaiseEvent ButtonClicked(Me, e)
    End Sub

    ''' <summary>
    ''' Lays out enabled buttons that have an image, moving leftward in list order from Width - 4.
    ''' Each left edge is the previous edge minus (imageWidth + 1 - Padding.X), and a further 5
    ''' pixels separate neighbours. For example, with Width 200 and two 16-pixel images with X
    ''' padding 0, the first sits at 196 - 17 = 179, spacing becomes 174, and the second sits at
    ''' 157.
    ''' </summary>
    Friend Sub UpdateImageButtons()
        Dim padding As Integer = 5
        Dim spacing As Integer = Width - 4
        Dim i As Integer
        For Each b As ImageButton In _imageButtons
            If b.Enabled AndAlso b._imageWithOpacity IsNot Nothing Then
                spacing -= (b.imageWidth + 1) - b.Padding.X
                b.PictureBox.SuspendLayout()
                b.PictureBox.Location = New Point(spacing, b.Padding.Y)
                b.PictureBox.Size = New Size(b.imageWidth, b.imageHeight)
                b.PictureBox.ResumeLayout()
                ' Adding a PictureBox only if it is absent stops repeated layout passes from
                ' adding the same child twice.
                If Not Controls.Contains(b.PictureBox) Then Controls.Add(b.PictureBox)
                spacing -= padding
                i += 1
            End If
        Next
    End Sub

#End Region

#Region "ButtonClicked"

    Public Event ButtonClicked(ByVal sender As Object, ByVal e As ButtonClickedEventArgs)

#End Region

#Region "ButtonClickedEventArgs"

#End Region

#Region "Enums"

    ''' <summary>
    '''   Specifies which characters the control accepts.
    ''' </summary>
    <Flags, EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.TextBoxEx.InputOptions")>
    Public Enum InputOptions
        ''' <summary>
        ''' None turns off all filtering; the flag values skip 1&lt;&lt;0, 1&lt;&lt;1 and
        ''' 1&lt;&lt;4.
        ''' </summary>
        None = 0
        ''' <summary>
        '''   Handled by the control. It checks if you want only numbers (0 - 9).
        ''' </summary>
        Number = 1 << 2
        ''' <summary>
        '''   Handled by the control. It checks if you want only numbers (0 - 9) with a leading plus or minus sign.
        ''' </summary>
        NumberWithPlusMinus = 1 << 3
        ''' <summary>
        '''   Handled by the control. It checks if you want to exclude the characters that are invalid in paths and file names.
        ''' </summary>
        FileSystemSafe = 1 << 5
        ''' <summary>
        '''   Handled by the control. It checks if you want to exclude these characters:
        '''   ?,[vertical bar],*,&lt;,&gt;,:,".
        ''' </summary>
        FileSystemSafeWithPaths = 1 << 6
        ''' <summary>
        '''   Handled by the control. It checks if you want to exclude all non-version text.
        ''' </summary>
        Version = 1 << 7
        ''' <summary>
        '''   Handled by 'CustomCharacters' property. It checks if you want to exclude user-defined characters.
        ''' </summary>
        Custom = 1 << 8
    End Enum

#End Region

    ''' <summary>
    ''' Protected Friend so that ImageButton can register its PictureBox on it.
    ''' </summary>
    Protected Friend ToolTip As ToolTip

    Public Event InvalidInputEntered(ByVal sender As Object, ByVal e As InvalidInputEnteredEventArgs)

    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.TextBoxEx.InvalidInputEnteredEventArgs")>
    Public Class InvalidInputEnteredEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' The callers here always pass one element: either the rejected character or '..' for a
        ''' refused dot.
        ''' </summary>
        Public Sub New(ByVal invalidInputCharacters() As String)
            _InvalidInputCharacters = invalidInputCharacters
        End Sub

        ''' <summary>
        ''' Leaves InvalidInputCharacters as Nothing.
        ''' </summary>
        Public Sub New()
        End Sub

        Private _InvalidInputCharacters() As String

        Public ReadOnly Property InvalidInputCharacters() As String()
            Get
                Return _InvalidInputCharacters
            End Get
        End Property
    End Class

    <XmlType("VellaZa.Framework.Forms.Controls.TextBoxEx.ButtonClickedEventArgs")>
    Public Class ButtonClickedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Carries the clicked ImageButton so handlers can read its Key or other properties.
        ''' </summary>
        Public Sub New(ByVal button As ImageButton)
            _Button = button
        End Sub

        Private _Button As ImageButton

        Public ReadOnly Property Button() As ImageButton
            Get
                Return _Button
            End Get
        End Property
    End Class
End Class


End Namespace
