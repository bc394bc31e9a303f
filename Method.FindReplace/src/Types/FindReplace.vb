' Models one find and replace rule: a find pattern tested against a full path and filename, with
' separate templates for the new path and the new filename. Initialize turns the stored text into
' runtime state by compiling the pattern, setting the error flag and optionally building or
' refreshing a three-column list view row. Once that row exists and its list view is alive, the
' text setters keep the row's columns in step with the values. The error flag, compiled pattern
' and row are excluded from JSON and XML output, so they exist only after Initialize runs.
Imports System.Text.RegularExpressions
Imports FW.ExtensionMethods
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Types

    Public Class FindReplace

        Private _IsEnabled As Boolean = True
        ''' <summary>
        ''' Set only by Initialize: True when an enabled rule has blank find text or a pattern that
        ''' fails to compile.
        ''' </summary>
        Friend _hasError As Boolean
        Private _fileFindText As String = ""
        Private _fileReplaceText As String = ""
        Private _pathReplaceText As String = ""
        ''' <summary>
        ''' Nothing until Initialize compiles it, and reset to Nothing at each Initialize call.
        ''' </summary>
        Private _fileFindRegEx As Regex
        ''' <summary>
        ''' Matches the DefaultValue on FindRegExOptions, so by default case differences are ignored
        ''' and "." also matches newlines.
        ''' </summary>
        Private _FindRegExOptions As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        ''' <summary>
        ''' Row columns: the text is the find pattern, subitem 1 the path template and subitem 2 the
        ''' filename template; Tag points back to this rule.
        ''' </summary>
        Private _listViewItem As ListViewItem

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(True)>
        Public Property IsEnabled As Boolean
            Get
                Return _IsEnabled
            End Get
            Set
                _IsEnabled = Value
            End Set
        End Property

        <JsonIgnore, XmlIgnore>
        Friend ReadOnly Property HasError As Boolean
            Get
                Return _hasError
            End Get
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        Public Property FileFindText As String
            Get
                Return _fileFindText
            End Get
            Set
                _fileFindText = Value
                ' The row is updated only while it is attached to a list view that has not been
                ' disposed, so values can be set before any row exists or after its list view is
                ' gone.
                If _listViewItem IsNot Nothing AndAlso _listViewItem.ListView IsNot Nothing AndAlso Not _listViewItem.ListView.IsDisposed Then
                    _listViewItem.Text = _fileFindText
                End If
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        Public Property FileReplaceText As String
            Get
                Return _fileReplaceText
            End Get
            Set
                _fileReplaceText = Value
                If _listViewItem IsNot Nothing AndAlso _listViewItem.ListView IsNot Nothing AndAlso Not _listViewItem.ListView.IsDisposed Then
                    _listViewItem.SubItems(2).Text = _fileReplaceText
                End If
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        Public Property PathReplaceText As String
            Get
                Return _pathReplaceText
            End Get
            Set
                _pathReplaceText = Value
                If _listViewItem IsNot Nothing AndAlso _listViewItem.ListView IsNot Nothing AndAlso Not _listViewItem.ListView.IsDisposed Then
                    _listViewItem.SubItems(1).Text = _pathReplaceText
                End If
            End Set
        End Property

        <JsonIgnore, XmlIgnore>
        Friend ReadOnly Property FileFindRegEx As Regex
            Get
                Return _fileFindRegEx
            End Get
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(RegexOptions), "IgnoreCase, Singleline")>
        Public Property FindRegExOptions As RegexOptions
            Get
                Return _FindRegExOptions
            End Get
            Set
                _FindRegExOptions = Value
            End Set
        End Property

        <JsonIgnore, XmlIgnore>
        Friend ReadOnly Property ListViewItem As ListViewItem
            Get
                Return _listViewItem
            End Get
        End Property

        Friend Function Initialize(Optional initRegEx As Boolean = True, Optional initListView As Boolean = True) As Boolean

            ' Clearing first means a rule that later fails to compile, or is initialized with
            ' initRegEx False, ends up with no pattern rather than a stale one.
            If _fileFindRegEx IsNot Nothing Then
                _fileFindRegEx = Nothing
            End If

            ' A disabled rule reports no error, compiles no pattern and returns False after its list
            ' row is created or refreshed.
            If Not IsEnabled Then
                _hasError = False
            Else
                ' Blank find text flags an error instead of compiling an empty pattern, which
                ' would match every path.
                _hasError = _fileFindText.IsEmpty(True)
            End If

            If initRegEx = True AndAlso IsEnabled AndAlso Not _hasError Then
                Try
                    If _fileFindText.IsNotEmpty Then
                        _fileFindRegEx = New Regex(_fileFindText, Me.FindRegExOptions)
                    End If
                Catch ex As Exception
                    ' An invalid pattern is recorded in HasError instead of being thrown, which
                    ' leaves the compiled pattern Nothing.
                    _hasError = True
                End Try
            End If

            If initListView = True Then
                If _listViewItem Is Nothing Then
                    ' Subitems are added in path-then-filename order, which the setters and the
                    ' refresh branch rely on when they index 1 and 2.
                    _listViewItem = New ListViewItem(_fileFindText) With {
                        .Checked = IsEnabled,
                        .Tag = Me
                    }

                    _listViewItem.SubItems.Add(_pathReplaceText)
                    _listViewItem.SubItems.Add(_fileReplaceText)
                Else
                    ' Update details in case they have changed.
                    _listViewItem.Text = _fileFindText
                    _listViewItem.SubItems(1).Text = _pathReplaceText
                    _listViewItem.SubItems(2).Text = _fileReplaceText
                    _listViewItem.Checked = IsEnabled
                End If
            End If

            ' For an enabled rule the result is True even when HasError is set, so callers must
            ' check HasError themselves.
            Return IsEnabled

        End Function

        ''' <summary>
        ''' Reads a JSON file holding a list of rules; the loaded rules have no compiled pattern or
        ''' row until Initialize is called on each one.
        ''' </summary>
        Friend Shared Function Load(fileName As String) As List(Of FindReplace)
            Return FW.IO.File.Serializer.LoadJson(Of List(Of FindReplace))(fileName, FW.IO.File.Serializer.SerializerOptions.None)
        End Function

    End Class

End Namespace
