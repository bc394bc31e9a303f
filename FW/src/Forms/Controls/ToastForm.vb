Imports System.ComponentModel
Imports FW.Forms.Controls.ToastControls

Namespace Forms.Controls

    ''' <summary>
    ''' A borderless, topmost window in the bottom-right corner of the working area that shows a
    ''' toast control without taking the focus. It closes itself after a few seconds, or when the
    ''' toast is clicked.
    ''' </summary>
    <ToolboxItem(False)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToastForm")>
    Public Class ToastForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' How long the toast stays, in milliseconds.
        ''' </summary>
        Private Const DisplayDuration As Integer = 5000

        Private ReadOnly _content As ToastBaseControl
        Private WithEvents closeTimer As Timer

        Public Sub New(ByVal content As ToastBaseControl)
            _content = content
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            TopMost = True
            BackColor = SystemColors.Window
            Padding = New Padding(1)
            If _content IsNot Nothing Then
                ' The 2 extra pixels cover the form's 1-pixel padding on each side, so the docked
                ' content keeps its own size inside the painted border. For example, 300x80
                ' content gives a 302x82 client area.
                ClientSize = New Size(_content.Width + 2, _content.Height + 2)
                _content.Dock = DockStyle.Fill
                Controls.Add(_content)
                AddHandler _content.ToastClicked, AddressOf Content_ToastClicked
            End If
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' Placement reads the size set just above, so it must follow the sizing. The form sits
            ' 12 pixels in from the bottom-right corner of the primary screen's working area.
            Location = New Point(area.Right - Width - 12, area.Bottom - Height - 12)
            ' The timer is only created here; OnShown starts it, so the five seconds count from
            ' when the toast appears.
            closeTimer = New Timer With {.Interval = DisplayDuration}
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            closeTimer.Start()
        End Sub

        Private Sub closeTimer_Tick(sender As Object, e As EventArgs) Handles closeTimer.Tick
            ' Stopping first keeps the timer from ticking again while the form closes.
            closeTimer.Stop()
            Close()
        End Sub

        Private Sub Content_ToastClicked(sender As Object, e As EventArgs)
            Close()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' closeTimer is always created in the constructor, so it is set by the time Dispose
            ' runs.
            If disposing Then closeTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
