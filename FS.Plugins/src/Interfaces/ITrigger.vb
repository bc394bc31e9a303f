' Declares the contract for a trigger: it is initialized with the app, the host callbacks, its
' owning ProfileTriggerData container and optional data, then asked to change state for a profile,
' validate itself, and expose its settings, capabilities and editor.
#Region " Imports "

Imports System.ComponentModel
Imports System.Xml.Serialization

Imports FS.Plugins.Forms.Editors

Imports FW.AppFramework

#End Region

Namespace Interfaces

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Interfaces.ITrigger")>
  Public Interface ITrigger

    ReadOnly Property Information() As TriggerInformation

    ReadOnly Property Settings() As TriggerSettings

    Sub Initialize(app As App, host As IHost,
                   container As ProfileTriggerData,
                   Optional data As Object = Nothing)

    Function SetState(profile As Profile, state As ProfileTriggerData.States,
                      reason As ProfileTriggerData.StateReasons) As Boolean

    ReadOnly Property Capabilities As TriggerCapabilities

    Function Validate(profile As Profile) As ValidateResult

    ReadOnly Property SettingsEditor As TriggerSettingsEditor

  End Interface

End Namespace
