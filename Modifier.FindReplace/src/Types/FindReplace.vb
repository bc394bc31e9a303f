' Represents one find/replace rule: a regex pattern, its options, a replacement string and the
' field it targets. Initialize compiles the pattern and records a blank or invalid pattern in
' HasError. It can also create or refresh a ListViewItem that mirrors the rule. While that item's
' list view is alive, the Find and Replace setters keep its text in step. Members that exist only
' at runtime are excluded from JSON and XML, and Load reads a list of rules from a JSON file.
Imports FW.ExtensionMethods
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Types
Public Class FindReplace

    Public Sub New()
    End Sub

    <Category(""), Description(""), Browsable(True)>
    <DefaultValue(True)>
    Public Property IsEnabled As Boolean = True

    <JsonIgnore(), XmlIgnore()>
    Friend ReadOnly Property HasError As Boolean
        Get
            Return _hasError
        End Get
    End Property
    ''' <summary>
    ''' Set only by Initialize, when Find is blank or the pattern fails to compile.
    ''' </summary>
    Friend _hasError As Boolean

    <Category(""), Description(""), Browsable(True)>
    <DefaultValue("")>
    Public Property Find As String
        Get
            Return _find
        End Get
        Set

            _find = Value

            ' The list view item is updated only when it exists and belongs to a list view that is
            ' not disposed; otherwise only the field changes.
            If _listViewItem Is Nothing Then
                Return
            End If

            If _listViewItem.ListView Is Nothing Then Return
            If _listViewItem.ListView.IsDisposed Then Return
            _listViewItem.Text = _find
        End Set
    End Property
    Private _find As String = ""

    ''' <summary>
    ''' New rules target the file name unless set otherwise.
    ''' </summary>
    <Category(""), Description(""), Browsable(True)>
    <DefaultValue(GetType(Fields), "FileName")>
    Public Property Field As Fields = Fields.FileName

    <Category(""), Description(""), Browsable(True)>
    <DefaultValue("")>
    Public Property Replace As String
        Get
            Return _replace
        End Get
        Set

            _replace = Value

            If _listViewItem Is Nothing Then
                Return
            End If

            If _listViewItem.ListView Is Nothing Then Return
            If _listViewItem.ListView.IsDisposed Then Return
            ' SubItems(1) is the replace column that Initialize adds after the find text.
            _listViewItem.SubItems(1).Text = _replace
        End Set
    End Property
    Private _replace As String = ""

    <JsonIgnore(), XmlIgnore()>
    Friend ReadOnly Property FindRegEx As Regex
        Get
            Return _findRegEx
        End Get
    End Property
    ''' <summary>
    ''' Changing Find or the options does not recompile this; Initialize must run again.
    ''' </summary>
    Private _findRegEx As Regex

    <Category(""), Description(""), Browsable(True)>
    <DefaultValue(GetType(RegexOptions), "IgnoreCase, Singleline")>
    Public Property FindRegExOptions As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

    <JsonIgnore(), XmlIgnore()>
    Friend ReadOnly Property ListViewItem As ListViewItem
        Get
            Return _listViewItem
        End Get
    End Property
    Private _listViewItem As ListViewItem

    <System.Diagnostics.DebuggerStepThrough()>
    Friend Function Initialize(Optional initRegEx As Boolean = True, Optional initListView As Boolean = True) As Boolean

        ' Destroy compiled regular expression before re-initializing...

        If _findRegEx IsNot Nothing Then
            ' Cleared first so a failed compile leaves Nothing instead of the previous pattern.
            _findRegEx = Nothing
        End If

        ' Initialize RegEx for Find.

        _hasError = _find.IsEmpty(True)

        If Not _hasError Then

            ' Initialize Find compiled regular expression.

            If initRegEx AndAlso Not _hasError Then
                Try
                    If _find.IsNotEmpty() Then
                        ' An invalid pattern such as "(" makes the constructor throw, which marks
                        ' the rule as errored.
                        _findRegEx = New Regex(_find, _findRegExOptions)
                    End If
                Catch ex As Exception
                    _hasError = True
                End Try
            End If

        End If

        If initListView Then

            ' Initialize list view item.

            If _listViewItem Is Nothing Then

                ' Checked mirrors IsEnabled, and Tag points back to this rule so the list item can
                ' be traced to its entry.
                _listViewItem = New ListViewItem(_find) With {
                    .Checked = _IsEnabled,
                    .Tag = Me
                }
                _listViewItem.SubItems.Add(_replace)
            Else
                _listViewItem.Text = _find
                _listViewItem.SubItems(1).Text = _replace
                _listViewItem.Checked = _IsEnabled
            End If

        End If

        ' Always True; callers must read HasError to learn whether the pattern compiled.
        Return True

    End Function

#Region " Helper Methods "

    Friend Shared Function Load(fileName As String) As List(Of FindReplace)
        ' Deserialized rules have no compiled regex or list item until Initialize is called.
        Return FW.IO.File.Serializer.LoadJson(Of List(Of FindReplace))(fileName, FW.IO.File.Serializer.SerializerOptions.None)
    End Function

    Public Overrides Function ToString() As String
        ' Falls back to the type name when Find is Nothing or empty.
        If String.IsNullOrEmpty(_find) = False Then
            Return _find
        End If
        Return MyBase.ToString()
    End Function

#End Region

#Region " Enumerations "

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum Fields
        Path
        FileName
    End Enum

#End Region

End Class
End Namespace
