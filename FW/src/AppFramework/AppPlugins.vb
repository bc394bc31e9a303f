Imports FW.AppFramework.Logging
Imports FW.AppFramework.Plugins
Imports FW.AppFramework.Settings
Imports FW.ExtensionMethods

Namespace AppFramework

    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <Newtonsoft.Json.JsonObject(MemberSerialization:=Newtonsoft.Json.MemberSerialization.OptIn)>
    Public NotInheritable Class AppPlugins

#Region "Variables"

        ''' <summary>
        ''' Owning application, through which settings, paths, logging, the serializer choice and
        ''' the plugin host are reached; almost every method reads it, so an instance built with the
        ''' parameterless constructor needs it set before those methods are used.
        ''' </summary>
        Protected Friend _parent As App
        ''' <summary>
        ''' Kept as a plain string field; because the class opts in to JSON member serialization and
        ''' this property carries no JsonProperty attribute, JSON saves leave it out.
        ''' </summary>
        Private _signature As String = ""
        ''' <summary>
        ''' Master list of discovered plugins, filled by ScanPlugins and read by the initialise,
        ''' shutdown and save methods; outside code only sees it through the read-only List
        ''' property.
        ''' </summary>
        Protected Friend _list As New List(Of Plugin)

#End Region

#Region "Constructor(s)"

        ''' <summary>
        ''' Binds the collection to its application so the file, scan and install methods can
        ''' resolve paths and settings.
        ''' </summary>
        Public Sub New(ByVal app As App)
            _parent = app
        End Sub

        ''' <summary>
        ''' Parameterless form for deserializers that create the object from a file; _parent stays
        ''' Nothing here.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Ignored by all three serializers so that loading or saving the plugin list never tries
        ''' to write the owning application back out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        <Newtonsoft.Json.JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Friend ReadOnly Property Parent As App
            Get
                Return _parent
            End Get
        End Property

        <ComponentModel.Category("Behavior")>
        <ComponentModel.DefaultValue("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        Public Property Signature As String
            Get
                Return _signature
            End Get
            Set(ByVal value As String)
                _signature = value
            End Set
        End Property

        ''' <summary>
        ''' The only member marked for JSON, so a JSON plugins file holds just this list.
        ''' </summary>
        <ComponentModel.Category("Behavior")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <Newtonsoft.Json.JsonProperty()>
        Public ReadOnly Property List As ObjectModel.ReadOnlyCollection(Of Plugin)
            Get
                ' Builds a new read-only wrapper over _list on each call; it is a live view rather
                ' than a snapshot, so later scans show through it, but callers cannot add or
                ' remove entries.
                Return New ObjectModel.ReadOnlyCollection(Of Plugin)(_list)
            End Get
        End Property

#End Region

#Region "File Operations"

        ''' <summary>
        ''' Returns Nothing when plugins are disabled, so callers must treat a missing result as "no
        ''' plugin list" rather than an empty one.
        ''' </summary>
        Friend Shared Function Load(app As App, fileName As String) As AppPlugins
            If app._settings.Application.EnablePlugins = ApplicationSettings.PluginMode.Disabled Then
                Return Nothing
            ElseIf app.Serializer = App.SerializerFlag.Xml Then
                Return FW.IO.File.Xml.Load(Of AppPlugins)(fileName)
            ElseIf app.Serializer = App.SerializerFlag.Json Then
                ' With JSON, a missing file yields defaults instead of an error; XML loading has
                ' no such option here.
                Return FW.IO.File.Serializer.LoadJson(Of AppPlugins)(fileName, FW.IO.File.Serializer.SerializerOptions.UseDefaultsIfFileNotFound)
            Else
                Throw New ArgumentException($"The serializer parameter is not of a supported type: {app.Serializer.ToString}", NameOf(app.Serializer))
            End If
        End Function

        ''' <summary>
        ''' Writes the list to the plugins file in the application's chosen format, or removes the
        ''' file when there is nothing to store.
        ''' </summary>
        Friend Sub Save()
            If _parent.NeverSaveAnything Then Exit Sub
            ' The empty-list check comes before the disabled check, so an empty list deletes the
            ' plugins file even when plugin support is off.
            If List.Count = 0 Then
                FW.IO.File.Delete(_parent.Locations.File.Plugins)
            ElseIf _parent._settings.Application.EnablePlugins = ApplicationSettings.PluginMode.Disabled Then
                Exit Sub
            ElseIf _parent.Serializer = App.SerializerFlag.Xml Then
                FW.IO.File.Xml.Save(Me, _parent.Locations.File.Plugins)
            ElseIf _parent.Serializer = App.SerializerFlag.Json Then
                FW.IO.File.Serializer.SaveJson(Me, _parent.Locations.File.Plugins, FW.IO.File.Serializer.SerializerOptions.ThrowIfFileNotFound)
            Else
                Throw New ArgumentException($"The serializer parameter is not of a supported type: {_parent.Serializer.ToString}", NameOf(_parent.Serializer))
            End If
        End Sub

#End Region

#Region "Utility"

        ''' <summary>
        ''' Hands the plugin its own settings object together with the application and plugin host;
        ''' the result is returned, not stored, so callers record it in _initializationResult
        ''' themselves.
        ''' </summary>
        Public Function Initialize(ByVal plugin As Plugin) As PluginInitializationResult
            Return plugin.IPlugin.Initialize(_parent, _parent.PluginHost, plugin, plugin._settings, Nothing)
        End Function
        ''' <summary>
        ''' Initialises every listed plugin except those whose Guid matches an entry in ignoreGuids;
        ''' with no arguments, every plugin is tried.
        ''' </summary>
        Public Sub Initialize(ParamArray ignoreGuids() As String)
            For Each plugin As Plugin In _list
                Dim ignoring As Boolean = False
                ' A Guid is skipped on its first match, so duplicates in ignoreGuids have no extra
                ' effect.
                For Each ignore As String In ignoreGuids
                    If ignore = plugin.Guid Then
                        ignoring = True
                        Exit For
                    End If
                Next
                If Not ignoring Then
                    ' Only plugins not already OK are retried, so calling this again re-attempts
                    ' earlier failures without re-initialising working plugins.
                    If plugin.InitializationResult <> PluginInitializationResult.OK Then
                        plugin._initializationResult = Initialize(plugin)
                        _parent.Logging.Add($"{plugin.Name} initialised {plugin._initializationResult.ToString}.", Logging.LogLevel.Verbose, "Plugins")
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Opposite filter to Initialize: only plugins whose Guid appears in guids are considered,
        ''' e.g. passing one Guid touches at most that plugin.
        ''' </summary>
        Public Sub InitializeByGuid(ParamArray guids() As String)
            For Each plugin As Plugin In _list
                Dim matched As Boolean = False
                For Each guid As String In guids
                    If guid = plugin.Guid Then
                        matched = True
                        Exit For
                    End If
                Next
                ' Unlisted plugins are skipped before their state is checked, so their
                ' initialisation result never changes.
                If Not matched Then Continue For
                If plugin.InitializationResult <> PluginInitializationResult.OK Then
                    plugin._initializationResult = Initialize(plugin)
                    _parent.Logging.Add($"{plugin.Name} initialised {plugin._initializationResult.ToString}.", Logging.LogLevel.Verbose, "Plugins")
                End If
            Next
        End Sub
        ''' <summary>
        ''' Matches by reference identity, so only the exact instance created during the scan is
        ''' found; an equal but separate object returns Nothing.
        ''' </summary>
        Public Function GetPluginByIPlugin(iplugin As IPlugin) As Plugin
            For Each plugin As Plugin In _list
                If plugin.IPlugin Is iplugin Then Return plugin
            Next
            Return Nothing
        End Function

#End Region

#Region "Startup"

        ''' <summary>
        ''' Rebuilds _list from plugin DLLs under the plugins path: file names are filtered,
        ''' assemblies loaded, their types searched for IPlugin with a PluginAttribute, and,
        ''' depending on the plugin mode, instances created, settings loaded and Initialize called.
        ''' </summary>
        Friend Sub ScanPlugins()
            ' Cleared first so a rescan never keeps entries from an earlier run, even when it
            ' exits early below.
            _list.Clear()

            ' In Disabled mode the list is left empty.
            If _parent._settings.Application.EnablePlugins = ApplicationSettings.PluginMode.Disabled Then Exit Sub

            ' A missing plugins directory is logged and flagged as a startup error, not thrown.
            If Not Global.System.IO.Directory.Exists(_parent.Locations.Path.Plugins) Then
                _parent.Logging.Add($"Plugin support is set to {_parent._settings.Application.EnablePlugins.ToString} but the Plugins directory does not exist.", Logging.LogLevel.Verbose, "Plugins")
                _parent.Logging._hasStartupErrors = True
                Exit Sub
            End If

            Dim files As List(Of String)
            Try
                ' Only file names shaped like Prefix.Name.dll pass, case-insensitively:
                ' "Plugin.Foo.dll" and "pack.x.DLL" match, while "Foo.dll" and "Pack.dll" do not,
                ' because at least one character is needed between the two dots.
                Dim pattern As New Global.System.Text.RegularExpressions.Regex("^(Pack|Plugin|Method|Modifier)\..+\.dll$", Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                files = Global.System.IO.Directory.GetFiles(_parent.Locations.Path.Plugins, "*.dll", Global.System.IO.SearchOption.AllDirectories).Where(Function(f) pattern.IsMatch(Global.System.IO.Path.GetFileName(f))).ToList()
            Catch ex As Exception
                _parent.Logging.Add($"Error scanning Plugins directory: {ex.Message}", Logging.LogLevel.Warning, "Plugins")
                _parent.Logging._hasStartupErrors = True
                Exit Sub
            End Try

            ' No matching DLLs counts as a startup error, not a silent empty result.
            If files.Count = 0 Then
                _parent.Logging.Add($"Plugin support is set to {_parent._settings.Application.EnablePlugins.ToString}, Plugins directory exists but is empty.", Logging.LogLevel.Verbose, "Plugins")
                _parent.Logging._hasStartupErrors = True
                Exit Sub
            End If

            Dim asms As New List(Of Reflection.Assembly)
            For Each item As String In files
                ' Names containing "XmlSerializers.dll", such as "Plugin.Foo.XmlSerializers.dll",
                ' pass the regex but are skipped here; a file that fails to load is logged and the
                ' rest are still tried.
                If Not Global.System.IO.Path.GetFileName(item).Contains("XmlSerializers.dll") Then
                    Try
                        asms.Add(Reflection.Assembly.LoadFile(item))
                    Catch ex As Exception
                        _parent.Logging.Add($"Error loading plugin ({Global.System.IO.Path.GetFileName(item)}): {ex.Message}", Logging.LogLevel.Fatal, "Plugins")
                        _parent.Logging._hasStartupErrors = True
                    End Try
                End If
            Next
            ' Nothing loaded means nothing to inspect; the errors were already recorded above.
            If asms.Count = 0 Then Exit Sub
            Dim types As New List(Of Type)

            ' Types are collected per assembly; when one assembly's types cannot be read, it is
            ' skipped and the others are still searched.
            For Each currentAssembly In asms
                Try
                    types.AddRange(currentAssembly.GetTypes)
                Catch ex As Reflection.ReflectionTypeLoadException
                    If ex.LoaderExceptions.Length > 0 Then
                        _parent.Logging.Add($"Error getting types from assembly ({Global.System.IO.Path.GetFileName(currentAssembly.Location)}): {ex.LoaderExceptions(0).Message}", Logging.LogLevel.Fatal, "Plugins")
                    Else
                        _parent.Logging.Add($"Error getting types from assembly ({Global.System.IO.Path.GetFileName(currentAssembly.Location)}). LoaderExceptions is empty, so no further information is available.", Logging.LogLevel.Fatal, "Plugins")
                    End If

                    _parent.Logging._hasStartupErrors = True
                    Continue For
                Catch ex As Exception
                    _parent.Logging.Add($"Error getting types from assembly ({Global.System.IO.Path.GetFileName(currentAssembly.Location)}). General error: {ex.Message}", Logging.LogLevel.Fatal, "Plugins")
                    Continue For
                End Try
            Next

            Dim message As String = "Found plugins: "
            Dim found As Integer = 0

            ' A type qualifies only when it implements IPlugin directly among its listed
            ' interfaces and carries a PluginAttribute.
            For Each _type As Type In types
                Dim interfaces As New List(Of Type)(_type.GetInterfaces)
                If interfaces.Count = 0 Then Continue For
                If Not interfaces.Contains(GetType(IPlugin)) Then Continue For

                ' Inherited attributes are accepted, and only the first one found is used below.
                Dim attributes() As Object = _type.GetCustomAttributes(GetType(PluginAttribute), True)
                If attributes Is Nothing OrElse attributes.Length = 0 Then
                    _parent.AddLogEntryIfEnabled("Compatible plugin found, but PluginAttribute was missing.", Logging.LogLevel.Warning, "Plugin")
                    _parent.Logging._hasStartupErrors = True
                Else
                    ' The module file name is added to the log message before the Guid check, so a
                    ' duplicate is still named.
                    message &= Global.System.IO.Path.GetFileName(_type.Module.FullyQualifiedName) & ", "
                    Dim pA As PluginAttribute = CType(attributes(0), PluginAttribute)
                    Dim plugin As New Plugin(pA, _type.Module.FullyQualifiedName)

                    ' Guids are compared case-insensitively by GetPluginByGuid, so "ABC" and "abc"
                    ' count as the same plugin.
                    Dim existingPlugin As Plugin = GetPluginByGuid(plugin.Guid)
                    If existingPlugin IsNot Nothing Then
                        _parent.Logging._hasStartupErrors = True
                        _parent.Logging.Add($"The {plugin.Name} plugin uses a Guid that is already being used by the {existingPlugin.Name} plugin. Guid is: {plugin.Guid}", Logging.LogLevel.Warning, "Plugins")
                        ' A duplicate Guid ends the whole scan with an exception; plugins already
                        ' added stay in _list, and later types are not examined.
                        Throw New ArgumentException($"The {plugin.Name} plugin uses a Guid that is already being used by the {existingPlugin.Name} plugin. Guid is: {plugin.Guid}", NameOf(plugin.Guid))
                    Else
                        found += 1
                    End If

                    plugin._category = pA.Category

                    plugin._settingsType = pA.SettingsType
                    ' Any of the three instantiate modes creates an instance; plain scan mode
                    ' lists the plugin without one, so its IPlugin stays Nothing.
                    If _parent._settings.Application.EnablePlugins = ApplicationSettings.PluginMode.ScanInstantiate Or _parent._settings.Application.EnablePlugins = ApplicationSettings.PluginMode.ScanInstantiateInitialize Or _parent._settings.Application.EnablePlugins = ApplicationSettings.PluginMode.ScanInstantiateInitializeNoSettings Then
                        Try
                            plugin._iplugin = CType(Activator.CreateInstance(_type), IPlugin)
                        Catch ex As Exception
                            _parent.Logging.Add($"Error instantiating plugin {plugin.Name} ({Global.System.IO.Path.GetFileName(plugin.Path)}): {ex.Message}", Logging.LogLevel.Fatal, "Plugins")
                            _parent.Logging._hasStartupErrors = True
                        End Try
                        ' A plugin that could not be created is not added to _list, although it
                        ' was already counted in found and named in the message.
                        If plugin._iplugin Is Nothing Then Continue For
                        ' Plugins that declare no settings type get no settings object at all.
                        If plugin._settingsType IsNot Nothing Then
                            If Not _parent._settings.Application.EnablePlugins = ApplicationSettings.PluginMode.ScanInstantiateInitializeNoSettings Then
                                ' The settings file is named after the plugin's Guid inside the
                                ' plugin settings path.
                                plugin._settingsFilename = System.IO.Path.Combine(_parent.Locations.Path.PluginSettings, plugin.Guid) & ".xml"
                                Try
                                    plugin._settings = FW.IO.File.Serializer.LoadJson(plugin._settingsFilename, plugin._settingsType, FW.IO.File.Serializer.SerializerOptions.UseDefaultsIfFileNotFound)
                                Catch ex As Global.System.IO.FileNotFoundException
                                    _parent.Logging._hasStartupErrors = True
                                Catch ex As Exception

                                End Try
                                ' A Nothing result means the file could not be read; clearing the
                                ' filename makes SavePluginSettings exit early, which is what
                                ' keeps the file from being overwritten.
                                If plugin._settings Is Nothing Then
                                    ' The file is there but can't be read: it is left as it is, and not saved over with the defaults.
                                    _parent.Logging.Add($"The settings file of plugin {plugin.Name} ({plugin._settingsFilename}) couldn't be read. Defaults are used and the file is kept.", Logging.LogLevel.Warning, "Plugins")
                                    _parent.Logging._hasStartupErrors = True
                                    plugin._settingsFilename = ""
                                End If
                            End If
                            ' Reached in NoSettings mode and after a failed load, so every
                            ' instantiated plugin with a settings type ends up with a settings
                            ' object, created from the type's parameterless constructor.
                            If plugin._settings Is Nothing Then plugin._settings = Activator.CreateInstance(plugin._settingsType)
                        End If
                        ' Only ScanInstantiateInitialize initialises during the scan; the other
                        ' instantiate modes leave that to a later Initialize call.
                        If _parent._settings.Application.EnablePlugins = ApplicationSettings.PluginMode.ScanInstantiateInitialize Then plugin._initializationResult = Initialize(plugin)
                    End If

                    ' Added only after the Guid check, instantiation and settings steps have run
                    ' for this plugin.
                    _list.Add(plugin)
                End If
            Next
            ' With no new plugins the log reads "Found plugins: -none-".
            If found = 0 Then message &= "-none-"
            _parent.AddLogEntryIfEnabled(message.TrimEnd(", "), Logging.LogLevel.Debug, "Plugins")
        End Sub

        ''' <summary>
        ''' Searches the list held by the application's Plugins object, not this instance's _list.
        ''' </summary>
        Friend Function GetPluginByGuid(guid As String) As Plugin
            ' Both sides are lower-cased, so the match ignores case; a Nothing guid would throw
            ' here.
            guid = guid.ToLower(System.Globalization.CultureInfo.InvariantCulture)
            For Each plugin As Plugin In _parent.Plugins._list
                If plugin.Guid.ToLower = guid Then Return plugin
            Next
            Return Nothing
        End Function

#End Region

#Region "Updating"

        ''' <summary>
        ''' Checks for updates within the Updates folder and updates plugins accordingly.
        ''' </summary>
        Friend Sub UpdatePlugins()
            ' Update installation writes files, so it is skipped entirely when the application
            ' must not save anything.
            If _parent.NeverSaveAnything Then Exit Sub
            ' Without an archiver, .afu packages cannot be unpacked, so no update is tried.
            If _parent.Locations.File._archiver.IsEmpty Then Exit Sub

            ' Looks for .afu update packages in the updates path; any listing error stops the
            ' whole update pass.
            Dim updates As FW.IO.Directory.FileItems = FW.IO.Directory.GetFilesFast(_parent.Locations.Path._updates, "*.afu", 0, 1, -1)
            If updates.LastError <> FW.IO.Directory.FileItems.Errors.OK Then
                _parent.AddLogEntryIfEnabled($"Error checking for updates within the Updates path: {updates.LastError.ToString}", Logging.LogLevel.Warning, "Plugins")
                Exit Sub
            End If

            If updates.Items.Count = 0 Then Exit Sub

            _parent.AddLogEntryIfEnabled()
            _parent.AddLogEntryIfEnabled($"Found {updates.Items.Count.ToString} update(s).", Logging.LogLevel.Information, "Plugins")
            ' Item1 of the returned tuple reports success; without a temporary folder no package
            ' can be unpacked.
            If Not FW.IO.Directory.Create(Parent.Locations.Path.UpdatesTemp).Item1 Then Exit Sub

            For Each item As FW.IO.Directory.FileItems.FileItem In updates.Items
                ' Only packages that installed fully are deleted, so a failed package stays in the
                ' updates path and is tried again on the next run.
                If UpdatePlugin(item) Then FW.IO.File.Delete(item.PathAndFilename)
            Next

            ' The temporary folder is removed once all packages have been handled.
            FW.IO.Directory.Delete(Parent.Locations.Path.UpdatesTemp)
            _parent.AddLogEntryIfEnabled()
        End Sub


        ''' <summary>
        ''' Unpacks one package into the temporary folder and runs InstallPlugin on its contents,
        ''' returning True only when both steps succeed.
        ''' </summary>
        Friend Function UpdatePlugin(ByVal item As FW.IO.Directory.FileItems.FileItem) As Boolean
            Dim comp As New FW.IO.File.Archive(_parent.Locations.File.Archiver) With {.Filename = item.PathAndFilename, .DecompressionDestination = _parent.Locations.Path.UpdatesTemp}

            _parent.AddLogEntryIfEnabled($"Installing plugin {Global.System.IO.Path.Combine(item.FileName)} ...", LogLevel.Information, "Plugins")
            ' AndAlso means InstallPlugin runs only after a successful decompression.
            Dim res As Boolean = comp.Decompress
            If res AndAlso InstallPlugin() Then
                _parent.AddLogEntryIfEnabled("    Plugin installation was successful.", LogLevel.Information, "Plugins")
            Else
                _parent.AddLogEntryIfEnabled("    Error installing plugin.", LogLevel.Warning, "Plugins")
                res = False
            End If

            ' The temporary folder is emptied after every package, success or not, so the next
            ' package's manifest and files cannot mix with this one's.
            FW.IO.Directory.DeleteFiles(_parent.Locations.Path.UpdatesTemp)

            Return res
        End Function

#End Region

#Region "Shutdown"

        ''' <summary>
        ''' Plugins listed in plain scan mode have no instance, hence the Nothing check before each
        ''' call.
        ''' </summary>
        Friend Sub NotifyOfShutdown()
            For Each plugin As Plugin In _list
                If plugin.IPlugin IsNot Nothing Then plugin.IPlugin.ShuttingDown(_parent, EventArgs.Empty)
            Next
        End Sub

#End Region

#Region "Saving"

        ''' <summary>
        ''' Each plugin decides through SavePluginSettings whether anything is written.
        ''' </summary>
        Friend Sub SavePluginsSettings()
            If _parent.NeverSaveAnything Then Exit Sub
            For Each plugin As Plugin In _list
                SavePluginSettings(plugin)
            Next
        End Sub

        ''' <summary>
        ''' Writes one plugin's settings to its settings file when it has both a settings object and
        ''' a filename.
        ''' </summary>
        Friend Sub SavePluginSettings(p As Plugin)
            If _parent.NeverSaveAnything Then Exit Sub
            ' Plugins without a settings type, or that were never instantiated, have no settings
            ' and are skipped.
            If p._settings Is Nothing Then Exit Sub
            ' An empty filename means no file was assigned, or that an unreadable file is being
            ' preserved, so nothing is written.
            If p.SettingsFilename.IsEmpty Then Exit Sub
            Try
                FW.IO.File.Serializer.SaveJson(p._settings, p._settingsFilename, FW.IO.File.Serializer.SerializerOptions.UseDefaultsIfFileNotFound)
            Catch ex As Global.System.IO.FileNotFoundException
                'Do nothing.
            End Try
        End Sub

#End Region

#Region "Installer"

        ''' <summary>
        ''' Installs the package already unpacked in the temporary folder, guided by its manifest
        ''' file; checks run in order: minimum application version, writeable destinations,
        ''' checksums, then file placement.
        ''' </summary>
        Friend Function InstallPlugin() As Boolean
            If _parent.NeverSaveAnything Then Return False

            ' A package without this manifest file is not treated as installable.
            Dim dbFile As String = Global.System.IO.Path.Combine(_parent.Locations.Path.UpdatesTemp, "!AFDB.JSO")
            If Not FW.IO.File.Exists(dbFile).Item1 Then Return False

            Dim dbFileObject As Updates.Database = Updates.Database.Load(dbFile)
            If dbFileObject.AppMinimumVersion IsNot Nothing AndAlso Reflection.Assembly.GetEntryAssembly.GetName.Version < dbFileObject.AppMinimumVersion Then
                Parent.AddLogEntryIfEnabled($"The ""{dbFileObject.Name}"" update requires at least v{dbFileObject.AppMinimumVersion.ToString} of {Parent.Settings.Application.Name}.", Logging.LogLevel.Warning, "Plugin")
                Return False
            End If

            ' Every destination is checked before any file is moved, so an unwritable path stops
            ' the install before anything is changed.
            If Not ArePathsWriteable(dbFileObject) Then
                Parent.AddLogEntryIfEnabled("Plugin installation has been aborted.", Logging.LogLevel.Fatal, "Plugin")
                Return False
            End If

            ' A single checksum mismatch stops the whole package; AreChecksumsOk has already
            ' logged the details.
            If Not AreChecksumsOk(dbFileObject) Then Return False

            Dim res As Boolean = True
            ' Disabled entries, and those with an empty name or destination, are skipped; a
            ' failure on one entry marks the result False but the remaining entries are still
            ' processed.
            For Each file As Updates.File In dbFileObject.Files
                If file.Enabled AndAlso Not file.Name.IsEmpty AndAlso Not file.Destination.IsEmpty Then
                    Dim _dest = InjectDestCodes(file.Destination)
                    If Not file.Extract Then
                        ' With RequiresPrevious set, the file is moved only when the destination
                        ' already exists, so it can replace an installed file but never create a
                        ' new one.
                        If Not file.RequiresPrevious OrElse FW.IO.File.Exists(_dest).Item1 Then
                            If Not FW.IO.File.Move(Global.System.IO.Path.Combine(_parent.Locations.Path.UpdatesTemp, file.Name), _dest).Item1 Then _parent.AddLogEntryIfEnabled($"Error moving ""{file.Name}"" to {_dest}.", Logging.LogLevel.Fatal, "Plugin") : res = False
                        End If
                    Else
                        ' Entries marked Extract are unpacked with the archiver into the
                        ' destination's directory instead of being moved.
                        Dim comp As New FW.IO.File.Archive(Parent.Locations.File.Archiver) With {.Filename = Global.System.IO.Path.Combine(_parent.Locations.Path.UpdatesTemp, file.Name), .DecompressionDestination = Global.System.IO.Path.GetDirectoryName(_dest)}
                        If Not comp.Decompress Then _parent.AddLogEntryIfEnabled($"Error decompressing ""{file.Name}"": {comp.OutputStandard}", Logging.LogLevel.Fatal, "Plugin") : res = False
                    End If
                End If
            Next
            ' The manifest is removed only after a full success.
            If res Then FW.IO.File.Delete(dbFile)
            Return res
        End Function

        ''' <summary>
        ''' Hashes each enabled entry that has an expected checksum with SHA-256 and compares the
        ''' text; entries with an empty checksum are not verified.
        ''' </summary>
        Private Function AreChecksumsOk(ByVal db As Updates.Database) As Boolean
            If _parent.NeverSaveAnything Then Return False

            ' Counts all mismatches instead of stopping at the first one, so every corrupt item is
            ' logged before the install is refused.
            Dim failed As Integer
            For Each file As Updates.File In db.Files
                If file.Enabled AndAlso Not file.FileCrc.IsEmpty Then
                    Dim fileCrc As String = FW.Security.Cryptography.Hashing.Sha256Hash(System.IO.Path.Combine(_parent.Locations.Path.UpdatesTemp, file.Name))
                    If file.FileCrc <> fileCrc Then
                        _parent.AddLogEntryIfEnabled($"Update item ""{file.Name}"" failed checksum. Expected: {file.FileCrc}, but instead got {fileCrc}.", LogLevel.Warning, "Plugin")
                        failed += 1
                    End If
                End If
            Next

            If failed > 0 Then _parent.AddLogEntryIfEnabled($"{failed.ToString} update item(s) appear to be corrupt. Installation of the {db.Name} update has been aborted.", Logging.LogLevel.Fatal, "Plugin")
            ' True only when no entry failed; an empty file list also returns True.
            Return (failed = 0)
        End Function

        ''' <summary>
        ''' Checks the target directory of every destination of every manifest entry, including
        ''' disabled ones, and returns False at the first one that cannot be written.
        ''' </summary>
        Private Function ArePathsWriteable(ByVal db As Updates.Database) As Boolean
            If _parent.NeverSaveAnything Then Return False
            For Each file As Updates.File In db.Files
                ' One entry may list several destinations separated by "|", e.g.
                ' "%PATH_APP%\a.dll|%PATH_PLUGINS%\a.dll" checks two directories.
                For Each dest As String In file.Destination.Split("|"c)
                    Dim _path As String = Global.System.IO.Path.GetDirectoryName(InjectDestCodes(dest))
                    ' The directory is created first so that a target that does not exist yet can
                    ' still pass the writeability test; the result of the create call is not
                    ' checked.
                    FW.IO.Directory.Create(_path)
                    If Not FW.IO.Directory.IsWriteable(_path, _parent.Settings.Application.Name).Item1 Then
                        Parent.AddLogEntryIfEnabled("Error during plugin installation. The '""" & _path & """' path wasn't writeable.", LogLevel.Fatal, "Plugin")
                        Return False
                    End If
                Next
            Next
            Return True
        End Function

        ''' <summary>
        ''' Turns placeholder tokens in a manifest destination into real paths, e.g.
        ''' "%PATH_PLUGINS%\Foo\Plugin.Foo.dll" becomes the plugins path followed by
        ''' "\Foo\Plugin.Foo.dll"; tokens it does not know are left as written.
        ''' </summary>
        Private Function InjectDestCodes(ByVal dest As String) As String
            ' Each group of replacements runs only when its prefix appears, so most destinations
            ' skip most Replace calls.
            If dest.Contains("%PATH_") Then
                dest = dest.Replace("%PATH_APP%", _parent.Locations.Path.Application)
                dest = dest.Replace("%PATH_APPDATA%", _parent.Locations.Path.ApplicationData)
                dest = dest.Replace("%PATH_UPDATES%", _parent.Locations.Path.Updates)
                dest = dest.Replace("%PATH_PLUGINS%", _parent.Locations.Path.Plugins)
                dest = dest.Replace("%PATH_THEMES%", _parent.Locations.Path.Themes)
                dest = dest.Replace("%PATH_TOOLS%", _parent.Locations.Path.Tools)
                dest = dest.Replace("%PATH_PGO%", _parent.Locations.Path.PGO)
            End If

            If dest.Contains("%FILE_") Then
                dest = dest.Replace("%FILE_APP%", _parent.Locations.File.Application)
                dest = dest.Replace("%FILE_ARCHIVER%", _parent.Locations.File.Archiver)
                dest = dest.Replace("%FILE_LOG%", _parent.Locations.File.Log)
                dest = dest.Replace("%FILE_PLUGINS%", _parent.Locations.File.Plugins)
                dest = dest.Replace("%FILE_SETTINGS%", _parent.Locations.File.Settings)
                dest = dest.Replace("%FILE_SYSTEM%", _parent.Locations.File.System)
            End If

            ' These tokens come from the current user's special folders through
            ' Environment.GetFolderPath rather than from the application's locations.
            If dest.Contains("%WIN_") Then
                dest = dest.Replace("%WIN_SYSTEM%", Environment.GetFolderPath(Environment.SpecialFolder.System))
                dest = dest.Replace("%WIN_STARTUP%", Environment.GetFolderPath(Environment.SpecialFolder.Startup))
                dest = dest.Replace("%WIN_WINDOWS%", Environment.GetFolderPath(Environment.SpecialFolder.Windows))
                dest = dest.Replace("%WIN_APPDATA%", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
                dest = dest.Replace("%WIN_DESKTOP%", Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
                dest = dest.Replace("%WIN_MYDOCS%", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
                dest = dest.Replace("%WIN_MYVIDEOS%", Environment.GetFolderPath(Environment.SpecialFolder.MyVideos))
                dest = dest.Replace("%WIN_PROGRAMFILES%", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles))
                dest = dest.Replace("%WIN_STARTMENU%", Environment.GetFolderPath(Environment.SpecialFolder.StartMenu))
                dest = dest.Replace("%WIN_USERPROFILE%", Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
            End If

            Return dest
        End Function

#End Region

    End Class

End Namespace
