' Extends the framework's base plugin interface with profile-scoped hooks, per-item processing,
' validation, and read-only access to capabilities, settings, a settings editor and descriptive
' information.
#Region " Imports "

Imports System.ComponentModel
Imports System.Xml.Serialization

Imports FS.Plugins.Forms.Editors
Imports FS.Plugins.ProfileTriggerData

Imports FW.AppFramework
Imports FW.AppFramework.Plugins

#End Region

Namespace Interfaces

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Interfaces.IPlugin")>
  Public Interface IPlugin
    Inherits FW.AppFramework.Plugins.IPlugin

    Sub Starting(ByVal profile As Profile)

    ''' <summary>
    ''' Receives one item with its source item, while the surrounding hooks receive a whole Profile.
    ''' </summary>
    Sub Process(sourceItem As SourceItem, item As Item)

    Sub Finishing(ByVal profile As Profile)

		Sub Finished(ByVal profile As Profile)

    Function Validate(ByVal profile As Profile) As ValidateResult

    ReadOnly Property Capabilities() As Capabilities

    ReadOnly Property Settings() As Object

    ReadOnly Property SettingsEditor() As SettingsEditor

    ReadOnly Property Information() As Information

  End Interface

End Namespace
