' Holds the user options for seven character categories, each as three properties: an enable flag
' for a custom directory name, the name template and an ignore flag. Plugin.Process reads the
' three for the category of a file's first character, Validate warns when an enabled name is
' empty, and the Information getter lists the enabled categories. The initializers match the
' DefaultValue attributes, so a new instance starts in the state a property grid treats as
' default.
Imports System.ComponentModel

Public Class Settings

    ''' <summary>
    ''' Numbers are the only category enabled by default. Out of the box, digit-led names go to "#"
    ''' and every other name goes to a directory named after its first character.
    ''' </summary>
    <Category("Behavior")>
    <DefaultValue(True)>
    <Description("")>
    <Browsable(True)>
    Public Property CustomNumber As Boolean = True

    ''' <summary>
    ''' This may be a literal name or a template using the codes in Plugin.Codes, such as "{1}". It
    ''' is only used while CustomNumber is True.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("#")>
    Public Property CustomNumberName As String = "#"

    ''' <summary>
    ''' When True, items whose name starts with a digit are left unprocessed, whatever CustomNumber
    ''' says.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomNumberIgnore As Boolean

    <Category("")>
    <DefaultValue(False)>
    <Description("")>
    <Browsable(True)>
    Public Property CustomPunctuation As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("Punctuation")>
    Public Property CustomPunctuationName As String = "Punctuation"

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomPunctuationIgnore As Boolean

    ''' <summary>
    ''' This also covers the space character, since Process tests separators before whitespace.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomSeparator As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("Separator")>
    Public Property CustomSeparatorName As String = "Separator"

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomSeparatorIgnore As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomSymbol As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("Symbol")>
    Public Property CustomSymbolName As String = "Symbol"

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomSymbolIgnore As Boolean

    ''' <summary>
    ''' Only whitespace that is not a separator reaches this category, such as a tab.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomWhitespace As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("Whitespace")>
    Public Property CustomWhitespaceName As String = "Whitespace"

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomWhitespaceIgnore As Boolean

    ''' <summary>
    ''' Only letters with case reach this test; digits, punctuation and symbols are caught earlier
    ''' in Process.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomUppercase As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("Uppercase")>
    Public Property CustomUppercaseName As String = "Uppercase"

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomUppercaseIgnore As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomLowercase As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("Lowercase")>
    Public Property CustomLowercaseName As String = "Lowercase"

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CustomLowercaseIgnore As Boolean

End Class
