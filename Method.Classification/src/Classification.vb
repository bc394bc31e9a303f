' Sorts files into a folder hierarchy by testing regular-expression rules against parts of each
' file's path, and optionally against the file's content. Item holds one rule, compiles its
' patterns and mirrors its values into a list view row. Plugin is the host-facing side. Initialize
' receives the settings tree, Validate and Starting compile every rule's patterns, and Process
' then looks, depth first, for the first folder whose rules accept the file. Process finishes by
' either reading the file to fill a folder and file name from content captures, or giving the file
' that folder's full path.
Imports System.IO
Imports Method.Classification.Forms.Editors
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports FW.ExtensionMethods

''' <summary>
''' One classification rule held by a Folder: a pattern tested against the path part named by Field,
''' and an optional content pattern whose capture groups can shape the destination name.
''' </summary>
Public Class Item

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Enum Fields
    PathFilenameExtension
    PathFilename
    FilenameExtension
    Filename
    Extension
  End Enum

  <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Enum ClassificationTypes
        Filename
        Content
    End Enum

    <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Enum MatchTypes
    Allow
    Disallow
  End Enum

<EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Enum ContentReadTypes
    Text
    Binary
  End Enum

  Public Sub New(name As String, regEx As String, field As Fields)
    _name = name
    _regExRaw = regEx
    _field = field
  End Sub

  ''' <summary>
  ''' Field keeps its initial value of Extension.
  ''' </summary>
  Public Sub New(name As String, regEx As String)
    _name = name
    _regExRaw = regEx
  End Sub

  Public Sub New(name As String)
    ' Goes through the Name setter, but no list view item exists yet, so only the field changes.
    Me.Name = name
  End Sub

  ''' <summary>
  ''' Keeps every field initialiser, so a rule made this way tests the extension against the jpg/png
  ''' pattern.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Set through the Friend _parent field; it is left out of JSON because a Folder already holds
  ''' its Items.
  ''' </summary>
  <JsonIgnore()>
  Friend ReadOnly Property Parent As Folder
    Get
      Return _parent
    End Get
  End Property


  <Category(""), Description(""), Browsable(True), DefaultValue("")>
  Public Property Name() As String
    Get
      Return _name
    End Get
    Set(value As String)
      _name = value
      If _listViewItem IsNot Nothing Then _listViewItem.Text = _name
    End Set
  End Property

  <Category(""), Description(""), Browsable(True), DefaultValue(True)>
  Public Property IsEnabled() As Boolean
    Get
      Return _isEnabled
    End Get
    Set(value As Boolean)
      _isEnabled = value
    End Set
  End Property

  <Category(""), Description(""), Browsable(True), DefaultValue(GetType(Fields), "Extension")>
  Public Property Field() As Fields
    Get
      Return _field
    End Get
    Set(value As Fields)
      _field = value
      ' Assumes the list view item has the column layout from Initialise, where index 1 is the
      ' field column.
      If _listViewItem IsNot Nothing Then _listViewItem.SubItems(1).Text = _field.ToString
    End Set
  End Property

  ''' <summary>
  ''' Matches the initialiser of _regExRaw, so the designer treats the starting pattern as
  ''' unchanged.
  ''' </summary>
  <Category(""), Description(""), Browsable(True), DefaultValue("\.(jpg|png)$")>
  Public Property RegExRaw() As String
    Get
      Return _regExRaw
    End Get
    Set(value As String)
      _regExRaw = value
      If _listViewItem IsNot Nothing Then _listViewItem.SubItems(2).Text = _regExRaw
    End Set
  End Property

  ''' <summary>
  ''' Stays Nothing until InitialiseRegEx compiles RegExRaw, and GetFolderMatch calls Match on it
  ''' directly, so Starting must run first.
  ''' </summary>
  <Xml.Serialization.XmlIgnore(), JsonIgnore()>
  Friend ReadOnly Property RegEx() As Regex
    Get
      Return _regEx
    End Get
  End Property


  <Category("Behavior"), Description(""), Browsable(True), DefaultValue("")>
  Public Property NewFilename() As String

  <Category(""), Description(""), Browsable(True), DefaultValue(GetType(ContentReadTypes), "Text")>
  Public Property ContentReadType() As ContentReadTypes = ContentReadTypes.Text

  <Category(""), Description(""), Browsable(True), DefaultValue("")>
  Public Property ContentText() As String

  <Category(""), Description(""), Browsable(True)>
  Public Property ContentBinary() As Byte()

  <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
  <Browsable(False)>
  Public Function ShouldSerializeContentBinary() As Boolean
    Return _ContentBinary IsNot Nothing AndAlso _ContentBinary.Length > 0
  End Function

  <Category("Behavior"), Description(""), Browsable(True), JsonIgnore()>
  Public Property ContentMatchRegex As Regex

  <Category("Behavior"), Description(""), Browsable(True), JsonIgnore()>
  Public ReadOnly Property ContentMatchRegexOk As Boolean
    Get
      Return _contentMatchRegexOk
    End Get
  End Property


  <Category("Behavior"), Description(""), Browsable(True), DefaultValue(GetType(MatchTypes), "Allow")>
  Public Property MatchType() As MatchTypes = MatchTypes.Allow

  <Category("Behavior"), Description(""), Browsable(True), DefaultValue(False)>
  Public Property MatchMultipleLines() As Boolean = False

  <JsonIgnore()>
  Public Property ListViewItem() As ListViewItem
    Get
      Return _listViewItem
    End Get
    Set(value As ListViewItem)
      _listViewItem = value
      ' Tagging the row with the rule lets UI code get back from a selected row to its Item.
      If _listViewItem IsNot Nothing Then _listViewItem.Tag = Me
    End Set
  End Property

  <JsonIgnore()> Friend ReadOnly Property MatchRegExLastError As String
    Get
      Return _matchRegExLastError
    End Get
  End Property

  <Category("Behavior"), Description(""), Browsable(True), JsonIgnore()>
  Public ReadOnly Property MatchRegexOk As Boolean
    Get
      Return _matchRegexOk
    End Get
  End Property

  <JsonIgnore()> Friend ReadOnly Property ContentTextRegExLastError As String
    Get
      Return _contentTextRegExLastError
    End Get
  End Property

  Friend Sub Initialise()
    ' Builds the row whose column order, name then field then pattern, the Field and RegExRaw
    ' setters rely on when they write subitems 1 and 2.
    ListViewItem = New ListViewItem(_name) With {.Checked = _isEnabled, .Tag = Me}
    _listViewItem.SubItems.Add(_field.ToString)
    _listViewItem.SubItems.Add(_regExRaw)
  End Sub

  ''' <summary>
  ''' Compiles both patterns in separate Try blocks, so a bad path pattern doesn't keep the content
  ''' pattern from compiling; it always returns True, so callers must read MatchRegexOk and
  ''' ContentMatchRegexOk instead.
  ''' </summary>
  Friend Function InitialiseRegEx() As Boolean

    ' regex
    Try
      ' An empty pattern clears the regex but still counts as OK; a pattern that fails to compile,
      ' such as "(jpg", leaves the previous regex in place and stores the parser's message.
      If _regExRaw.IsNotEmpty Then
        _regEx = New Regex(_regExRaw, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
      ElseIf _regEx IsNot Nothing Then
        _regEx = Nothing
      End If
      _matchRegExLastError = ""
      _matchRegexOk = True
    Catch ex As Exception
      _matchRegExLastError = ex.Message
      _matchRegexOk = False
    End Try

    ' content text regex
    Try
      If Me.ContentText.IsNotEmpty Then
        If MatchMultipleLines Then
          ' Multiline lets ^ and $ match at each line break in a whole-file read; Singleline
          ' instead lets . cross line breaks.
          Me.ContentMatchRegex = New Regex(Me.ContentText, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
        Else
          Me.ContentMatchRegex = New Regex(Me.ContentText, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End If
        _contentMatchRegexOk = True
      Else
        If Me.ContentMatchRegex IsNot Nothing Then
          Me.ContentMatchRegex = Nothing
        End If
        _contentMatchRegexOk = True
      End If
      _contentTextRegExLastError = ""
    Catch ex As Exception
      _contentTextRegExLastError = ex.Message
      _contentMatchRegexOk = False
    End Try

    Return True
  End Function

  ''' <summary>
  ''' The path of the folder this rule sends files to (its parent folder's path).
  ''' </summary>
  Friend Function GetFullPath() As String
    ' Returns an empty string when the rule has not been attached to a folder.
    Return If(_parent IsNot Nothing, _parent.GetFullPath(), "")
  End Function


  Public Overrides Function ToString() As String
    ' Falls back to the type name when the rule has no name.
    Return If(_name IsNot Nothing AndAlso _name.Length > 0, _name, MyBase.ToString)
  End Function

  Friend _parent As Folder
  Private _name As String = ""
  Private _isEnabled As Boolean = True
  Private _field As Fields = Fields.Extension
  Private _regExRaw As String = "\.(jpg|png)$"
  Private _regEx As Regex
  Private _contentMatchRegexOk As Boolean
  Private _listViewItem As ListViewItem
  Private _matchRegExLastError As String = ""
  Private _matchRegexOk As Boolean
  Private _contentTextRegExLastError As String = ""

