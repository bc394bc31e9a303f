' Appends styled text to a RichTextBox and edits or reads its last line. Every AddLine and Add
' overload ends in the five-argument Add, which sets the selection formatting and then calls
' AppendText. From another thread, Add first posts itself to the UI thread. Styled fonts come from
' one module-wide cache shared by all boxes, which CleanUpRichTextBoxExtensions disposes and
' empties.
Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.RichTextBoxExtensions")>
Public Module RichTextBoxExtensions
    Private Delegate Sub AddCallback(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal style As FontStyle, ByVal foreColor As Color, ByVal backColor As Color)
    ''' <summary>
    ''' Keyed by font name, size and style, e.g. "Segoe UI,9,Bold"; entries are added once per key
    ''' and removed only by CleanUpRichTextBoxExtensions.
    ''' </summary>
    Private ReadOnly cachedFonts As New Dictionary(Of String, Font)

    ''' <summary>
    ''' Afterwards the dictionary is empty, so the next styled Add builds new Font objects again.
    ''' </summary>
    Friend Sub CleanUpRichTextBoxExtensions()
        If cachedFonts IsNot Nothing AndAlso cachedFonts.Count > 0 Then
            For Each f As Font In cachedFonts.Values
                f.Dispose()
            Next f
            cachedFonts.Clear()
        End If
    End Sub

    <Extension()>
    Public Sub ClearFormatting(ByVal value As RichTextBox)
        ' Leaves the whole text selected, with its colors and font reset to the box's own
        ' BackColor, ForeColor and Font.
        value.SelectAll()
        value.SelectionBackColor = value.BackColor
        value.SelectionColor = value.ForeColor
        value.SelectionFont = value.Font
    End Sub

#Region " AddLine "
    <Extension()>
    Public Sub AddLine(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal foreColor As Color)
        ' Color.Empty here and in the other overloads keeps the current selection color, since Add
        ' only assigns colors other than Color.Empty.
        AddLine(richTextBox, text, FontStyle.Regular, foreColor, Color.Empty)
    End Sub

    <Extension()>
    Public Sub AddLine(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal style As FontStyle, ByVal foreColor As Color, ByVal backColor As Color)
        ' The line break goes in the same call as the text, so both get the same style and colors.
        richTextBox.Add(String.Format("{0}{1}", text, Environment.NewLine), style, foreColor, backColor)
    End Sub

    <Extension()>
    Public Sub AddLine(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal style As FontStyle, ByVal foreColor As Color)
        AddLine(richTextBox, text, style, foreColor, Color.Empty)
    End Sub

    <Extension()>
    Public Sub AddLine(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal style As FontStyle)
        AddLine(richTextBox, text, style, Color.Empty, Color.Empty)
    End Sub

    <Extension()>
    Public Sub AddLine(ByVal richTextBox As RichTextBox, ByVal text As String)
        AddLine(richTextBox, text, FontStyle.Regular, Color.Empty, Color.Empty)
    End Sub

    <Extension()>
    Public Sub AddLine(ByVal richTextBox As RichTextBox)
        Add(richTextBox, Environment.NewLine)
    End Sub

    <Extension()>
    Public Sub AddLine(ByVal richTextBox As RichTextBox, ByVal foreColor As Color)
        Add(richTextBox, Environment.NewLine, FontStyle.Regular, foreColor)
    End Sub
#End Region

#Region " Add "
    <Extension()>
    Public Sub Add(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal foreColor As Color)
        Add(richTextBox, text, FontStyle.Regular, foreColor, Color.Empty)
    End Sub

    <Extension()>
    Public Sub Add(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal style As FontStyle, ByVal foreColor As Color, ByVal backColor As Color)
        ' An unavailable box is skipped silently rather than raising an error.
        If richTextBox.IsNotAvailable Then Exit Sub
        If (richTextBox.InvokeRequired) Then
            ' BeginInvoke returns at once; the posted call runs this same overload on the UI
            ' thread, where InvokeRequired is False.
            Dim d As New AddCallback(AddressOf Add)
            richTextBox.BeginInvoke(d, New Object() {richTextBox, text, style, foreColor, backColor})
        Else
            ' Formatting is set on the selection before AppendText so the appended text takes it
            ' on.
            If Not foreColor.Equals(Color.Empty) Then
                richTextBox.SelectionColor = foreColor
            End If
            If Not backColor.Equals(Color.Empty) Then
                richTextBox.SelectionBackColor = backColor
            End If
            ' The font changes only when the requested style, Regular included, differs from the
            ' current one.
            If richTextBox.SelectionFont IsNot Nothing AndAlso
               Not richTextBox.SelectionFont.Style = style Then
                Dim key As String = String.Format("{0},{1},{2}", richTextBox.SelectionFont.Name, richTextBox.SelectionFont.Size.ToString, style.ToString)
                ' A Font is built only on the first request for a key; later requests reuse that
                ' instance, shared by every box that asks for it.
                If Not cachedFonts.ContainsKey(key) Then cachedFonts.Add(key, New Font(richTextBox.SelectionFont.Name, richTextBox.SelectionFont.Size, style))
                richTextBox.SelectionFont = cachedFonts(key)
            End If
            richTextBox.AppendText(text)
        End If
    End Sub

    <Extension()>
    Public Sub Add(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal style As FontStyle, ByVal foreColor As Color)
        richTextBox.Add(text, style, foreColor, Color.Empty)
    End Sub

    <Extension()>
    Public Sub Add(ByVal richTextBox As RichTextBox, ByVal text As String, ByVal style As FontStyle)
        richTextBox.Add(text, style, Color.Empty, Color.Empty)
    End Sub

    <Extension()>
    Public Sub Add(ByVal richTextBox As RichTextBox, ByVal text As String)
        richTextBox.Add(text, FontStyle.Regular, Color.Empty, Color.Empty)
    End Sub
#End Region

#Region " Last Line "
    <Extension()>
    Public Sub EditLastLine(ByVal richTextBox As RichTextBox, ByVal text As String)
        Dim rtf As String = richTextBox.Text
        ' The last line starts after the final line feed, or at the start when there is none.
        Dim lastLine As Integer = rtf.LastIndexOf(vbLf, StringComparison.OrdinalIgnoreCase) + 1
        ' For Text "ab" & vbLf & "cd", LastIndexOf gives 2, lastLine 3 and range 2, so "cd" is
        ' replaced; with no line feed the whole text is.
        Dim range As Integer = (rtf.Length - lastLine)
        ' The break before the last line is kept, and the line itself is replaced with text.
        richTextBox.SelectionStart = lastLine
        richTextBox.SelectionLength = range
        richTextBox.SelectedText = text
    End Sub

    <Extension()>
    Public Sub AddToLastLine(ByVal richTextBox As RichTextBox, ByVal text As String, Optional ByVal embolden As Boolean = False)
        ' Styles only the appended text, using the fonts cached by Add.
        richTextBox.Add(text, If(embolden, FontStyle.Bold, FontStyle.Regular))
        ' Puts the caret at the end of the text after the append.
        richTextBox.SelectionStart = richTextBox.Text.Length
    End Sub

    <Extension()>
    Public Function GetLastLine(ByVal richTextBox As RichTextBox) As String
        Dim arrLines() As String = richTextBox.Lines
        ' When the text ends in a line break, as AddLine leaves it, Lines ends with an empty
        ' entry, so the one before it is the last written line; one or no lines give String.Empty.
        If arrLines.Length > 1 Then
            Return arrLines(arrLines.Length - 2)
        End If
        Return String.Empty
    End Function
#End Region

    Private Function DoCr(ByVal value As RichTextBox) As String
        ' Gives a line break only when the box already has text, so nothing precedes the first
        ' line.
        If (value.TextLength <= 0) Then
            Return String.Empty
        Else
            Return Environment.NewLine
        End If
    End Function

End Module
End Namespace
