Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Extension: the target folder is the file's extension; extensionless files are ignored
  ''' or sent to the catch-all folder.
  ''' </summary>
  Public Class ExtensionTests
    Implements IDisposable

    Private ReadOnly _source As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fs_ext_" & Guid.NewGuid.ToString("N"))).FullName

    Private Function MakeFile(name As String) As String
      Dim file As String = Path.Combine(_source, name)
      System.IO.File.WriteAllText(file, name)
      Return file
    End Function

    <Fact>
    Public Sub SortsEachFileIntoAFolderNamedAfterItsExtension()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      Dim items = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFile("report.txt"), MakeFile("photo.JPG"))

      Assert.Equal({"txt", "JPG"}, items.Select(Function(i) i.NewFile.Path))
      Assert.Equal({"report.txt", "photo.JPG"}, items.Select(Function(i) i.NewFile.FileName))
      Assert.All(items, Sub(i) Assert.True(i.IsProcessed))
    End Sub

    <Fact>
    Public Sub IncludesTheFullStopAndRemovesTheExtensionWhenSet()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      plugin.Settings.IncludeFullStop = True
      plugin.Settings.RemoveExtensionFromProcessedItems = True
      Dim item = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFile("report.txt")).Single

      Assert.Equal(".txt", item.NewFile.Path)
      Assert.Equal("report", item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub ExtensionlessFilesGoToTheCatchAllOrAreIgnored()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      Dim item = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFile("README")).Single
      Assert.True(item.IsProcessed)
      Assert.Equal("_noext", item.NewFile.Path)

      plugin.Settings.IgnoreExtensionlessItems = True
      item = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFile("LICENSE")).Single
      Assert.False(item.IsProcessed)
    End Sub

    <Fact>
    Public Sub AnEmptyCatchAllIsInvalidUnlessExtensionlessFilesAreIgnored()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      plugin.Settings.CatchAllDirectory = ""
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)

      plugin.Settings.IgnoreExtensionlessItems = True
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)
    End Sub

    <Fact>
    Public Sub TheEditorEnablesTheCatchAllOnlyForExtensionlessFilesAndItsEditsAreUsedByTheNextRun()
      Dim plugin = PluginRun.Fresh("Method.Extension")
      plugin.Settings.IgnoreExtensionlessItems = True
      ' The editor lives on the program's UI thread, in its Methods window.
      TestApp.OnUi(Sub()
                     Dim editor = ShowEditor(plugin)
                     Assert.True(EditorControl(Of CheckBox)(editor, "chkIgnoreExtensionless").Checked)
                     Assert.False(EditorControl(Of TextBox)(editor, "txtCatchAllDirectory").Enabled)

                     EditorControl(Of CheckBox)(editor, "chkIgnoreExtensionless").Checked = False
                     Assert.True(EditorControl(Of TextBox)(editor, "txtCatchAllDirectory").Enabled)
                     EditorControl(Of TextBox)(editor, "txtCatchAllDirectory").Text = "misc"
                     EditorControl(Of CheckBox)(editor, "chkIncludeFullStop").Checked = True
                     ReleaseEditor(editor)
                   End Sub)

      Dim items = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFile("README"), MakeFile("a.txt"))
      Assert.Equal({"misc", ".txt"}, items.Select(Function(i) i.NewFile.Path))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Directory.Delete(_source, True)
    End Sub

  End Class

End Namespace
