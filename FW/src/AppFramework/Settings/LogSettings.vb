' Holds logging switches and a cap on how many log files are kept, along with two routines that
' prune *.log files from the parent App's logs folder. Both list the folder through GetFilesFast
' and return only the number of deletions that report success. CleanLogFiles reads the cap through
' Parent.Settings.Logging, not from this instance's MaximumLogFiles property.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace AppFramework.Settings

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <JsonObject(MemberSerialization.OptIn)>
  <XmlType("VellaZa.Framework.AppFramework.Settings.LogSettings")>
  Partial Public Class LogSettings
    ' ReSharper disable InconsistentNaming
    <XmlIgnore()> Friend _parent As App
    ' ReSharper enable InconsistentNaming

    Public Sub New(app As App)
      _parent = app
    End Sub

    <XmlIgnore()> Public ReadOnly Property Parent() As App
      Get
        Return _parent
      End Get
    End Property

    <XmlIgnore()> <DefaultValue(True)> <Category("Behavior")> <Browsable(True)> <Description("")>
    Public Property EnableLogging() As Boolean = True

    <XmlIgnore()> <DefaultValue(True)> <Category("Behavior")> <Browsable(True)>
    <Description("Determines whether the user can manually save the log file out to disk or clipboard via the logging form.")>
    Public Property EnableUserSaving() As Boolean = True

    <XmlIgnore()> <DefaultValue(10)> <Category("Behavior")> <Browsable(True)>
    <Description("Determines the maximum number of log files that are maintained across multiple sessions.")>
    Public Property MaximumLogFiles() As Int32 = 10

  End Class

  Partial Public Class LogSettings
    ''' <summary>
    ''' Deletes every *.log file found and returns how many deletions succeeded, or 0 when none are
    ''' listed.
    ''' </summary>
    Public Function CleanAllLogFiles() As Int32
      Dim fileItems As IO.Directory.FileItems = IO.Directory.GetFilesFast(Parent.Locations.Path.Logs, "*.log", 0, 1, -1)
      If fileItems.IsNotEmpty = False Then Return 0
      Dim deleted As Int32 = 0
      For Each fileItem As IO.Directory.FileItems.FileItem In fileItems.Items
        If fileItem.PathAndFilename.DeleteFromDisk(False).Item1 Then deleted += 1
      Next
      Return deleted
    End Function

    Public Function CleanLogFiles() As Int32
      Dim fileItems As IO.Directory.FileItems = IO.Directory.GetFilesFast(Parent.Locations.Path.Logs, "*.log", 0, 1, -1)
      If fileItems.IsEmpty Then Return 0
      Dim keep, toDelete As New List(Of IO.Directory.FileItems.FileItem)
      ' The list is sorted by creation time, and the first entries in that order are kept. For
      ' example, 15 files with a cap of 10 keeps items 0 through 9 and deletes items 10 through
      ' 14.
      fileItems.Sort(IO.Directory.FileItems.SortMode.FileCreated, True)
      ' A cap of zero or less keeps every file and deletes nothing.
      If Parent.Settings.Logging.MaximumLogFiles <= 0 Then
        keep.AddRange(fileItems.Items)
      Else
        ' Min keeps GetRange in bounds when there are fewer files than the cap. For example, 4
        ' files with a cap of 10 gives max 4 and an empty delete range.
        Dim max As Int32 = System.Math.Min(Parent.Settings.Logging.MaximumLogFiles, fileItems.Items.Count)
        keep.AddRange(fileItems.Items.GetRange(0, max))
        toDelete.AddRange(fileItems.Items.GetRange(max, fileItems.Items.Count - max))
      End If
      Dim deleted As Int32 = 0
      For Each fileItem As IO.Directory.FileItems.FileItem In toDelete
        If fileItem.PathAndFilename.DeleteFromDisk(False).Item1 Then deleted += 1
      Next
      Return deleted
    End Function
  End Class

End Namespace
