Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' Describes the capabilities of the Trigger.
''' </summary>
<XmlType("FS.Plugins.TriggerCapabilities")>
<EditorBrowsable(EditorBrowsableState.Advanced)>
Public Class TriggerCapabilities

  ''' <summary>
  ''' The initializer and DefaultValue say None, but the two-parameter constructor defaults to
  ''' CustomEditor. The result depends on which overload runs.
  ''' </summary>
  <DefaultValue(GetType(TriggerSettingsEditors), "None")>
  <Browsable(False)>
  Public ReadOnly Property SettingsEditor As TriggerSettingsEditors = TriggerCapabilities.TriggerSettingsEditors.None

  ''' <summary>
  ''' Because it is read-only, only constructors can set this value.
  ''' </summary>
  <DefaultValue(True)>
  <Browsable(False)>
  Public ReadOnly Property CanValidate As Boolean = True

  ''' <summary>
  ''' Constructor that takes settings for all capabilities.
  ''' </summary>
  Sub New(Optional canValidate As Boolean = True, Optional settingsEditor As TriggerSettingsEditors = TriggerSettingsEditors.CustomEditor)

    ' A one-argument call resolves to the single-parameter overload, which leaves SettingsEditor
    ' at None. This overload runs only when settingsEditor is passed.
    Me.CanValidate = canValidate
    Me.SettingsEditor = settingsEditor

  End Sub

  ''' <summary>
  ''' Constructor that takes optional settings for capabilities.
  ''' </summary>
  ''' <param name="canValidate">Optional. Determines whether the AutomationPrepared Action can run the Trigger when only validation is required. Default: True</param>
  Sub New(Optional canValidate As Boolean = True)

    Me.CanValidate = canValidate

  End Sub

  ''' <summary>
  ''' This constructor keeps both defaults: CanValidate is True and SettingsEditor is None.
  ''' </summary>
  Sub New()

  End Sub

  ''' <summary>
  ''' Supported Trigger setting editors.
  ''' </summary>
  <XmlType("FS.Plugins.TriggerCapabilities.TriggerSettingsEditors")>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Enum TriggerSettingsEditors

    ''' <summary>
    ''' The Trigger doesn't support a Settings editor.
    ''' </summary>
    None

    ''' <summary>
    ''' The Trigger uses the PropertyGrid used in the Trigger editor.
    ''' </summary>
    PropertyGrid

    ''' <summary>
    ''' The Trigger uses a custom editor.
    ''' </summary>
    CustomEditor

  End Enum

End Class
