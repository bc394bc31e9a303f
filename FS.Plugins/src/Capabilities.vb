Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' Describes the capabilities of a Method or Modifier plugin.
''' </summary>
<XmlType("FS.Plugins.Capabilities")>
<EditorBrowsable(EditorBrowsableState.Advanced)>
Public Class Capabilities

  ''' <summary>
  ''' Determines whether the plugin can validate its settings (Validate). Default: True
  ''' </summary>
  <DefaultValue(True)>
  <Browsable(False)>
  Public ReadOnly Property CanValidate As Boolean = True

  ''' <summary>
  ''' How FS.Main feeds items to the plugin: Stream processes each item as it is found, Stage
  ''' gathers every item first. Default: Stream
  ''' </summary>
  <DefaultValue(GetType(ProcessingModes), "Stream")>
  <Browsable(False)>
  Public ReadOnly Property ProcessingMode As ProcessingModes = ProcessingModes.Stream

  ''' <summary>
  ''' The copy modes the plugin supports, as flags. Default: All
  ''' </summary>
  <DefaultValue(GetType(Profile.CopyModes), "All")>
  <Browsable(False)>
  Public ReadOnly Property SupportedCopyModes As Profile.CopyModes = Profile.CopyModes.All

  ''' <summary>
  ''' Constructor that takes settings for all capabilities.
  ''' </summary>
  Sub New(canValidate As Boolean, processingMode As ProcessingModes, supportedCopyModes As Profile.CopyModes)

    Me.CanValidate = canValidate
    Me.ProcessingMode = processingMode
    Me.SupportedCopyModes = supportedCopyModes

  End Sub

  ''' <summary>
  ''' Keeps the defaults: CanValidate True, Stream, every copy mode.
  ''' </summary>
  Sub New()

  End Sub

  ''' <summary>
  ''' The capabilities as one line of text, for the plugin details message.
  ''' </summary>
  Public Function AsString() As String

    Return String.Format("CanValidate: {0}, ProcessingMode: {1}, SupportedCopyModes: {2}", Me.CanValidate, Me.ProcessingMode, Me.SupportedCopyModes)

  End Function

End Class
