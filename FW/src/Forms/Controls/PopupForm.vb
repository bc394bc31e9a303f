Imports System.ComponentModel
Imports FW.Forms.Controls.PopupContainers

Namespace Forms

    ''' <summary>
    ''' The borderless form that hosts a <see cref="Controls.Popup"/>'s container. It closes on Escape
    ''' and, unless the popup says otherwise, when it loses focus.
    ''' </summary>
    <ToolboxItem(False)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Popup")>
    Public Class Popup
        Inherits System.Windows.Forms.Form

        Private ReadOnly _popup As Controls.Popup
        Private ReadOnly _showWithoutActivation As Boolean
        Private _popupContainer As BaseContainer

        Public Sub New(ByVal popup As Controls.Popup, ByVal showWithoutActivation As Boolean)
            _popup = popup
            _showWithoutActivation = showWithoutActivation
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
            MinimumSize = New Size(1, 1)
        End Sub

        ''' <summary>
        ''' The container shown in the popup; it fills the form.
        ''' </summary>
        Public Property PopupContainer As BaseContainer
            Get
                Return _popupContainer
            End Get
            Set(value As BaseContainer)
                If _popupContainer IsNot Nothing Then
                    Controls.Remove(_popupContainer)
                    _popupContainer.PopupForm = Nothing
                End If
                _popupContainer = value
                If _popupContainer IsNot Nothing Then
                    _popupContainer.PopupForm = Me
                    _popupContainer.Dock = DockStyle.Fill
                    Controls.Add(_popupContainer)
                End If
            End Set
        End Property

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return _showWithoutActivation
            End Get
        End Property

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            If _popupContainer IsNot Nothing AndAlso Not _showWithoutActivation Then _popupContainer.Focus()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape Then
                e.Handled = True
                DialogResult = DialogResult.Cancel
                Close()
            End If
        End Sub

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            MyBase.OnDeactivate(e)
            If _popup IsNot Nothing AndAlso _popup.CloseOnDeactivation AndAlso Not _popup.StayOpen AndAlso Not IsDisposed Then
                ' Deferred so the click that moved the focus completes first.
                BeginInvoke(New MethodInvoker(AddressOf Close))
            End If
        End Sub

        ''' <summary>
        ''' A one pixel frame like a context menu's.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

    End Class

    ''' <summary>
    ''' A small borderless form with a track bar, shown below a control; each move of the slider
    ''' passes the new value to the callback. It closes on Escape, Enter or when it loses focus.
    ''' </summary>
    <ToolboxItem(False)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.PopupSlider")>
    Public Class PopupSlider
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Receives the slider's value each time it changes.
        ''' </summary>
        Public Delegate Sub ValueChangedCallback(ByVal value As Integer)

        Private ReadOnly _callback As ValueChangedCallback
        Private WithEvents trackBar As TrackBar

        Public Sub New(ByVal parentControl As Control, ByVal valueChangedCallback As ValueChangedCallback, ByVal minimum As Integer, ByVal maximum As Integer, ByVal value As Integer)
            _callback = valueChangedCallback
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
            BackColor = SystemColors.Window
            ' The starting value is set before the handler is attached, so only the user's moves
            ' reach the callback.
            Dim slider As New TrackBar With {.Minimum = minimum, .Maximum = System.Math.Max(minimum, maximum), .TickStyle = TickStyle.None, .AutoSize = False, .Height = 28, .SmallChange = 1}
            slider.Value = System.Math.Max(slider.Minimum, System.Math.Min(slider.Maximum, value))
            slider.LargeChange = System.Math.Max(1, (slider.Maximum - slider.Minimum) \ 10)
            trackBar = slider
            Dim width As Integer = System.Math.Max(150, If(parentControl IsNot Nothing, parentControl.Width, 0))
            ClientSize = New Size(width, 32)
            trackBar.SetBounds(2, 2, width - 4, 28)
            Controls.Add(trackBar)
            If parentControl IsNot Nothing Then Location = parentControl.PointToScreen(New Point(0, parentControl.Height))
        End Sub

        Private Sub trackBar_ValueChanged(sender As Object, e As EventArgs) Handles trackBar.ValueChanged
            If _callback IsNot Nothing Then _callback(trackBar.Value)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Enter Then
                e.Handled = True
                Close()
            End If
        End Sub

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            MyBase.OnDeactivate(e)
            If Not IsDisposed Then BeginInvoke(New MethodInvoker(AddressOf Close))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

    End Class

End Namespace
