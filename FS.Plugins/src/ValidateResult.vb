' Carries a validation status and an optional message, as returned by the plugin and trigger
' Validate methods, with shared OK, Unknown and Unsupported instances for the common cases that
' have no message.
#Region " Imports "

Imports System.ComponentModel
Imports System.Xml.Serialization

Imports FW.ExtensionMethods

#End Region

<EditorBrowsable(EditorBrowsableState.Advanced)>
<XmlType("FS.Plugins.ValidateResult")>
Public Class ValidateResult

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.ValidateResult.ValidateStatuses")>
  Public Enum ValidateStatuses
    Unknown = 0
    Unsupported
    OK
    Warning
    Failed
    [Error]
  End Enum

  Public Sub New(status As ValidateStatuses, message As String)
    _Status = status
    _Message = message
  End Sub

  Public Sub New(status As ValidateStatuses)
    _Status = status
  End Sub

  ''' <summary>
  ''' Leaves Status at Unknown and Message empty through the property initializers.
  ''' </summary>
  Public Sub New()
    ' Do not remove.  I'm uncertain if 3rd party
    ' plugins create ValidateResults.
  End Sub

  Public Shared OK As New ValidateResult(ValidateStatuses.OK)
  Public Shared Unknown As New ValidateResult(ValidateStatuses.Unknown)
  Public Shared Unsupported As New ValidateResult(ValidateStatuses.Unsupported)

  <Browsable(False)>
  <DefaultValue(GetType(ValidateStatuses), "Unknown")>
  Public ReadOnly Property Status As ValidateStatuses = ValidateStatuses.Unknown

  <Browsable(False)>
  <DefaultValue("")>
  Public ReadOnly Property Message As String = ""

  ''' <summary>
  ''' Gives "Failed: text" when a message is set, and otherwise just the status name, such as "OK".
  ''' </summary>
  Public Overrides Function ToString() As String

    If Message.IsNotEmpty Then
      Return String.Format("{0}: {1}", Status.ToString, Message)
    End If

    Return Status.ToString

  End Function

End Class
