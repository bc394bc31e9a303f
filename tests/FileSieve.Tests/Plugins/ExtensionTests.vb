Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Extension: the target folder is the file's extension; extensionless files are ignored
  ''' or sent to the catch-all folder.
  ''' </summary>
  Public Class ExtensionTests
    Inherits SourceFolderTests

    <Fact>
    Public Sub SortsEachFileIntoAFolderNamedAfterItsExtension()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      ' The folder is the extension without its dot and in its original case, so "photo.JPG" goes
      ' to "JPG". File names are unchanged by default.
      Dim items = Run(plugin, MakeFiles("report.txt", "photo.JPG"))

      Assert.Equal({"txt", "JPG"}, items.Select(Function(i) i.NewFile.Path))
      Assert.Equal({"report.txt", "photo.JPG"}, items.Select(Function(i) i.NewFile.FileName))
      Assert.All(items, Sub(i) Assert.True(i.IsProcessed))
    End Sub

    <Fact>
    Public Sub IncludesTheFullStopAndRemovesTheExtensionWhenSet()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      plugin.Settings.IncludeFullStop = True
      plugin.Settings.RemoveExtensionFromProcessedItems = True
      Dim item = RunFile(plugin, "report.txt")

      ' With both options set, "report.txt" goes to ".txt" and is renamed "report".
      Assert.Equal(".txt", item.NewFile.Path)
      Assert.Equal("report", item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub ExtensionlessFilesGoToTheCatchAllOrAreIgnored()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      Dim item = RunFile(plugin, "README")
      Assert.True(item.IsProcessed)
      ' A file without an extension goes to the default catch-all "_noext" rather than being
      ' skipped.
      Assert.Equal("_noext", item.NewFile.Path)

      plugin.Settings.IgnoreExtensionlessItems = True
      item = RunFile(plugin, "LICENSE")
      ' Once extensionless files are ignored, "LICENSE" is left unprocessed.
      Assert.False(item.IsProcessed)
    End Sub

    <Fact>
    Public Sub AnEmptyCatchAllIsInvalidUnlessExtensionlessFilesAreIgnored()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      plugin.Settings.CatchAllDirectory = ""
      ' An empty catch-all is an Error only while extensionless files would be sent to it.
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)

      plugin.Settings.IgnoreExtensionlessItems = True
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)
    End Sub

    <Fact>
    Public Sub TheEditorEnablesTheCatchAllOnlyForExtensionlessFilesAndItsEditsAreUsedByTheNextRun()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      plugin.Settings.IgnoreExtensionlessItems = True
      EditInMethodsWindow(plugin, Sub(editor)
                                    Assert.True(EditorControl(Of CheckBox)(editor, "chkIgnoreExtensionless").Checked)
                                    ' The catch-all box is disabled while extensionless files are
                                    ' ignored, and unchecking the option enables it.
                                    Assert.False(EditorControl(Of TextBox)(editor, "txtCatchAllDirectory").Enabled)

                                    EditorControl(Of CheckBox)(editor, "chkIgnoreExtensionless").Checked = False
                                    Assert.True(EditorControl(Of TextBox)(editor, "txtCatchAllDirectory").Enabled)
                                    EditorControl(Of TextBox)(editor, "txtCatchAllDirectory").Text = "misc"
                                    EditorControl(Of CheckBox)(editor, "chkIncludeFullStop").Checked = True
                                  End Sub)

      Dim items = Run(plugin, MakeFiles("README", "a.txt"))
      ' The edits survive the editor closing: README goes to the new catch-all "misc", and "a.txt"
      ' keeps its dot because Include Full Stop was checked.
      Assert.Equal({"misc", ".txt"}, items.Select(Function(i) i.NewFile.Path))
    End Sub

  End Class

End Namespace
