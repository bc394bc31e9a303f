' Extends Label to hold markdown text and paint it itself. User painting and double buffering are
' switched on, and setting MarkdownText forces a repaint. OnPaint draws the background, then scans
' the text one character at a time, watching for asterisks. A cached width and height follow the
' control's size from construction through each resize.
Imports System.ComponentModel
Imports FW.ExtensionMethods
Imports System.Xml.Serialization

Namespace Forms.Controls

    <XmlType("VellaZa.Framework.Forms.Controls.MarkdownLabel")>
    <DefaultProperty("MarkdownText")>
    Public Class MarkdownLabel
        Inherits Label

        ''' <summary>
        ''' Cached copy of the control size, refreshed in the constructor and OnResize.
        ''' </summary>
        Private bitmapWidth As Integer
        Private bitmapHeight As Integer
        Private _MarkdownText As String = ""

        Public Sub New()
            InitializeComponent()

            ''' User define control
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)

            bitmapWidth = Width
            bitmapHeight = Height
        End Sub

        ''' <summary>
        ''' Markdown text
        ''' </summary>
        <Category("Appearance")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        Public Property MarkdownText() As String
            Get
                Return _MarkdownText
            End Get
            Set(value As String)
                _MarkdownText = value
                ' Invalidate queues a repaint so OnPaint runs again with the new text.
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnResize(e As System.EventArgs)
            MyBase.OnResize(e)
            bitmapWidth = Width
            bitmapHeight = Height
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim [char] As Char
            Dim b As Boolean

            ' UserPaint is on, so the background must be drawn here; empty text still gets it
            ' before returning.
            InvokePaintBackground(Me, e)
            If MarkdownText.IsEmpty(True) Then Return

            Dim textColor As Color = ForeColor
            Dim backgroundColor As Color = BackColor

            For i As Integer = 0 To MarkdownText.Length - 1
                [char] = _MarkdownText.Substring(i, 1)
                If [char] = "*"c Then
                    If Not b Then

                    End If
                Else
                    If Not String.IsNullOrEmpty(CStr([char])) Then

                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Values are powers of two, so styles combine with Or, e.g. Bold Or Italic = 3.
        ''' </summary>
        <Flags>
        <XmlType("VellaZa.Framework.Forms.Controls.MarkdownLabel.Styles")>
        Public Enum Styles
            Normal = 0
            Bold = 1
            Italic = 2
            Underline = 4
            Strikethrough = 8
            Heading1 = 16
            Heading2 = 32
            Heading3 = 64
        End Enum

    End Class

End Namespace
