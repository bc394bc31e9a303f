' Rewrites the file-system attributes of each processed item according to nine tri-state settings,
' where each attribute is set, cleared or left alone. Initialize stores the shared host and takes
' over the settings object, and Starting records the run's profile. Process then starts from the
' old file's attribute mask for each item, applies every setting that is not Ignore, and writes
' the result to the new file. Reading Information rebuilds the extended name from the settings
' summary, Validate warns when every setting is Ignore, and SettingsEditor builds one editor bound
' to this instance and reuses it.
Imports FS.Plugins
Imports FS.Plugins.Interfaces

Imports Modifier.Attributes.Forms.Editors
Imports FW.AppFramework.Plugins
Imports FW.ExtensionMethods

Imports System.ComponentModel
Imports System.IO

''' <summary>
''' The identifier, name and summary here repeat those given to the Information object below, so a
''' change to one should be made to both.
''' </summary>
<PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, PluginEditor.CustomEditor, "3AED15B0-8B9F-40C3-9739-5F9A8A9D3C63", "Attributes", "1.8.0.0", "Modify the file-system attributes of files.", "", "Metadata", GetType(Settings), "Jane Doe", "https://product.example/", True, True, False)>
Public Class Plugin
 Implements FS.Plugins.Interfaces.IPlugin

#Region "Private Fields"

 ''' <summary>
 ''' Shared, so every instance of this class sees the host passed to the most recent Initialize
 ''' call.
 ''' </summary>
 Friend Shared Property Host As PluginHost
 ''' <summary>
 ''' Holds the profile handed to Starting and stays Nothing until that call.
 ''' </summary>
 Friend Property Profile As Profile

#End Region

#Region "Instance"

 ''' <summary>
 ''' Built once per instance, but its NameExtended is overwritten on every read of the Information
 ''' property.
 ''' </summary>
 Friend Property _information As New Information("Attributes", New Version(1,8,0,0), "3AED15B0-8B9F-40C3-9739-5F9A8A9D3C63", FS.Plugins.PluginType.Modifier, "Metadata", "Jane Doe") With
  {
   .Summary = "Modify the file-system attributes of files.",
   .AuthorEmail = "author@example.com",
   .Website = "https://author.example/",
   .Documentation = "https://product.example/documentation/modifier/attributes",
   .Logo16 = My.Resources.Resources.text_list_bullets
  }
 Friend Property _capabilities As New Capabilities
 Public Property _settings As New Settings
 ''' <summary>
 ''' Stays Nothing until the SettingsEditor property is first read.
 ''' </summary>
 Friend Property _settingsEditor As SettingsEditor

#End Region

#Region "Interface : IPluginInstance"

 Public Function Initialize(app As FW.AppFramework.App, host As PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize
  Plugin.Host = host
  ' DirectCast throws InvalidCastException if another type is passed, and an omitted argument
  ' replaces the default instance with Nothing, which Information, Validate and Process all
  ' dereference.
  _settings = DirectCast(settings, Settings)
  Return FW.AppFramework.Plugins.PluginInitializationResult.OK
 End Function

#End Region

#Region "Interface : IPlugin"

#Region "Properties"

 Public ReadOnly Property Information As Information Implements FS.Plugins.Interfaces.IPlugin.Information
  Get
   ' Update the name to include an concise textual representation of the
   ' settings values. Ended up considering alternatives but reckon adding
   ' this should hopefully be good enough.
   Dim settingsString As String = _settings.GetAsSummary

   ' Very basic way to "collapse" settings into Information.NameExtended.
   ' Doing so avoids needing to check if the individual settings meet their
   ' respective conditions every time access is required.
   _information.NameExtended = If(settingsString.IsNotEmpty, $"{_information.Name} ({settingsString})", $"{_information.Name}")

   ' With Archive and Hidden Checked, NameExtended becomes the name followed by " (Archive,
   ' Hidden)". With nothing Checked it is the bare name, even when some settings are Unchecked.
   Return _information
  End Get
 End Property

 Public ReadOnly Property Capabilities As Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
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
   ' This object instance is persisted at the form-level for the plug-ins
   ' master form throughout the applications life-time to mirror the plug-ins
   ' state in the Plug-ins model
   If _settingsEditor Is Nothing Then
    ' Passes Me so the editor works on this instance's settings.
    _settingsEditor = New SettingsEditor(Me)
   End If
   Return _settingsEditor
  End Get
 End Property

 ''' <summary>
 ''' Unchecked counts as active here because Process clears that bit, so only Checked-or-Unchecked
 ''' versus all-Ignore decides the warning.
 ''' </summary>
 Function Validate(profile As Profile) As ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
  ' Modifier doesn't do anything if all attributes are set to Ignore
  If _settings.AreAllAttributeUnset Then
   Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "All attributes are set to Ignore; modifier is effectively redundant.")
  End If

  Return ValidateResult.OK
 End Function

