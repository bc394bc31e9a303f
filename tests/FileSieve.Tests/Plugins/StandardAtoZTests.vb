Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.StandardAtoZ: the folder is the name's first character, or the custom name (with
  ''' codes) of its character class; an ignored class is left unprocessed.
  ''' </summary>
  Public Class StandardAtoZTests
    Implements IDisposable

    Private ReadOnly _source As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fs_saz_" & Guid.NewGuid.ToString("N"))).FullName

    Private Function MakeFiles(ParamArray names As String()) As String()
      Return names.Select(Function(n)
                            Dim file As String = Path.Combine(_source, n)
                            System.IO.File.WriteAllText(file, n)
                            Return file
                          End Function).ToArray
    End Function

    <Fact>
    Public Sub FolderIsTheFirstCharacterAndDigitsGoToHash()
      Dim plugin = PluginRun.Fresh("Method.StandardAtoZ")
      Dim items = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFiles("apple.txt", "Zebra.txt", "7up.txt", "(draft).txt"))

      Assert.Equal({"a", "Z", "#", "("}, items.Select(Function(i) i.NewFile.Path))
      Assert.All(items, Sub(i) Assert.True(i.IsProcessed))
    End Sub

    <Fact>
    Public Sub ACustomClassNameTakesItsCodes()
      Dim plugin = PluginRun.Fresh("Method.StandardAtoZ")
      plugin.Settings.CustomLowercase = True
      plugin.Settings.CustomLowercaseName = "{1}\{fileext}\{filename}-{filesize}"
      plugin.Settings.CustomUppercase = True
      plugin.Settings.CustomUppercaseName = "Capitals"
      Dim items = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFiles("photo.jpg", "Zebra.txt"))

      Assert.Equal("p\jpg\photo-9", items(0).NewFile.Path)
      Assert.Equal("Capitals", items(1).NewFile.Path)
    End Sub

    <Fact>
    Public Sub AnIgnoredClassIsLeftUnprocessedWhateverItsCustomName()
      Dim plugin = PluginRun.Fresh("Method.StandardAtoZ")
      plugin.Settings.CustomNumberIgnore = True
      Dim item = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFiles("2024 report.txt")).Single

      Assert.False(item.IsProcessed)
      Assert.Equal("", item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub AnEnabledClassWithAnEmptyNameIsAWarning()
      Dim plugin = PluginRun.Fresh("Method.StandardAtoZ")
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)

      plugin.Settings.CustomSymbol = True
      plugin.Settings.CustomSymbolName = " "
      Dim result = plugin.Validate(Nothing)
      Assert.Equal(ValidateResult.ValidateStatuses.Warning, result.Status)
      Assert.Contains("Symbol", result.Message)
    End Sub

    <Fact>
    Public Sub TheEditorEnablesTheNamesOfTheCustomClassesAndItsEditsAreUsedByTheNextRun()
      Dim plugin = PluginRun.Fresh("Method.StandardAtoZ")
      plugin.Settings.CustomSymbol = True
      plugin.Settings.CustomSymbolName = "Sym"
      ' The editor lives on the program's UI thread, in its Methods window.
      TestApp.OnUi(Sub()
                     Dim editor = ShowEditor(plugin)
                     Assert.True(EditorControl(Of TextBox)(editor, "txtCustom_Symbol").Enabled)
                     Assert.Equal("Sym", EditorControl(Of TextBox)(editor, "txtCustom_Symbol").Text)
                     Assert.False(EditorControl(Of TextBox)(editor, "txtCustom_Lowercase").Enabled)

                     EditorControl(Of CheckBox)(editor, "chkCustom_Lowercase").Checked = True
                     Assert.True(EditorControl(Of TextBox)(editor, "txtCustom_Lowercase").Enabled)
                     EditorControl(Of TextBox)(editor, "txtCustom_Lowercase").Text = "small"
                     EditorControl(Of CheckBox)(editor, "chkCustom_Number_Ignore").Checked = True
                     ReleaseEditor(editor)
                   End Sub)

      Dim items = PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, MakeFiles("apple.txt", "7up.txt"))
      Assert.Equal("small", items(0).NewFile.Path)
      Assert.False(items(1).IsProcessed)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Directory.Delete(_source, True)
    End Sub

  End Class

End Namespace
