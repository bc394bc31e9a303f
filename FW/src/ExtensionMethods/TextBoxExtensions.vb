Imports FW.Win32
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles

Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.TextBoxExtensions")>
    Public Module TextBoxExtensions

        ''' <summary>
        ''' Administers how either no least one trailing line is ignored in some textbox extensions methods.
        ''' </summary>
        ''' <seealso cref="GetLastLine(System.Windows.Forms.TextBox, TextBoxExtensions.IgnoreTrailingEmptyLineMode)"/>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.TextBoxExtensions.IgnoreTrailingEmptyLineMode")>
        Public Enum IgnoreTrailingEmptyLineMode

            ''' <summary>
            ''' Don't ignore any lines.
            ''' </summary>
            None

            ''' <summary>
            ''' Ignore the last line in the textbox
            ''' </summary>
            IgnoreSingleTrailingEmptyLine

            ''' <summary>
            ''' Ignore all empty lines starting with the line at eor above the end of the textbox and then moving up ward until text is first found.
            ''' </summary>
            IgnoreAllTrailingEmptyLines

        End Enum


        ''' <summary>
        ''' Returns a value indicating whether the textbox contains no text. 
        ''' </summary>
        <Extension()> Public Function IsEmpty(ByVal value As TextBox, ByVal trim As Boolean) As Boolean
            ' A null or disposed box counts as empty, so callers can test without checking it
            ' first.
            If ControlExtensions.IsNotAvailable(value) Then
                Return True
            ElseIf trim Then
                ' With trim, text made only of whitespace counts as empty.
                Return value.Text.Trim().Length = 0
            Else

                ' TextLength avoids building a copy of Text.
                Return value.TextLength = 0
            End If
        End Function

        ''' <summary>
        ''' Returns a value indicating whether the textbox contains no text. 
        ''' </summary>
        Public Function IsEmpty(ByVal value As TextBox) As Boolean
            ' Same result as IsEmpty(value, False).
            Return ControlExtensions.IsNotAvailable(value) OrElse value.TextLength = 0
        End Function

        ''' <summary>
        ''' Returns a value indicating whether the textbox does not contain no text. 
        ''' </summary>
        <Extension()>
        Public Function IsNotEmpty(ByVal value As TextBox, ByVal trim As Boolean) As Boolean
            ' A null or disposed box counts as holding no text.
            If ControlExtensions.IsNotAvailable(value) Then
                Return False
            ElseIf trim = False Then
                Return value.TextLength > 0
            Else
                Return value.Text.Trim().Length > 0
            End If
        End Function


        ''' <summary>
        ''' Returns a value indicating whether the textbox does not contain no text. 
        ''' </summary>
        <Extension()>
        Public Function IsNotEmpty(ByVal value As TextBox) As Boolean
            Return If(ControlExtensions.IsNotAvailable(value), False, value.TextLength > 0)
        End Function


        ''' <summary>
        ''' EM_SETCUEBANNER sets the grey hint shown while the box is empty. On systems older than
        ''' XP the call does nothing. Reading Handle creates the window handle if it does not exist
        ''' yet.
        ''' </summary>
        <Extension()>
        Public Sub SetCueBanner(ByVal value As TextBox, ByVal text As String)
            If ControlExtensions.IsNotAvailable(value) Then Throw New InvalidOperationException("The TextBox is either null (Nothing in Visual Basic) or disposed.")
            If OperatingSystem.IsWindowsXpOrAbove Then
                User32.UnsafeNativeMethods.Message.SendMessage(value.Handle, User32.WindowMessages.EM_SETCUEBANNER, IntPtr.Zero, text)
            End If
        End Sub


        ''' <summary>
        ''' Returns the number of lines currently in the textbox.
        ''' </summary>
        ''' <param name="value"></param>
        <Extension()>
        Public Function GetLineCount(ByVal value As TextBox) As Integer
            ' EM_GETLINECOUNT counts displayed lines, so wrapped text counts once per visual line.
            ' An empty box still reports 1.
            If ControlExtensions.IsNotAvailable(value) Then Throw New InvalidOperationException("The TextBox is either null (Nothing in Visual Basic) or disposed.")
            Return User32.UnsafeNativeMethods.Message.SendMessageAsInteger(value.Handle, User32.WindowMessages.EM_GETLINECOUNT, IntPtr.Zero, IntPtr.Zero)
        End Function


        <Extension()>
        Public Function GetLastLine(ByVal value As TextBox, Optional ByVal ignoreMode As IgnoreTrailingEmptyLineMode = IgnoreTrailingEmptyLineMode.IgnoreSingleTrailingEmptyLine) As String
            If ControlExtensions.IsNotAvailable(value) Then Throw New InvalidOperationException("The TextBox is either null (Nothing in Visual Basic) or disposed.")

            ' This count is of displayed lines, not of the entries in Lines.
            Dim currentLineCount As Integer = User32.UnsafeNativeMethods.Message.SendMessageAsInteger(value.Handle, User32.WindowMessages.EM_GETLINECOUNT, IntPtr.Zero, IntPtr.Zero)
            If currentLineCount < 1 Then Return ""


            ' Zero based index.
            Dim index As Integer = currentLineCount - 1
            ' With word wrap the displayed count can exceed Lines.Length. Clamping keeps the index
            ' valid.
            If index >= value.Lines.Length Then index = value.Lines.Length - 1
            ' An empty box has no Lines entries, so index is -1 here.
            If index < 0 Then Return ""

            ' For text "a", CRLF, "b", CRLF, Lines is {"a","b",""}. The empty last entry is
            ' skipped and "b" is returned.
            If ignoreMode = IgnoreTrailingEmptyLineMode.IgnoreSingleTrailingEmptyLine Then
                ' With a single line this can drop index to -1, which is handled below.
                If value.Lines(index).IsEmpty(True) Then index -= 1

            ElseIf ignoreMode = IgnoreTrailingEmptyLineMode.IgnoreAllTrailingEmptyLines Then
                Do While index > 0
                    If Not value.Lines(index).IsEmpty(True) Then Exit Do
                    index -= 1
                Loop
            End If

            If index < 0 Then Return ""

            Return value.Lines(index)

        End Function


        ''' <summary>
        ''' Gets the last character that was entered in the TextBox by the user.
        ''' </summary>
        ''' <param name="value"></param>
        <Extension()>
        Public Function GetLastEnteredCharacter(ByVal value As TextBox) As String
            If ControlExtensions.IsNotAvailable(value) Then Throw New InvalidOperationException("The TextBox is either null (Nothing in Visual Basic) or disposed.")


            ' Returns the character just before the caret, or the start of the selection. At
            ' position 0 or in an empty box there is none.
            If value.SelectionStart > 0 Then
                Return value.Text.Substring(value.SelectionStart - 1, 1)
            End If

            Return ""


        End Function

        <Extension()>
        Public Function AppendLine(ByVal value As TextBox, Optional ByVal text As String = "") As String
            If ControlExtensions.IsNotAvailable(value) Then Throw New ObjectDisposedException("value", "The TextBox is either null (Nothing in Visual Basic) or is disposed.")
            ' Environment.NewLine is CRLF on Windows. With the default "" a blank line is
            ' appended.
            Dim line As String = String.Format("{0}{1}", text, Environment.NewLine)
            value.AppendText(line)
            ' Returns the exact text added, including the line break.
            Return line
        End Function

        ''' <summary>
        ''' Selects a line of text in the textbox and scrolls it into view.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <param name="lineNumber">The number (zero based) of the line to select.</param>
        <Extension()>
        Public Function SelectLine(ByVal value As TextBox, ByVal lineNumber As Integer) As Boolean
            If ControlExtensions.IsNotAvailable(value) Then Throw New ObjectDisposedException("value", "The TextBox is either null (Nothing in Visual Basic) or disposed.")
            If lineNumber < 0 Then Throw New ArgumentOutOfRangeException("lineNumber", $"The specified {lineNumber.ToString} must be zero or a positive integer.")

            ' Returns -1 when lineNumber is past the last line.
            Dim textLineStartIndex As Integer = value.GetFirstCharIndexFromLine(lineNumber)

            ' Past the end, the caret moves to the end of the text and the result is False.
            If textLineStartIndex < 0 Then
                ' Ensures (in consistency with similar APIs) that we scroll down fully (e.g. EM_SETSEL can't do this).
                value.Select(value.TextLength, 0)
                Return False
            End If


            ' The selection stops before the CRLF. With word wrap, lineNumber counts displayed
            ' lines, but the end is the next CRLF, so the selection runs to the end of the logical
            ' line.
            Dim newLineIndex As Integer = value.Text.IndexOf(Environment.NewLine, textLineStartIndex, StringComparison.OrdinalIgnoreCase)
            ' The last line has no line break after it, so it runs to the end of the text.
            If newLineIndex < 0 Then newLineIndex = value.TextLength

            value.Select(textLineStartIndex, newLineIndex - textLineStartIndex)

            Return True

        End Function

    End Module

End Namespace
