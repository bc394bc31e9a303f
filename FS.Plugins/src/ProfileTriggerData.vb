Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FS.Plugins.Interfaces
Imports Newtonsoft.Json

''' <summary>
''' The debugger shows only the guid, because the trigger itself may be absent after loading.
''' </summary>
<XmlType("FS.Plugins.ProfileTriggerData")>
<DebuggerDisplay("{TriggerGuid}")>
Public Class ProfileTriggerData

  Private _trigger As ITrigger
  ''' <summary>
  ''' The guid is serialized through this private field because the public TriggerGuid is
  ''' read-only and JsonIgnore. Trigger is not saved, so after loading only this string identifies
  ''' the trigger.
  ''' </summary>
  <JsonProperty>
  Private _triggerGuid As String = ""
  Private _TriggerSettings As TriggerSettings
  ''' <summary>
  ''' This back-reference to the owning profile is not serialized, so it stays Nothing until code
  ''' in this assembly sets it.
  ''' </summary>
  <JsonIgnore>
  <XmlIgnore>
  Public _profile As Profile

  ''' <summary>
  ''' Assigning through the property also records the trigger's guid.
  ''' </summary>
  Sub New(iTrigger As ITrigger)
    Me.Trigger = iTrigger
  End Sub

  Sub New(existingProfileTriggerData As ProfileTriggerData)
    ' This creates new default instances of the same runtime types, so no values from the source
    ' are copied. The source Trigger and its Settings must be non-Nothing, and both types need
    ' public parameterless constructors. IsEnabled returns to True.
    Me.Trigger = CType(Activator.CreateInstance(existingProfileTriggerData.Trigger.GetType), ITrigger)
    Me.TriggerSettings = CType(Activator.CreateInstance(existingProfileTriggerData.Trigger.Settings.GetType), TriggerSettings)
  End Sub

  ''' <summary>
  ''' Needed for serialization.
  ''' </summary>
  Public Sub New()

  End Sub

  <Category("")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue(GetType(ITrigger), Nothing)>
  <JsonIgnore>
  <XmlIgnore>
  Public Property Trigger As ITrigger
    Get
      Return Me._trigger
    End Get

    Set(value As ITrigger)

      Me._trigger = value

      ' Clearing the trigger sets the guid to Nothing, not to "", so TriggerGuid can return
      ' Nothing despite DefaultValue("").
      If Me._trigger Is Nothing Then
        Me._triggerGuid = Nothing
      Else
        Me._triggerGuid = Me._trigger.Information.Guid
      End If

    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue("")>
  <JsonIgnore>
  Public ReadOnly Property TriggerGuid As String
    Get
      Return Me._triggerGuid
    End Get
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  <JsonProperty(TypeNameHandling:=TypeNameHandling.Auto)>
  Public Property TriggerSettings As TriggerSettings
    Get
      Return Me._TriggerSettings
    End Get
    Set(value As TriggerSettings)
      Me._TriggerSettings = value
    End Set
  End Property
  ''' <summary>
  ''' By the ShouldSerialize naming pattern, TriggerSettings is left out of the output when it is
  ''' Nothing.
  ''' </summary>
  Public Function ShouldSerializeTriggerSettings() As Boolean
    Return TriggerSettings IsNot Nothing
  End Function

  ''' <summary>
  ''' Gets the Profile that owns the TriggerData.
  ''' </summary>
  ''' <value>A reference to the Profile.</value>
  <JsonIgnore>
  <XmlIgnore>
  Public ReadOnly Property Profile As Profile
    Get
      Return Me._profile
    End Get
  End Property

  ''' <summary>
  ''' Determines whether the Trigger is enabled. Default: True
  ''' </summary>
  <Category("")>
  <Description("Determines whether the Trigger is enabled. Default: True")>
  <Browsable(True)>
  <DefaultValue(True)>
  Public Property IsEnabled As Boolean = True

  ''' <summary>
  ''' This is runtime state only and is not saved, so loaded data always starts with False.
  ''' </summary>
  <JsonIgnore>
  <XmlIgnore>
  Public Property IsRunning As Boolean

  ''' <summary>
  ''' Supported States for the ProfileTriggerData.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.ProfileTriggerData.States")>
  Public Enum States

    ''' <summary>
    ''' The ProfileTriggerData is disabled.
    ''' </summary>
    Disabled = 0
    ''' <summary>
    ''' The ProfileTriggerData is enabled.
    ''' </summary>
    Enabled = 1

  End Enum

  ''' <summary>
  ''' Reasons why the State of a ProfileTriggerData could be set to disabled or enabled.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.ProfileTriggerData.StateReasons")>
  Public Enum StateReasons

    ''' <summary>
    ''' The state has changed for an unknown reason. Probably due to a property change.
    ''' </summary>
    Unknown = 0
    ''' <summary>
    ''' The state was changed by the User editing the TriggerData from the Trigger Editor.
    ''' </summary>
    UserTriggerEditor

    ''' <summary>
    ''' The TriggerData was disabled.
    ''' </summary>
    TriggerDisabled
    ''' <summary>
    ''' All TriggerData were disabled.
    ''' </summary>
    TriggersDisabled
    ''' <summary>
    ''' The TriggerData was enabled.
    ''' </summary>
    TriggerEnabled
    ''' <summary>
    ''' All TriggerData were enabled.
    ''' </summary>
    TriggersEnabled
    ''' <summary>
    ''' The State changed because of a TriggerSettings change.
    ''' </summary>
    TriggerSettingsChanged

  End Enum

End Class
