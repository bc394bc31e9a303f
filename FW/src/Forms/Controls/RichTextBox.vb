' A user control that wraps an inner WinForms RichTextBox, draws its own border, emulates
' read-only mode and appends coloured or styled text. Every AddLine overload adds a newline and
' passes to Add. Add moves itself onto the UI thread, sets the selection colours and one of four
' cached fonts, appends the text and scrolls to the end. SetupFont builds those fonts from Font.
' The constructor calls it, and the Font setter calls it again, so Add always has fonts to assign.
' Mouse-up on the inner box is raised again as RtbMouseUp.
Imports System.Xml.Serialization


Namespace Forms.Controls
<XmlType("VellaZa.Framework.Forms.Controls.RichTextBox")>
Public Class RichTextBox

#Region "Declarations"
    Public Event RtbMouseUp(sender As Object, e As MouseEventArgs)
    Private _borderPen As Pen
    Private _fontRegular As Font
    Private _fontBold As Font
    Private _fontItalic As Font
    Private _fontUnderline As Font
    Private _isVisualStylesEnabled As Boolean = True
    Private _isReadOnly As Boolean
    ''' <summary>
    ''' Font is declared Overloads, so code holding this control as a Control reads and writes the
    ''' base font, not this field, and the cached fonts are not rebuilt.
    ''' </summary>
    Private _font As Font = MyBase.Font
