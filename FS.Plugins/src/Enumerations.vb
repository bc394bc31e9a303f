' Declares the enumerations shared across the plugin library, each tagged with a fixed XmlType
' name so XML serialization keeps a stable, namespace-qualified type name. Members without an
' explicit value are numbered one past the previous member, so member order matters wherever a
' value is stored or cast as an integer.
#Region " Imports "

Imports System.ComponentModel
Imports System.Xml.Serialization

#End Region

#Region " Fields "

<XmlType("FS.Plugins.Fields")>
Public Enum Fields
  ''' <summary>
  ''' Fields counts up from None = 0, so OldPathFilenameExtension is 1 and FileDateModified is 15;
  ''' inserting a member shifts every later number.
  ''' </summary>
  None = 0
  OldPathFilenameExtension
  OldPath
  OldFilenameExtension
  OldFilename
  OldExtension
  NewPathFilenameExtension
  NewPath
  NewFilenameExtension
  NewFilename
  NewExtension
  FileSize
  FileAttributes
  FileDateAccessed
  FileDateCreated
  FileDateModified
End Enum

#End Region

#Region " PluginTypes "

<XmlType("FS.Plugins.PluginType")>
Public Enum PluginType
  ''' <summary>
  ''' Method is 0, which makes it the value an unset PluginType field holds.
  ''' </summary>
  Method = 0
  Modifier
  Background
  Trigger
End Enum

#End Region

#Region "ProcessingModes"

<XmlType("FS.Plugins.ProcessingModes")>
Public Enum ProcessingModes
  None = 0
  Stream
  Stage
End Enum

#End Region

#Region "DirectoryCreation"

<EditorBrowsable(EditorBrowsableState.Advanced)>
<XmlType("FS.Plugins.DirectoryCreation")>
Public Enum DirectoryCreation
  NotApplicable = 0
  Created
  AlreadyExists
  [Error]
End Enum

#End Region

#Region " Automation "

Namespace Automation

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Automation.AutomationStates")>
  Public Enum AutomationStates
    ''' <summary>
    ''' With no explicit values, None is 0 and so is the default state.
    ''' </summary>
    None
    Running
    Completed
    Failed
  End Enum

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Automation.AutomationResults")>
  Public Enum AutomationResults
    Success
    SoftFail
    HardFail
  End Enum

End Namespace

#End Region

#Region "  FilterFields "

Namespace Enumerations
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Enumerations.FilterFields")>
  Public Enum FilterFields
    OldPathAndFilename
    NewPathAndFilename
  End Enum
End Namespace

#End Region

#Region " Panels "

Namespace Enumerations

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Enumerations.Panels")>
  Public Enum Panels
    Introduction
    SourceItems
    Destination
    Options
    ReviewSettings
    Processing
    Results
  End Enum

End Namespace

#End Region

#Region " Results "

Namespace Enumerations

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Enumerations.Results")>
  Public Enum Results
    OK
    [Error]
    Skipped
  End Enum

End Namespace

#End Region

#Region "  SievingStartedSource "

Namespace Enumerations
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Enumerations.SievingStartedSources")>
  Public Enum SievingStartedSources

    Unknown
    User
    Trigger
    CommandLine

  End Enum
End Namespace

#End Region

#Region "  Trilean "

Namespace Enumerations
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Enumerations.Trilean")>
  Public Enum Trilean
    ''' <summary>
    ''' True comes first, so it is 0 and is the value an unset Trilean holds, not Default (2); the
    ''' brackets let keywords serve as member names.
    ''' </summary>
    [True]
    [False]
    [Default]
  End Enum
End Namespace

#End Region
