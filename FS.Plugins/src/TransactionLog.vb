Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' Provides a container for all Transactions for an Item.
''' </summary>
<XmlType("FS.Plugins.TransactionLog")>
Public Class TransactionLog

  ''' <summary>
  ''' Supported TransactionTypes.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.TransactionLog.TransactionType")>
  Public Enum TransactionType

    ''' <summary>
    ''' The type of file operation is unknown.
    ''' </summary>
    Unknown
    ''' <summary>
    ''' The type of file operation is a file copy.
    ''' </summary>
    Copy
    ''' <summary>
    ''' The type of file operation is a file move.
    ''' </summary>
    Move

    ''' <summary>
    ''' The type of file operation is a file deletion.
    ''' </summary>
    Delete

  End Enum

  ''' <summary>
  ''' Supported Transaction results.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("Plugins.TransactionLog.TransactionResult")>
  Public Enum TransactionResult

    ''' <summary>
    ''' The outcome of the Transaction is unknown. This is the default state if the Plugin has not updated the Value.
    ''' </summary>
    Unknown

    ''' <summary>
    ''' The Transaction completed successfully.
    ''' </summary>
    OK

    ''' <summary>
    ''' To be determined. Perhaps a warning in case a Field value was truncated.
    ''' </summary>
    Warning

    ''' <summary>
    ''' The Transaction failed and an Exception occurred that prevented the TransactionLog from completing successfully.
    ''' </summary>
    [Error]

  End Enum

  ''' <summary>
  ''' Each log starts with its own empty list, but the setter accepts Nothing.
  ''' </summary>
  <Category("Behavior")>
  <Description("The Transactions for the TransactionLog.")>
  <Browsable(True)>
  Public Property Transactions As New List(Of Transaction)

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <Browsable(False)>
  Public Function ShouldSerializeTransactions() As Boolean
    ' The list is omitted when it is Nothing or empty. Reading data without it leaves the
    ' initialized empty list.
    Return Me.Transactions IsNot Nothing AndAlso Me.Transactions.Count > 0
  End Function

#Region " Transaction Class "

  ''' <summary>
  ''' Each Transaction records one file operation together with its outcome.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.TransactionLog.Transaction")>
  Public Class Transaction

    ''' <summary>
    ''' The result stays Unknown until the plugin sets it. Json.NET writes enums as numbers by
    ''' default, so reordering TransactionResult members changes what saved values mean.
    ''' </summary>
    <Category("Behavior")>
    <Description("The result of the transaction. Default: Unknown")>
    <Browsable(True)>
    <DefaultValue(GetType(TransactionResult), "Unknown")>
    Public Property Result As TransactionResult = TransactionResult.Unknown

    <Category("Behavior")>
    <Description("The textual status of the Transaction.")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property Status As String = ""

    ''' <summary>
    ''' The same numeric-enum rule applies to TransactionType: Unknown=0, Copy=1, Move=2 and
    ''' Delete=3.
    ''' </summary>
    <Category("Behavior")>
    <Description("The type of file operation the Transaction represents. Default: Unknown")>
    <Browsable(True)>
    <DefaultValue(GetType(TransactionType), "Unknown")>
    Public Property Type As TransactionType = TransactionType.Unknown

    <Category("Behavior")>
    <Description("The source folder or file for the Transaction.")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property Source As String = ""

    ''' <summary>
    ''' For Delete there may be nothing to record here, so an empty Destination is valid.
    ''' </summary>
    <Category("Behavior")>
    <Description("The destination folder/file, folder, or file for the Transaction.")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property Destination As String = ""

  End Class

#End Region

End Class