#End Region

    Public Sub New()
        InitializeComponent()

        ' The border pen is picked once here. Setting IsVisualStylesEnabled later only repaints
        ' with the same pen.
        Me.IsVisualStylesEnabled = Application.RenderWithVisualStyles
        If Me.IsVisualStylesEnabled Then
            _borderPen = New Pen(Windows.Forms.VisualStyles.VisualStyleInformation.TextControlBorder)
        Else
            _borderPen = New Pen(SystemColors.ActiveBorder)
        End If

        ' This must run before any Add, because Add assigns the cached fonts and they start as
        ' Nothing.
        SetupFont()
    End Sub

    <System.ComponentModel.Category("Appearance"),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     System.ComponentModel.DefaultValue(True),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property IsVisualStylesEnabled As Boolean
        Get
            Return _isVisualStylesEnabled
        End Get
        Set
            _isVisualStylesEnabled = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Behavior"),
     System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.RichTextBox)),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(False),
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property InnerRichTextBox() As System.Windows.Forms.RichTextBox
        Get
            Return Me.rtbRichTextBox
        End Get
    End Property

    <System.ComponentModel.Category("Behavior"),
     System.ComponentModel.DefaultValue(False),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True)>
    Public Property IsReadOnly() As Boolean
        Get
            Return _isReadOnly
        End Get
        Set(Value As Boolean)
            _isReadOnly = Value
            ' The inner box stays editable. Read-only is emulated by turning off shortcuts and by
            ' the key handlers below, which drop typed characters and Delete.
            Me.rtbRichTextBox.ShortcutsEnabled = Not _isReadOnly
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True)>
    Public Overloads Property Font() As Font
        Get
            Return Me._font
        End Get
        Set
            ' Nothing is ignored, so the previous font and its cached variants stay.
            If (Value IsNot Nothing) Then
                Me._font = Value
                SetupFont()
            End If
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        MyBase.OnPaintBackground(e)
        If Me.BorderStyle <> BorderStyle.None Then
            ' Width and height are reduced by one so the right and bottom edges fall inside the
            ' control; a width of 100 draws from x 0 to 99.
            e.Graphics.DrawRectangle(_borderPen, 0, 0, Me.Width - 1, Me.Height - 1)
        End If
    End Sub

    Private Sub rtbRichTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles rtbRichTextBox.KeyPress
        If _isReadOnly Then
            e.Handled = True
        End If
    End Sub

    Private Sub rtbRichTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles rtbRichTextBox.KeyDown
        ' Delete raises no KeyPress, so it has to be suppressed in KeyDown instead.
        If _isReadOnly AndAlso e.KeyCode = Keys.Delete Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub rtbRichTextBox_MouseUp(sender As Object, e As MouseEventArgs) Handles rtbRichTextBox.MouseUp
        RaiseEvent RtbMouseUp(sender, e)
    End Sub

    Public Sub GotoTop()
        ' The selection is collapsed first so the caret sits at 0 and ScrollToCaret scrolls to the
        ' start.
        Me.rtbRichTextBox.SelectionLength = 0
        Me.rtbRichTextBox.SelectionStart = 0
        Me.rtbRichTextBox.ScrollToCaret()
    End Sub

    Public Sub GotoBottom()
        Me.rtbRichTextBox.SelectionStart = Me.rtbRichTextBox.TextLength
        Me.rtbRichTextBox.ScrollToCaret()
    End Sub

    Public Sub AddLine()
        Me.Add(Environment.NewLine)
    End Sub

    Public Sub AddLine(text As String)
        Me.Add(String.Format("{0}{1}", text, Environment.NewLine))
    End Sub

    Public Sub AddLine(text As String, fontStyle As FontStyle)
        Me.Add(String.Format("{0}{1}", text, Environment.NewLine), Nothing, Nothing, fontStyle)
    End Sub

    Public Sub AddLine(text As String, foreColor As Color)
        Me.Add(String.Format("{0}{1}", text, Environment.NewLine), foreColor)
    End Sub

    Public Sub AddLine(text As String, foreColor As Color, fontStyle As FontStyle)
        Me.Add(String.Format("{0}{1}", text, Environment.NewLine), foreColor, Nothing, fontStyle)
    End Sub

    Public Sub AddLine(text As String, foreColor As Color, backColor As Color)
        Me.Add(String.Format("{0}{1}", text, Environment.NewLine), foreColor, backColor)
    End Sub

    Public Sub AddLine(text As String, foreColor As Color, backColor As Color, fontStyle As FontStyle)
        Me.Add(String.Format("{0}{1}", text, Environment.NewLine), foreColor, backColor, fontStyle)
    End Sub

    Public Sub Add(text As String, Optional foreColor As Color = Nothing, Optional backColor As Color = Nothing, Optional fontStyle As FontStyle = FontStyle.Regular)
        ' Called from another thread, Add queues itself through AddCB with BeginInvoke and returns
        ' at once without waiting for the text to appear.
        If Me.InvokeRequired Then
            Dim d As AddCB = AddressOf Add
            Me.BeginInvoke(d, New Object() {text, foreColor, backColor, fontStyle})
            Exit Sub
        End If

        ' An omitted colour is Color.Empty, so the current selection colour or back colour is left
        ' unchanged.
        If Not foreColor.IsEmpty Then
            Me.rtbRichTextBox.SelectionColor = foreColor
        End If
        If Not backColor.IsEmpty Then
            Me.rtbRichTextBox.SelectionBackColor = backColor
        End If


        ' Only the four single styles match. A combined value such as Bold Or Italic matches no
        ' case and leaves the selection font as it was.
        Select Case fontStyle
            Case FontStyle.Regular
                Me.rtbRichTextBox.SelectionFont = _fontRegular
            Case FontStyle.Bold
                Me.rtbRichTextBox.SelectionFont = _fontBold
            Case FontStyle.Italic
                Me.rtbRichTextBox.SelectionFont = _fontItalic
            Case FontStyle.Underline
                Me.rtbRichTextBox.SelectionFont = _fontUnderline
        End Select

        ' The appended text takes the selection formatting set above, and GotoBottom then moves
        ' the caret past it.
        Me.InnerRichTextBox.AppendText(text)
        Me.GotoBottom()
    End Sub

    Private Sub SetupFont()
        ' All four fonts are created together, so checking the first one tells whether the others
        ' exist and need disposing.
        If (_fontRegular IsNot Nothing) Then
            _fontRegular.Dispose()
            _fontBold.Dispose()
            _fontItalic.Dispose()
            _fontUnderline.Dispose()
        End If

        ' The regular font copies Font's own style, so a bold Font makes this one bold too. The
        ' other three use only the name and size.
        _fontRegular = New Font(Me.Font, Me.Font.Style)
        _fontBold = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Bold)
        _fontItalic = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Italic)
        _fontUnderline = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Underline)
    End Sub

#Region "Delegates"
    ''' <summary>
    ''' Its parameters match Add, so BeginInvoke can pass the argument array in the same order.
    ''' </summary>
    Private Delegate Sub AddCB(text As String, foreColor As Color, backColor As Color, fontStyle As FontStyle)
#End Region

End Class
End Namespace