#End Region

#Region "Methods"

 Sub Starting(profile As Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
  Me.Profile = profile
 End Sub

 Sub Process(sourceItem As SourceItem, item As Item) Implements FS.Plugins.Interfaces.IPlugin.Process

  ' Items not flagged as processed keep whatever attributes the new file already has.
  If item.IsProcessed Then

   ' Set the new item attributes based on settings
   Dim newAttributes As FileAttributes = item.OldFile.Attributes

   ' Each block leaves the bit alone on Ignore, ORs it in on Checked, or masks it out on
   ' Unchecked. For example, ReadOnly|Archive with Archive Unchecked and ReadOnly Ignore yields
   ' ReadOnly.
   If _settings.Archive <> Modifier.Attributes.Settings.Attribute.Ignore Then
    newAttributes = If(_settings.Archive = Modifier.Attributes.Settings.Attribute.Checked, newAttributes Or FileAttributes.Archive, newAttributes And Not FileAttributes.Archive)
   End If

   If _settings.Compressed <> Modifier.Attributes.Settings.Attribute.Ignore Then
    newAttributes = If(_settings.Compressed = Modifier.Attributes.Settings.Attribute.Checked, newAttributes Or FileAttributes.Compressed, newAttributes And Not FileAttributes.Compressed)
   End If

   If _settings.Encrypted <> Modifier.Attributes.Settings.Attribute.Ignore Then
    newAttributes = If(_settings.Encrypted = Modifier.Attributes.Settings.Attribute.Checked, newAttributes Or FileAttributes.Encrypted, newAttributes And Not FileAttributes.Encrypted)
   End If

   If _settings.Hidden <> Modifier.Attributes.Settings.Attribute.Ignore Then
    newAttributes = If(_settings.Hidden = Modifier.Attributes.Settings.Attribute.Checked, newAttributes Or FileAttributes.Hidden, newAttributes And Not FileAttributes.Hidden)
   End If

   If _settings.Indexed <> Modifier.Attributes.Settings.Attribute.Ignore Then
    ' Inverted on purpose: the flag is NotContentIndexed, so Checked clears that bit and Unchecked
    ' sets it.
    newAttributes = If(_settings.Indexed = Modifier.Attributes.Settings.Attribute.Checked, newAttributes And Not FileAttributes.NotContentIndexed, newAttributes Or FileAttributes.NotContentIndexed)
   End If

   If _settings.Offline <> Modifier.Attributes.Settings.Attribute.Ignore Then
    newAttributes = If(_settings.Offline = Modifier.Attributes.Settings.Attribute.Checked, newAttributes Or FileAttributes.Offline, newAttributes And Not FileAttributes.Offline)
   End If

   If _settings.IsReadOnly <> Modifier.Attributes.Settings.Attribute.Ignore Then
    newAttributes = If(_settings.IsReadOnly = Modifier.Attributes.Settings.Attribute.Checked, newAttributes Or FileAttributes.ReadOnly, newAttributes And Not FileAttributes.ReadOnly)
   End If

   If _settings.System <> Modifier.Attributes.Settings.Attribute.Ignore Then
    newAttributes = If(_settings.System = Modifier.Attributes.Settings.Attribute.Checked, newAttributes Or FileAttributes.System, newAttributes And Not FileAttributes.System)
   End If

   If _settings.Temporary <> Modifier.Attributes.Settings.Attribute.Ignore Then
    newAttributes = If(_settings.Temporary = Modifier.Attributes.Settings.Attribute.Checked, newAttributes Or FileAttributes.Temporary, newAttributes And Not FileAttributes.Temporary)
   End If

   ' The combined mask is assigned once, after all nine settings are applied, so the order of the
   ' blocks does not matter.
   item.NewFile.Attributes = newAttributes

  End If
 End Sub

 ''' <summary>
 ''' No end-of-run work is done, since Process assigns each item's attributes as it goes.
 ''' </summary>
 Sub Finishing(profile As Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing

 End Sub

 Sub Finished(profile As Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished

 End Sub

#End Region

#End Region

#Region "Interface : IDisposable"

 Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose

 End Sub

#End Region

#Region "Interface : Framework.AppFramework.Plugins.IPlugin"

 ''' <summary>
 ''' This plugin does its work through Process, so this entry point reports Unimplemented.
 ''' </summary>
 Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
  Return FW.AppFramework.Plugins.PerformResult.Unimplemented
 End Function

#End Region

#Region "Delegate events for this instance"

 Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FS.Plugins.Interfaces.IPlugin.ShuttingDown

 End Sub

#End Region

End Class