End Class

''' <summary>
''' Registers the class with the host's plugin framework, naming Classification.Settings as its
''' settings type and a custom settings editor.
''' </summary>
<FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, FW.AppFramework.Plugins.PluginEditor.CustomEditor, "05B219BF-4C51-4326-92EA-F758FDF8D1A4", "Classification", "1.12.0.0", "Sort files into a folder hierarchy based on portions of their path and filename.", "", "Metadata",
                              GetType(Classification.Settings), "Jordan Avery", "https://filesieve.example/", True, True, False)>
Public Class Plugin
  Implements FS.Plugins.Interfaces.IPlugin

  ' **********************************************************************************************************************************************
  ' Locally static variables
  ' **********************************************************************************************************************************************
  Friend Shared Property Host As FW.AppFramework.Plugins.PluginHost


  ' **********************************************************************************************************************************************
  ' Locally instance variables
  ' **********************************************************************************************************************************************
  Friend Property Profile As FS.Plugins.Profile


  ' **********************************************************************************************************************************************
  ' Interface Implementations
  ' **********************************************************************************************************************************************
  Friend Property _information() As FS.Plugins.Information = New FS.Plugins.Information("Classification", New Version(1, 12, 0, 0), "05B219BF-4C51-4326-92EA-F758FDF8D1A4", FS.Plugins.PluginType.Method, _
                                                                     "Metadata", "Jordan Avery") With {
                                                                       .Summary = "Sort files into a folder hierarchy based on portions of their path and filename.",
                                                                       .AuthorEmail = "jordan.avery@mail.example",
                                                                       .Website = "https://www.jordan-avery.example/",
                                                                       .Documentation = "https://filesieve.example/documentation/method/classification",
                                                                       .Logo16 = My.Resources.text_tree
                                                                     }
  Friend Property _capabilities() As FS.Plugins.Capabilities = New FS.Plugins.Capabilities(False, FS.Plugins.ProcessingModes.Stream, FS.Plugins.Profile.CopyModes.All)
  ''' <summary>
  ''' Starts as an empty Settings object; Initialize replaces it with the settings the host passes
  ''' in.
  ''' </summary>
  Public Property _settings() As New Settings
  Friend Property _settingsEditor() As SettingsEditor

  Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
    Get
      Return Me._information
    End Get
  End Property
  Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
    Get
      Return Me._capabilities
    End Get
  End Property
  Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
    Get
      Return Me._settings
    End Get
  End Property
  Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
    Get
      ' Created once on first access, then reused for every later request.
      If _settingsEditor Is Nothing Then _settingsEditor = New SettingsEditor(Me)
      Return _settingsEditor
    End Get
  End Property

  Public Function Initialize(app As FW.AppFramework.App, host As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize

    ' global
    plugin.Host = host

    ' settings
    Me._settings = CType(settings, Settings)

    ' prep settings for use
    Method.Classification.Folder.SetupMetadata(Me._settings.Folders)

    Return FW.AppFramework.Plugins.PluginInitializationResult.OK
  End Function

  Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
    ' An empty list, or a single top-level folder with no subfolders, counts as having no entries.
    If Me._settings.Folders Is Nothing OrElse Me._settings.Folders.Count = 0 OrElse (Me._settings.Folders.Count = 1 AndAlso Me._settings.Folders(0).Folders?.Count = 0) Then
      Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "The Classification method doesn't contain any entries that should be used for classifying processed items.")
    Else
      ' ValidateFolders also recompiles each enabled rule, so patterns edited since the last run
      ' are checked as they now stand.
      Dim result = ValidateFolders(Me._settings.Folders)
      Return If(result.Item1, FS.Plugins.ValidateResult.OK, New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, result.Item2))
    End If
  End Function

  Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
    Me.Profile = profile
    ' Compiles the patterns once per run, so Process can use the Regex objects without building
    ' them per file.
    InitializeRegex(Me._settings.Folders)
  End Sub

  Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process
    ' Each rule is tested against the part of the old file's path its Field names.
    Dim result = GetFolderMatch(Me._settings.Folders, item.OldFile.PathAndFilename)
    If result.Item1 IsNot Nothing Then

      ' The folder's rules are taken in list order, and the first one with a content pattern that
      ' compiled decides the outcome on its own; later rules are not tried.
      For itemIndex = 0 To result.Item1.Items.Count - 1
        Dim classificationItem = result.Item1.Items(itemIndex)

        ' see if it contains a content, and if it's valid, if so read the file and test the content against the regular expression
        If classificationItem.ContentText.IsNotEmpty AndAlso classificationItem.ContentMatchRegexOk Then

          ' open the file; Binary reads each byte as one character (Latin-1) and matches the whole file
          Dim isBinary = (classificationItem.ContentReadType = Classification.Item.ContentReadTypes.Binary)
          ' A byte-order mark is detected only for Text, so in Binary mode the mark's bytes stay
          ' in the string as characters.
          Using sr As New StreamReader(item.OldFile.PathAndFilename, If(isBinary, System.Text.Encoding.GetEncoding(28591), System.Text.Encoding.UTF8), Not isBinary)

            Dim contentText As String = Nothing
            Dim newFilename As String = Nothing
            ' In whole-file mode one pass consumes the stream and the loop ends; in line mode each
            ' line is tested until one matches or the file runs out.
            While sr.Peek > -1

              ' read software file
              contentText = If(classificationItem.MatchMultipleLines OrElse isBinary, sr.ReadToEnd, sr.ReadLine)

              ' perform match
              Dim contentMatch As Match = classificationItem.ContentMatchRegex.Match(contentText)
              If contentMatch.Success Then

                ' this rule matches, change the new file path based upon the software file
                Dim folderName = classificationItem.Parent.Name
                newFilename = classificationItem.NewFilename

                'support for $last
                If folderName.Contains("$last") OrElse (newFilename.IsNotEmpty AndAlso newFilename.Contains("$last")) Then
                  '  gets the last populated Group of the regex result (or Nothing)
                  Dim groupLast = contentMatch.GetLastPopulatedRegexGroup
                  If groupLast IsNot Nothing Then
                    folderName = folderName.Replace("$last", groupLast.Value)
                    If newFilename.IsNotEmpty Then newFilename = newFilename.Replace("$last", groupLast.Value)
                  End If
                End If

                ' go through all the group names in the match and replace the folder name with the values in the folder name filled in;
                ' the last group goes first, so "$1" doesn't eat the front of "$10"
                For groupIndex As Integer = contentMatch.Groups.Count - 1 To 0 Step -1
                  Dim group = contentMatch.Groups(groupIndex)
                  ' Builds "$" plus the group name, so a named group "year" replaces "$year", and
                  ' group 0 replaces "$0" with the whole match.
                  folderName = folderName.Replace($"${group.Name}", group.Value)
                  If newFilename.IsNotEmpty Then newFilename = newFilename.Replace($"${group.Name}", group.Value)
                Next

                ' update the path
                item.NewFile.Path = folderName

                ' update the filename if new filename
                If newFilename.IsNotEmpty Then
                  ' Only a non-empty template renames the file; otherwise the existing file name
                  ' stays.
                  item.NewFile.FileName = newFilename
                End If

                ' stop processing, as the first suitable match has been matched and its information updated
                item.IsProcessed = True
                ' Leaving here disposes the reader through the Using block, so the file is closed
                ' before the host goes on.
                Return

              End If
            End While
          End Using

          ' the content did not match, so the item stays unprocessed
          Return

        End If

      Next

      ' update the path using the file path match
      item.NewFile.Path = result.Item1.GetFullPath
      item.IsProcessed = True

    End If
  End Sub

  ''' <summary>
  ''' Nothing to release here, because Process opens and closes each file within its own Using
  ''' block.
  ''' </summary>
  Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing

  End Sub

  Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished

  End Sub

  Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose

  End Sub

  Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
    ' Nothing to perform.
    Return FW.AppFramework.Plugins.PerformResult.Unimplemented
  End Function

  Sub ShuttingDown(sender As Object, e As System.EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown
  End Sub

  ' **********************************************************************************************************************************************
  ' Private Methods
  ' **********************************************************************************************************************************************
  Private Function GetFolderMatch(folders As List(Of Folder), value As String) As ValueTuple(Of Folder, Match)
    ' Search is depth first: a folder's items are tried before its subfolders. A disabled folder's
    ' items are skipped, but its subfolders are still searched. value is the full old path and
    ' file name; each rule tests the part its Field names. A matching Disallow rule keeps its
    ' folder from being used.
    For index = 0 To folders.Count - 1
      Dim folder = folders(index)
      If folder.IsEnabled Then

        ' run through the items and check if that matches that the filename
        Dim allowed As Match = Nothing
        For itemIndex = 0 To folder.Items.Count - 1
          Dim item = folder.Items(itemIndex)
          If item.IsEnabled Then

            ' match rules
            Dim m = item.RegEx.Match(GetFieldValue(value, item.Field))
            ' Example: a folder with Allow "\.jpg$" on Extension and Disallow "^thumb" on
            ' Filename. For "C:\a\thumb1.jpg" the allow match is cleared by the disallow, so the
            ' folder is passed over and its subfolders are searched.
            If m.Success Then
              If item.MatchType = Classification.Item.MatchTypes.Disallow Then allowed = Nothing : Exit For
              ' Keeps the first allowing match, so later Allow rules don't replace it.
              If allowed Is Nothing Then allowed = m
            End If

          End If
        Next
        If allowed IsNot Nothing Then Return New ValueTuple(Of Folder, Match)(folder, allowed)

      End If

      If folder.Folders.Count > 0 Then
        Dim result = GetFolderMatch(folder.Folders, value)
        If result.Item1 IsNot Nothing Then
          Return result
        End If
      End If
    Next
    ' Gives a tuple whose Folder is Nothing, which Process treats as no classification.
    Return Nothing
  End Function

  ''' <summary>
  ''' The part of a full path and file name that a rule's Field names, e.g. Extension ".jpg".
  ''' </summary>
  Friend Shared Function GetFieldValue(pathAndFilename As String, field As Item.Fields) As String
    ' Example with "C:\a\b.jpg": PathFilenameExtension gives it whole, PathFilename gives
    ' "C:\a\b", FilenameExtension gives "b.jpg", Filename gives "b", and Extension gives ".jpg"
    ' with its dot, which is why the default pattern starts with "\.".
    Select Case field
      Case Item.Fields.PathFilenameExtension
        Return pathAndFilename
      Case Item.Fields.PathFilename
        Return Path.Combine(Path.GetDirectoryName(pathAndFilename), Path.GetFileNameWithoutExtension(pathAndFilename))
      Case Item.Fields.FilenameExtension
        Return Path.GetFileName(pathAndFilename)
      Case Item.Fields.Filename
        Return Path.GetFileNameWithoutExtension(pathAndFilename)
      Case Else
        Return Path.GetExtension(pathAndFilename)
    End Select
  End Function

  ''' <summary>
  ''' Stops at the first problem and returns False with a message for the user; True with no message
  ''' means every enabled folder and rule passed.
  ''' </summary>
  Private Function ValidateFolders(folders As List(Of Folder)) As ValueTuple(Of Boolean, String)
    For index = 0 To folders.Count - 1
      Dim folder = folders(index)
      ' A disabled folder is skipped together with its subfolders, whereas GetFolderMatch and
      ' InitializeRegex still descend into them.
      If folder.IsEnabled Then

        ' check name
        If folder.Name.IsEmpty(True) Then Return New ValueTuple(Of Boolean, String)(False, "There is a folder with an empty name.")

        ' run through the items and check if that matches that the filename
        For Each item In folder.Items
          If item.IsEnabled Then

            ' check name
            If item.Name.IsEmpty(True) Then Return New ValueTuple(Of Boolean, String)(False, $"The {folder?.Name} folder has an item with an empty name.")

            ' check regex
            If item.RegExRaw.IsEmpty(True) Then Return New ValueTuple(Of Boolean, String)(False, $"Item: {folder?.Name}\{item.Name}{vbNewLine}{vbNewLine}The {item.Name} item within the {folder.Name} folder has a regular expression that is empty.")
            ' Must come before the two Ok checks, since those flags describe only the most recent
            ' compile.
            item.InitialiseRegEx() ' re-initialize the regex as the user may have changed it
            If Not item.MatchRegexOk Then Return New ValueTuple(Of Boolean, String)(False, $"Item: {folder?.Name}\{item.Name}{vbNewLine}{vbNewLine}The {item.Name}'s regular expression does not appear to be valid.{vbNewLine}{vbNewLine}      {item.MatchRegExLastError}")

            ' check content regex
            If Not item.ContentMatchRegexOk Then Return New ValueTuple(Of Boolean, String)(False, $"Item: {folder?.Name}\{item.Name}{vbNewLine}{vbNewLine}The {item.Name}'s Content regular expression does not appear to be valid.{vbNewLine}{vbNewLine}      {item.ContentTextRegExLastError}")

          End If
        Next

        If folder.Folders.Count > 0 Then
          Dim result = ValidateFolders(folder.Folders)
          If Not result.Item1 Then
            Return result
          End If
        End If

      End If
    Next
    Return New ValueTuple(Of Boolean, String)(True, Nothing)
  End Function

  ''' <summary>
  ''' Compiles only enabled rules in enabled folders, but recursion sits outside the folder check,
  ''' so enabled rules under a disabled folder are compiled too, matching how GetFolderMatch still
  ''' searches those subfolders.
  ''' </summary>
  Friend Shared Sub InitializeRegex(folders As List(Of Folder))
    For index = 0 To folders.Count - 1
      Dim folder = folders(index)
      If folder.IsEnabled Then
        For itemIndex = 0 To folder.Items.Count - 1
          Dim item = folder.Items(itemIndex)
          If item.IsEnabled Then
            item.InitialiseRegEx()
          End If
        Next
      End If
      If folder.Folders.Count > 0 Then
        InitializeRegex(folder.Folders)
      End If
    Next
  End Sub

End Class
