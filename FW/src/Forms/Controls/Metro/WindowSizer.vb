' Lets a small control act as a resize handle for the form that contains it. Setting
' SizingDirection picks the matching resize cursor and repaints. A left-button press hands the
' drag to Windows as if the user had grabbed that edge or corner of the form's border. A cached
' 16x16 grip image is drawn only for the bottom-right direction.
Imports System.Runtime.InteropServices
Namespace Forms.Controls.Metro
<System.ComponentModel.DefaultEvent("MouseDown")> _
<System.ComponentModel.DefaultProperty("SizingDirection")> _
Public Class WindowSizer
#Region "Declarations"
    Private gripBitmap As Bitmap
    ''' <summary>
    ''' Win32 message for a left-button press in a window's non-client area; its wParam carries the
    ''' hit-test code.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = 161
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll")>
    Private Shared Function ReleaseCapture() As Boolean
    End Function
#End Region

    ''' <summary>
    ''' Renders the grip image once here, so OnPaint only copies the bitmap instead of drawing the
    ''' grip on every paint.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' User-painted and double-buffered, with a transparent back colour allowed, so only the
        ' grip shows over the form.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        If gripBitmap IsNot Nothing Then gripBitmap.Dispose()
        gripBitmap = New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(gripBitmap)
            ' Without visual styles (classic theme, Mono) the renderer throws, so the classic grip
            ' is drawn instead.
            If Windows.Forms.VisualStyles.VisualStyleRenderer.IsSupported Then
                Dim r As New Windows.Forms.VisualStyles.VisualStyleRenderer(Windows.Forms.VisualStyles.VisualStyleElement.Status.Gripper.Normal)
                r.DrawBackground(g, New Rectangle(0, 0, gripBitmap.Width, gripBitmap.Height))
            Else
                ControlPaint.DrawSizeGrip(g, SystemColors.Control, New Rectangle(0, 0, gripBitmap.Width, gripBitmap.Height))
            End If
        End Using
    End Sub

    <System.ComponentModel.Category(""),
    System.ComponentModel.Description(""),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(True)> Public Property ShowSizingGrip() As Boolean
        Get
            Return _showSizingGrip
        End Get
        Set(ByVal value As Boolean)
            _showSizingGrip = value
            ' Repaints so the grip appears or disappears at once.
            Invalidate()
        End Set
    End Property
    Private _showSizingGrip As Boolean = True

    <System.ComponentModel.Category(""),
    System.ComponentModel.Description(""),
    System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(GetType(SizingDirectionFlag), "None")> Public Property SizingDirection() As SizingDirectionFlag
        Get
            Return _sizingDirection
        End Get
        Set(ByVal value As SizingDirectionFlag)
            _sizingDirection = value
            ' The cursor follows the axis of the drag. For example, TopLeft and BottomRight both
            ' resize along the same diagonal, so both use SizeNWSE. None, or any value not listed,
            ' falls back to the default cursor.
            Select Case _sizingDirection
                Case SizingDirectionFlag.Bottom
                    Me.Cursor = Cursors.SizeNS
                Case SizingDirectionFlag.BottomLeft
                    Me.Cursor = Cursors.SizeNESW
                Case SizingDirectionFlag.BottomRight
                    Me.Cursor = Cursors.SizeNWSE
                Case SizingDirectionFlag.Left
                    Me.Cursor = Cursors.SizeWE
                Case SizingDirectionFlag.Right
                    Me.Cursor = Cursors.SizeWE
                Case SizingDirectionFlag.Top
                    Me.Cursor = Cursors.SizeNS
                Case SizingDirectionFlag.TopLeft
                    Me.Cursor = Cursors.SizeNWSE
                Case SizingDirectionFlag.TopRight
                    Me.Cursor = Cursors.SizeNESW
                Case Else
                    Me.Cursor = Cursors.Default
            End Select
            Invalidate()
        End Set
    End Property
    Private _sizingDirection As SizingDirectionFlag = SizingDirectionFlag.None

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Only a bottom-right sizer gets the grip, drawn at the control's top-left corner at the
        ' bitmap's own size.
        If _showSizingGrip AndAlso _sizingDirection = SizingDirectionFlag.BottomRight Then
            e.Graphics.DrawImage(gripBitmap, 0, 0, gripBitmap.Width, gripBitmap.Height)
        End If
        MyBase.OnPaint(e)
    End Sub

    Private Sub WindowSizer_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            ' The press has captured the mouse to this control, so the capture is released first
            ' and the form's window can run its own resize loop.
            ReleaseCapture()
            ' The direction's value goes in as the hit-test code. For example, BottomRight sends
            ' 17 (&H11), and Windows then resizes the form from its bottom-right corner while the
            ' button stays down.
            SendMessage(Me.FindForm().Handle, WM_NCLBUTTONDOWN, New IntPtr(CInt(_sizingDirection)), IntPtr.Zero)
        End If
    End Sub

    ''' <summary>
    ''' Each value equals a Win32 hit-test code, so the enum can be cast straight into wParam for
    ''' WM_NCLBUTTONDOWN.
    ''' </summary>
    Enum SizingDirectionFlag
        None = 0
        Bottom = &HF
        BottomLeft = &H10
        BottomRight = &H11
        Left = &HA
        Right = &HB
        Top = &HC
        TopLeft = &HD
        TopRight = &HE
    End Enum
End Class
End Namespace
