' Sends each item to a destination subdirectory picked by the first character of its file name,
' and can split each mapping into numbered batch directories once a file count is reached. The
' host hands over the Settings object in Initialize, checks it with Validate, and calls Starting
' once per run. Starting builds a dictionary from lowercase character to mapping and resets the
' per-mapping counters. Process then runs for each item, using that dictionary plus the shared
' maskedPath and lastMappedItem fields to choose a path. In Simulate mode, generated directory
' names are kept in memory because no directories exist to check.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports FW.ExtensionMethods.StringExtensions
Imports FW.ExtensionMethods.ArrayExtensions

''' <summary>
''' Encapsulates the plugin and its functionality.
''' </summary>
<XmlType("FS.Plugins.Method.BatchedAtoZ.Plugin"), FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, FW.AppFramework.Plugins.PluginEditor.CustomEditor, "B3F1680C-0614-46FA-ADD1-A543CED06E3F", "Batched A-Z", "1.3.0.0",
"Sort items into directories based on the first character and the file quantity.", "", "General", GetType(Settings), "Jane Roe", "http://sorter.example/", True, True, False)>
Public Class Plugin
  Implements FS.Plugins.Interfaces.IPlugin

  ''' <summary>
  ''' A mapping whose FirstCharacter is one of these acts as a wildcard: "*" matches any character,
  ''' ":" matches digits and "?" matches letters. "?" is also put in place of {index} when building
  ''' naming masks.
  ''' </summary>
  Public Const WILDCARD_ALL As Char = "*"c
  Public Const WILDCARD_NUMBER As Char = ":"c
  Public Const WILDCARD_LETTER As Char = "?"c

  Friend Property Host As FW.AppFramework.Plugins.PluginHost
  Friend Property Profile As FS.Plugins.Profile


  Public Sub New()
    _information = New FS.Plugins.Information("Batched A-Z", New Version(1, 3, 0, 0), "B3F1680C-0614-46FA-ADD1-A543CED06E3F", FS.Plugins.PluginType.Method, "General", "Jane Roe") With {
       .Summary = "Sort items into directories based on the first character and the file quantity.",
       .Author = "Jane Roe", .AuthorEmail = "jane.roe@mail.example", .Website = "https://author.example/", .Documentation = "http://sorter.example/documentation/method/batched-az",
       .Logo16 = My.Resources.BatchedAtoZ_16
    }
    _capabilities = New FS.Plugins.Capabilities(True, FS.Plugins.ProcessingModes.Stream, FS.Plugins.Profile.CopyModes.All)
  End Sub

  ''' <summary>Provides access to the parent App instance the plugin is running under.</summary>
  <Description("The parent App that FileSieve and the plugin are running under."), Browsable(False)>
  Friend ReadOnly Property App As FW.AppFramework.App

  ''' <summary>
  ''' NameExtended on this object is rewritten each time Information is read, so the host sees the
  ''' current mapping count and file limit.
  ''' </summary>
  Friend WithEvents _information As FS.Plugins.Information
  <XmlIgnore(), Description(""), Category("General")>
  Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
  Get
    If _settings.Mappings.IsNotEmpty Then
      _information.NameExtended = String.Format("Batched A-Z: {0:N0} mapping(s), File Limit: {1}", _settings.Mappings.Count, _settings.FileLimitCount)
    Else
      _information.NameExtended = "Batched A-Z: - no mappings -"
    End If
    Return _information
  End Get
  End Property

  Friend WithEvents _capabilities As FS.Plugins.Capabilities
  <XmlIgnore(), Description(""), Category("Setup")>
  Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
    Get
      Return _capabilities
    End Get
  End Property

  Friend WithEvents _settings As New Settings
  <XmlElement(ElementName:="Settings")>
  Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
    Get
      Return _settings
    End Get
  End Property

  Friend WithEvents _settingsEditor As Forms.Editors.SettingsEditor
  <XmlIgnore(), Description(""), Category("Behaviour")>
  Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
    Get
      ' Created on first access and reused afterwards, so every caller gets the same editor bound
      ' to this plugin.
      If _settingsEditor Is Nothing Then _settingsEditor = New Forms.Editors.SettingsEditor(Me)
      Return _settingsEditor
    End Get
  End Property

  Public Function Initialize(app As FW.AppFramework.App, host As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin,
                             Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize
    ' Replaces the Settings instance created with the field, so the rest of the class reads the
    ' host-supplied object from here on.
    Me.Host = host : _settings = CType(settings, Settings) : Return FW.AppFramework.Plugins.PluginInitializationResult.OK
  End Function


  ''' <summary>
  ''' Used only in Simulate mode; maps a destination path to the directory names already handed out
  ''' for it, so they can be passed to GetNextUniqueName in place of checking the disk.
  ''' </summary>
  Private ReadOnly simulateVirtualPaths As New Dictionary(Of String, List(Of String))
  ''' <summary>
  ''' Records which mapping last rolled over to a new batch directory; maskedPath belongs to that
  ''' mapping only.
  ''' </summary>
  Private lastMappedItem As MappedItem
  Private normalisedNamingMask As String, maskedPath As String
  ''' <summary>
  ''' Built by CreateMappingDictionary in Starting; Process reads only this dictionary, never the
  ''' settings list directly.
  ''' </summary>
  Private ReadOnly mappings As New Dictionary(Of Char, MappedItem)

  ''' <summary>
  ''' Checks enabled mappings in list order and returns the first error found, naming the mapping
  ''' index; disabled mappings are not checked. After the mappings, a FolderMergeLimit of 1 or less
  ''' is also reported as an error.
  ''' </summary>
  Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
    For i As Integer = 0 To _settings.Mappings.Count - 1
      Dim mapping As MappedItem = _settings.Mappings(i)
      If mapping.IsEnabled Then
        If mapping.FirstCharacter.IsEmpty(True) Then
          Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error,
                                               String.Format("First Character: <none>{0}Mapped Path: {1}{2}Mapping Index: {3}{4}{5}Nothing has been specified for the First Character property.{6}{7}The First Character value specifies which starting character should be looked for in a filename, and if encountered, that file should be placed within the Mapped Path location.",
                                                             vbNewLine, mapping.MappedPath, vbNewLine, i.ToString, vbNewLine, vbNewLine, vbNewLine, vbNewLine))
        ElseIf mapping.MappedPath.IsReservedFileName Then
          Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error,
                                               String.Format("First Character: {0}{1}Mapped Path: {2}{3}Mapping Index: {4}{5}{6}The specified Mapped Path is a reserved operating system name and cannot be used as a directory (or as a file) name.",
                                                             mapping.FirstCharacter, vbNewLine, mapping.MappedPath, vbNewLine, i.ToString, vbNewLine, vbNewLine))
        ElseIf mapping.MappedPath.ContainsInvalidOsCharacters(True, True) Then
          Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error,
                                               String.Format("First Character: {0}{1}Mapping Index: {2}{3}{4}The mapped path contains an invalid character that is reserved by the file system.",
                                                            mapping.FirstCharacter, vbNewLine, i.ToString, vbNewLine, vbNewLine))
        End If
      End If
    Next

    If _settings.FolderMergeLimit <= 1 Then
      Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "The Folder Merge Limit value is either 0 or a negative number.||It needs to be a positive value as it specifies the total number of files to place within each sub-folder of the main mapped folders.")
    End If

    Return FS.Plugins.ValidateResult.OK
  End Function


  Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
    Me.Profile = profile
    ' Defaults must exist before CreateMappingDictionary runs at the end of this method, or the
    ' dictionary would be empty and no item would be processed.
    If _settings.Mappings.IsEmpty Then _settings.CreateDefaults()
    ' Counters start at 0, so the first rollover only happens once FileLimitCount files have gone
    ' to a mapping.
    If _settings.FileLimitCount > 0 Then _settings.ResetMappingFileCounts()
    ' remove any explicit file limit filename numbers from the file limit naming mask
    normalisedNamingMask = If(_settings.FileLimitCount > 0, _settings.FileLimitNamingMask.Replace("{index}", WILDCARD_LETTER), Nothing)
    maskedPath = Nothing
    ' Clears simulated names left over from an earlier run, so each simulation starts with no
    ' existing batch directories.
    simulateVirtualPaths.Clear()
    CreateMappingDictionary()
  End Sub

  Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process
    ' Make sure wildcard characters are checked first otherwise they will always be picked up by the wildcard (ex: *) mapping and break the processing logic
    Dim c As Char = Char.ToLower(item.OldFile.FileName(0)), key As Char = c, mapped As New MappedItem
    If mappings.TryGetValue(key, mapped) OrElse (mappings.TryGetValue(WILDCARD_LETTER, mapped) AndAlso Char.IsLetter(c)) OrElse (mappings.TryGetValue(WILDCARD_NUMBER, mapped) AndAlso Char.IsNumber(c)) OrElse
       mappings.TryGetValue(WILDCARD_ALL, mapped) Then
      ' Dictionary entries were enabled when Starting built it; this check covers a flag cleared
      ' since then.
      If mapped.IsEnabled Then
        ' if file limit per directory is not set then just set the target path to the path and we are done
        If _settings.FileLimitCount = 0 Then
          item.NewFile.Path = mapped.MappedPath : item.IsProcessed = True : Exit Sub
        End If
        Dim fileLimitMask As String = _settings.FileLimitNamingMask

        ' Rollover happens when the counter reaches the limit, and the counter is then set to 1.
        ' With FileLimitCount 2, the counts per file run 0→1, 1→2, then 2 triggers a new directory
        ' and resets to 1, then 1→2, and so on.
        If mapped.FileCount = _settings.FileLimitCount Then
          ' With the default mask "{name} {index}" and mapping "a-e", this gives "a-e ?" before
          ' GetNextUniqueName fills in the number.
          fileLimitMask = fileLimitMask.Replace("{name}", mapped.MappedPath).Replace("{index}", WILDCARD_LETTER)
          ' if mode is simulate then we can't check if a folder exists so let's simulate one using the simulateVirtualPaths dictionary
          If Me.Profile.CopyMode <> FS.Plugins.Profile.CopyModes.Simulate Then
            Dim result As (UniqueName As String, DirName As String, Number As Integer?) = FW.IO.Directory.GetNextUniqueName(item.NewFile.DestinationPath,
                                                                                                                          fileLimitMask, "%index%")
            maskedPath = InjectFileLimitCodes(result.DirName, result.DirName, result.Number)
          Else
            Dim existingPaths As New List(Of String), mappedDestinationPath As String = Path.Combine(item.NewFile.DestinationPath, mapped.MappedPath) ' the mapped destination path
            ' TryGetValue sets existingPaths to Nothing when the key is missing, which is why it
            ' is re-created on the next line.
            simulateVirtualPaths.TryGetValue(mappedDestinationPath, existingPaths)
            If existingPaths Is Nothing Then existingPaths = New List(Of String)
            Dim result As (UniqueName As String, DirName As String, Number As Integer?) = FW.IO.Directory.GetNextUniqueName(existingPaths, item.NewFile.DestinationPath,
                                                                                                                          fileLimitMask, "%index%")
            maskedPath = InjectFileLimitCodes(result.DirName, result.DirName, result.Number)
            ' Records the new name so the next rollover for this destination gets a different
            ' number.
            existingPaths.Add(result.UniqueName)
            If Not simulateVirtualPaths.ContainsKey(item.NewFile.DestinationPath) Then simulateVirtualPaths.Add(item.NewFile.DestinationPath, existingPaths)
          End If
          lastMappedItem = mapped
          ' maskedPath and lastMappedItem are shared by all mappings. If files from another
          ' mapping arrive in between, later non-rollover files of this mapping go to its root
          ' path until its next rollover.
          item.NewFile.Path = maskedPath : mapped.FileCount = 1
        Else
          If Me.Profile.CopyMode = FS.Plugins.Profile.CopyModes.Simulate Then
            ' record the path for simulate mode (the FW.Directory.GetNextUniqueName() method does not write or check os directory paths in simulate mode)
            Dim mappedDestinationPath As String = Path.Combine(item.NewFile.DestinationPath, mapped.MappedPath)
            Dim existingPaths As New List(Of String)
            ' As above, a missing key leaves existingPaths as Nothing, so it is re-created before
            ' use.
            simulateVirtualPaths.TryGetValue(item.NewFile.DestinationPath, existingPaths)
            If Not simulateVirtualPaths.ContainsKey(mappedDestinationPath) Then
              If existingPaths Is Nothing Then existingPaths = New List(Of String)
              existingPaths.Add(mappedDestinationPath)
              simulateVirtualPaths.Add(mappedDestinationPath, existingPaths)
            End If
            ' if the mapped path is reset back to the root (in simulate mode) then don't apply the file limit
            item.NewFile.Path = If(lastMappedItem Is mapped AndAlso maskedPath.IsNotEmpty, maskedPath, mapped.MappedPath)
          Else
            item.NewFile.Path = If(lastMappedItem Is mapped AndAlso maskedPath.IsNotEmpty, maskedPath, mapped.MappedPath)
          End If
          ' Counts files only for the mapping that matched, regardless of whether they went to the
          ' root or the batch path.
          mapped.FileCount += 1
        End If
        ' Items with no matching mapping, or whose mapping is disabled, are left unprocessed.
        item.IsProcessed = True
      End If
    End If
  End Sub

  ''' <summary>
  ''' Take the file limit naming mask, clean unsupported elements and then inject the values.
  ''' </summary>
  ''' <param name="namingMask">The file limit naming mask.</param>
  ''' <param name="dirName">The name of the directory. Set to <c>Nothing</c> if this is the root name.</param>
  ''' <param name="directoryIndex">The file limit index (or <c>Nothing</c> if none).</param>
  ''' <returns>A string.</returns>
  Friend Shared Function InjectFileLimitCodes(namingMask As String, dirName As String, directoryIndex As Integer?) As String
    ' Example: mask "{name} {index}", dirName "a-e" and index 3 give "a-e 3". With no index the
    ' result is "a-e " and Trim reduces it to "a-e".
    namingMask = namingMask.Replace("{name}", dirName)
    If directoryIndex.HasValue Then namingMask = namingMask.Replace("{index}", directoryIndex.ToString) Else namingMask = namingMask.Replace("{index}", "")
    Return namingMask.Trim()
  End Function

  ''' <summary>
  ''' Only the first character of FirstCharacter is used, lowercased, so "Ab" and "a" share the key
  ''' "a". The first enabled mapping for a key wins and later duplicates are ignored. Blank and
  ''' disabled mappings are skipped, so a file can only match entries added here.
  ''' </summary>
  Private Sub CreateMappingDictionary()
    mappings.Clear()
    For i As Integer = 0 To _settings.Mappings.Count - 1
      Dim item As MappedItem = _settings.Mappings(i)
      If item.IsEnabled AndAlso Not item.FirstCharacter.IsEmpty(True) Then
        Dim key As Char = Char.ToLower(item.FirstCharacter(0))
        If Not mappings.ContainsKey(key) Then
          mappings.Add(key, item)
        End If
      End If
    Next
  End Sub

  ''' <summary>
  ''' Nothing is done at the end of a run; per-run state is reset in Starting instead.
  ''' </summary>
  Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing

  End Sub

  Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished

  End Sub

  Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose

  End Sub

  ''' <summary>
  ''' This plugin does nothing on demand outside a profile run, so Perform reports Unimplemented.
  ''' </summary>
  Private Function IPlugin_Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
    Return FW.AppFramework.Plugins.PerformResult.Unimplemented
  End Function

  Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown

  End Sub

End Class
