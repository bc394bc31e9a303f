' Draws one shape into an offscreen bitmap and copies that bitmap to the screen on each paint. The
' Shape setter and the first paint both go through RecreateBackBuffer. It reallocates the bitmap
' only when the control's size differs from the size the bitmap was built at, then redraws the
' chosen shape into it. The bitmap is released when the control is disposed.
Imports System.ComponentModel

Namespace Forms.Controls.Metro
Public Class MetroShape
    Inherits MetroBaseControl

    ''' <summary>
    ''' Cached rendering of the current shape; the recorded width and height below hold the size it
    ''' was built at.
    ''' </summary>
    Private backBuffer As Bitmap
    Private backBufferWidth As Integer
    Private backBufferHeight As Integer

    Private _shape As Shapes = Shapes.Line

    Public Sub New()
        InitializeComponent()

        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor,
               True)

        AddHandler Me.Disposed, AddressOf MetroShape_Disposed
    End Sub

    Private Sub MetroShape_Disposed(sender As Object, e As EventArgs)
        If backBuffer IsNot Nothing Then
            backBuffer.Dispose()
            backBuffer = Nothing
        End If
    End Sub

    <Category("Appearance")>
    <Description("The type of shape to be drawn.")>
    <Browsable(True)>
    <DefaultValue(GetType(Shapes), "Line")>
    Public Property Shape As Shapes
        Get
            Return _shape
        End Get
        Set(value As Shapes)
            _shape = value
            RecreateBackBuffer(True)
        End Set
    End Property


    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        If backBuffer Is Nothing Then RecreateBackBuffer()

        ' The buffer is stretched to the control's current size, so a resized control shows a
        ' scaled copy until the buffer is rebuilt.
        e.Graphics.DrawImage(backBuffer, 0, 0, Me.Width, Me.Height)
    End Sub

    Private Sub RecreateBackBuffer(Optional invalidate As Boolean = False)
        ' A new bitmap is made only on the first call or after a size change; otherwise the
        ' existing one is reused and just redrawn.
        If backBuffer Is Nothing OrElse backBufferWidth <> Me.Width OrElse backBufferHeight <> Me.Height Then
            backBufferWidth = Me.Width
            backBufferHeight = Me.Height
            If backBuffer IsNot Nothing Then backBuffer.Dispose()
            backBuffer = New Bitmap(backBufferWidth, backBufferHeight, Imaging.PixelFormat.Format32bppPArgb)
        End If

        ' Shapes.None draws nothing, so the buffer is only cleared.
        Select Case _shape
            Case Shapes.Line
                Recreate_Line()
            Case Else
                Using g = Graphics.FromImage(backBuffer)
                    g.Clear(Me.BackColor)
                End Using
        End Select

        If invalidate Then
            Me.Invalidate()
        End If
    End Sub

    Private Sub Recreate_Line()
        Using g = Graphics.FromImage(backBuffer)

            g.Clear(Me.BackColor)
            ' Diagonal from the top-left to the bottom-right corner, e.g. (0,0) to (100,40) on a
            ' 100x40 control, in a fixed orange pen.
            g.DrawLine(System.Drawing.Pens.Orange, 0, 0, Me.Width, Me.Height)

        End Using

    End Sub

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum Shapes
        None
        Line
    End Enum

End Class
End Namespace
