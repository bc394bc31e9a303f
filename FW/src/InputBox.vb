' Shows a modal text-entry dialog and returns only the button result. Each ShowDialog overload
' builds a Forms.Metro.InputBox from a title, description, initial text and placement, then shows
' it over the owner window and disposes it. One overload takes the InputOptions flags and the
' other takes a BaseCustomOptions object. The nested enums and option classes carry the settings
' passed in, and their attributes describe them to the property grid and to XML serialization.
Imports System.ComponentModel
Imports System.Xml.Serialization

<XmlType("VellaZa.Framework.InputBox")>
Public Class InputBox

    ''' <summary>
    ''' Overload for simple behaviour flags; pass InputOptions.None for a single-line box with no
    ''' extra settings.
    ''' </summary>
    Public Shared Function ShowDialog(
            ByVal owner As IWin32Window,
            ByVal title As String,
            ByVal description As String,
            ByVal defaultText As String,
            ByVal options As InputOptions,
            ByVal position As Positions) As DialogResult

        ' The Using block disposes the form once ShowDialog returns, even though Return exits
        ' inside it; a form shown modally is not disposed when it closes.
        Using dialog As New Forms.Metro.InputBox(title, description, defaultText, options, position)
            Return dialog.ShowDialog(owner)
        End Using

    End Function

    ''' <summary>
    ''' Shows a modal dialog with OK/Cancel buttons and an input TextBox using the specified title, descriptions, initial text, options, and custom options
    ''' </summary>
    Public Shared Function ShowDialog(
            ByVal owner As IWin32Window,
            ByVal title As String,
            ByVal description As String,
            ByVal defaultText As String,
            ByVal customOptions As BaseCustomOptions,
            ByVal position As Positions) As DialogResult

        ' Because both option classes inherit BaseCustomOptions, this one overload accepts either
        ' a CustomTextOptions or a CustomPasswordOptions instance.
        Using dialog As New Forms.Metro.InputBox(title, description, defaultText, customOptions, position)
            Return dialog.ShowDialog(owner)
        End Using

    End Function

    ''' <summary>
    ''' Holds a list of options that change the behavior of the input TextBox
    ''' </summary>
    <Flags>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.InputBox.InputOptions")>
    Public Enum InputOptions
        ''' <summary>
        ''' Marked Flags, so None must stay zero and any new member needs its own power-of-two bit;
        ''' Multiline Or None still equals Multiline.
        ''' </summary>
        None = 0
        Multiline = 1
    End Enum

    ''' <summary>
    ''' Holds a list of positions to place the input box in
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.InputBox.Positions")>
    Public Enum Positions
        ''' <summary>
        ''' Members are numbered implicitly from zero, so Default is 0 (the value of an unset
        ''' Positions) and ParentMiddleCenter is 10; inserting a member shifts the numbers after it.
        ''' </summary>
        [Default]
        ScreenTopLeft
        ScreenTopCenter
        ScreenTopRight
        ScreenMiddleLeft
        ScreenMiddleCenter
        ScreenMiddleRight
        ScreenBottomLeft
        ScreenBottomCenter
        ScreenBottomRight
        ParentMiddleCenter
    End Enum


    ''' <summary>
    ''' The base class for InputBox CustomOption classes
    ''' </summary>
    <XmlType("VellaZa.Framework.InputBox.InputOptions.BaseCustomOptions")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class BaseCustomOptions

        ''' <summary>
        ''' With no initializer the property starts as Nothing, which agrees with its DefaultValue.
        ''' </summary>
        <Category("Behavior")>
        <Description("The custom ContextMenuStrip that should be used with the main input TextBox as opposed to the system's default. Default: (null)")>
        <Browsable(True)>
        <DefaultValue(GetType(ContextMenuStrip), Nothing)>
        Public Property ContextMenuStrip As ContextMenuStrip

        ''' <summary>
        ''' The initializer and DefaultValue must both stay True, or the property grid shows an
        ''' untouched value as changed.
        ''' </summary>
        <Category("Behavior")>
        <Description("Determines whether commonly used shortcuts (Ctrl+Z, CtrlX, etc) are used within the main TextBox control. Default: True")>
        <Browsable(True)>
        <DefaultValue(True)>
        Public Property ShortcutsEnabled As Boolean = True

    End Class

    ''' <summary>
    ''' Holds a list of custom options to change the behavior of the text input TextBox
    ''' </summary>
    <XmlType("VellaZa.Framework.InputBox.InputOptions.CustomTextOptions")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class CustomTextOptions
        Inherits BaseCustomOptions

        ''' <summary>
        ''' Integer.MaxValue, 2147483647, is the starting value and in practice sets no length
        ''' limit.
        ''' </summary>
        <Category("Behavior")>
        <Description("The maximum number of characters that can be entered into the input box. Default: 2147483647")>
        <Browsable(True)>
        <DefaultValue(Integer.MaxValue)>
        Public Property MaxTextLength As Integer = Integer.MaxValue

        <Category("Behavior")>
        <Description("Determines whether multi-line text input can be entered. Default: False")>
        <Browsable(True)>
        <DefaultValue(False)>
        Public Property MultiLine As Boolean

        ''' <summary>
        ''' Only stores the choice; the filename-character check is not done in this class.
        ''' </summary>
        <Category("Behavior")>
        <Description("Determines whether the entered text must not contain any characters that cannot be used in system filenames.")>
        <Browsable(True)>
        <DefaultValue(False)>
        Public Property FilesystemFriendly As Boolean

        ''' <summary>
        ''' Each instance starts with its own empty list, so callers can call Add without a null
        ''' check.
        ''' </summary>
        <Category("Behavior")>
        <Description("The characters that should be reject from input, and removed if present when the input box is OKed.")>
        <Browsable(True)>
        <DefaultValue(GetType(List(Of Char)), Nothing)>
        Public Property RejectCharacters As List(Of Char) = New List(Of Char)

    End Class

    ''' <summary>
    ''' Holds a list of custom options to change the behavior of the password text input TextBox
    ''' </summary>
    <XmlType("VellaZa.Framework.InputBox.InputOptions.CustomPasswordOptions")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class CustomPasswordOptions
        Inherits BaseCustomOptions

        <Category("Appearance")>
        <Description("Determines whether the system's default password character should be used for obscuring passwords as opposed to the custom PasswordCharacter. Default: True")>
        <Browsable(True)>
        <DefaultValue(True)>
        Public Property UseSystemPasswordCharacter As Boolean = True

        ''' <summary>
        ''' Per its description, only takes effect when UseSystemPasswordCharacter is False; it
        ''' starts as the asterisk character.
        ''' </summary>
        <Category("Appearance")>
        <Description("The custom password character that should be used if UseSystemPasswordCharacter is False. Default: *")>
        <Browsable(True)>
        <DefaultValue("*"c)>
        Public Property PasswordCharacter As Char = "*"c

    End Class

End Class
