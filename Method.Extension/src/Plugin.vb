' Sorts each item into a directory named after its file extension, as a plugin that the host sets
' up, validates and then calls once per item. Initialize swaps the default Settings for the object
' the host passes in. Validate, the Information text and Process all read that one shared
' instance. Starting records the profile. Process sets each item's new path, can strip the
' extension from its new name, and marks the item as processed or not.
Imports Method.Extension.Forms.Editors
Imports FS.Plugins.Forms.Editors

Imports FW
Imports FW.ExtensionMethods.StringExtensions
Imports FW.ExtensionMethods
Imports FW.AppFramework
Imports FW.AppFramework.Plugins

<PluginAttribute(PluginType.Standard, PluginEditor.CustomEditor, "EF551689-5EBA-4D2F-8C7E-9D4968BD4DDC", "Extension", "1.2.0.0", "Sort items into directories based on their file extension.", "", "General", GetType(Method.Extension.Settings), "Alex Morgan", "http://www.vendor.example/", True, True, False)>
Public Class Plugin
    Implements FS.Plugins.Interfaces.IPlugin

#Region " Initialise "
#Region "  Definitions  "
    Friend Property Host As PluginHost
    ''' <summary>
    ''' Set by Starting at the start of each run.
    ''' </summary>
    Friend Property Profile As FS.Plugins.Profile

    Friend Property _information As FS.Plugins.Information
    Friend Property _capabilities As FS.Plugins.Capabilities
    ''' <summary>
    ''' Stays the default instance until Initialize replaces it, so every later reader needs the
    ''' host to have passed a Settings object there.
    ''' </summary>
    Friend Property _settings As New Settings
    ''' <summary>
    ''' Created on first access to SettingsEditor and reused after that.
    ''' </summary>
    Friend Property _settingsEditor As Forms.Editors.SettingsEditor

    ''' <summary>
    ''' Builds the fixed description and the empty capabilities that the host reads back through the
    ''' properties below.
    ''' </summary>
    Public Sub New()
        _information = New FS.Plugins.Information("Extension", New Version(1, 2, 0, 0), "EF551689-5EBA-4D2F-8C7E-9D4968BD4DDC", FS.Plugins.PluginType.Method, "General", "Alex Morgan")
        _information.Summary = "Creates a directory named after an item's extension and places the item within that directory."
        _information.Author = "Alex Morgan"
        _information.AuthorEmail = "author@author.example"
        _information.Website = "http://www.author.example/"
        _information.Documentation = "http://www.vendor.example/documentation/method/extension"
        _information.Logo16 = My.Resources.symbol_paragraph
        _capabilities = New FS.Plugins.Capabilities()
    End Sub

    Friend ReadOnly Property App As App
#End Region
#End Region

    Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
        Get
            ' Rebuilt on every read, so the display name always matches the current options.
            Dim nameExtended As String = ""
            If (_settings.IncludeFullStop = True) Then nameExtended += "Include full-stop, "
            If (_settings.RemoveExtensionFromProcessedItems = True) Then nameExtended += "Remove extension, "
            If (_settings.IgnoreExtensionlessItems = True) Then nameExtended += "Ignore extensionless"

            If nameExtended.IsEmpty Then
                nameExtended = "Extension: - no options set -"
            Else
                ' TrimEnd drops any trailing comma and space, so only
                ' RemoveExtensionFromProcessedItems gives "Extension: Remove extension", while
                ' IncludeFullStop plus IgnoreExtensionlessItems gives "Extension: Include
                ' full-stop, Ignore extensionless".
                nameExtended = String.Format("Extension: {0}", nameExtended.TrimEnd(","c, " "c))
            End If

            ' Written into the shared Information object, so the returned instance carries the new
            ' name.
            _information.NameExtended = nameExtended

            Return _information
        End Get
    End Property

    Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
        Get
            Return _capabilities
        End Get
    End Property

    Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
        Get
            If _settingsEditor Is Nothing Then
                _settingsEditor = New Forms.Editors.SettingsEditor(Me)
            End If

            Return _settingsEditor
        End Get
    End Property

    Public Function Initialize(app As App, host As PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As PluginInitializationResult Implements FW.AppFramework.Plugins.IPlugin.Initialize
        Me.Host = host

        ' The argument is typed Object and is assigned late-bound, replacing the default from the
        ' field initializer.
        _settings = settings

        Return PluginInitializationResult.OK
    End Function

    Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
        ' With neither option in effect, an extensionless item would have no directory to go to,
        ' so the profile is rejected before any processing starts.
        If _settings.IgnoreExtensionlessItems = False AndAlso _settings.CatchAllDirectory.IsEmpty Then
            Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "Ignore Extensionless Items isn't enabled and the Catch-All directory is empty.")
        End If

        Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.OK)
    End Function

    Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
        Me.Profile = profile
    End Sub

    Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing
    End Sub

    Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished
    End Sub

    Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process
        'get extension
        Dim newDirectory As String = If(_settings.IncludeFullStop, item.OldFile.Extension, item.OldFile.Extension.TrimStart("."))

        If newDirectory.IsEmpty Then
            ' Extensionless items are left unprocessed when they are to be ignored or when no
            ' catch-all name exists; otherwise they go to the catch-all directory.
            If _settings.IgnoreExtensionlessItems OrElse _settings.CatchAllDirectory.IsEmpty Then
                item.IsProcessed = False
                Return
            Else
                newDirectory = _settings.CatchAllDirectory
                'just let it flow down and hit the truth step before final update
            End If
        End If

        ' Past the block above, newDirectory is never empty. ChangeExtension with Nothing turns
        ' "a.b.txt" into "a.b" and leaves a name with no full stop unchanged.
        If _settings.RemoveExtensionFromProcessedItems AndAlso newDirectory.IsNotEmpty Then
            item.NewFile.FileName = System.IO.Path.ChangeExtension(item.NewFile.FileName, Nothing) 'it just seemed to be better to deal with the filename here as a personal preference thing. with the exception people have changed filenames in the rename step
        End If

        ' Path becomes just the bare directory name and replaces whatever path the item had
        ' before.
        item.NewFile.Path = newDirectory
        item.IsProcessed = True
    End Sub

    Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose
    End Sub

    Private Function Perform(Optional data As Object = Nothing) As PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
        ' Direct invocation isn't supported; this plugin only acts through Process.
        Return PerformResult.Unimplemented
    End Function

    Sub ShuttingDown(sender As Object, e As EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown
    End Sub
End Class
