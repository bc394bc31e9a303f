Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.StandardAtoZ: the folder is the name's first character, or the custom name (with
  ''' codes) of its character class; an ignored class is left unprocessed.
  ''' </summary>
  Public Class StandardAtoZTests
    Inherits SourceFolderTests

    ''' <summary>
    ''' With fresh settings the folder keeps the first character's case ("a", "Z"), a leading digit
    ''' sends "7up.txt" to "#", and a leading symbol such as "(" becomes the folder itself.
    ''' </summary>
    <Fact>
    Public Sub FolderIsTheFirstCharacterAndDigitsGoToHash()
      Dim plugin = PluginRun.Fresh("Method.StandardAtoZ")
      Dim items = Run(plugin, MakeFiles("apple.txt", "Zebra.txt", "7up.txt", "(draft).txt"))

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
      Dim items = Run(plugin, MakeFiles("photo.jpg", "Zebra.txt"))

      ' MakeFiles writes each file's name into it, so "photo.jpg" holds 9 characters and
      ' {filesize} gives 9; {1} gives the first character "p" and {fileext} gives the extension
      ' without its dot.
      Assert.Equal("p\jpg\photo-9", items(0).NewFile.Path)
      ' An uppercase first letter takes the Uppercase name, here plain text with no codes.
      Assert.Equal("Capitals", items(1).NewFile.Path)
    End Sub

    <Fact>
    Public Sub AnIgnoredClassIsLeftUnprocessedWhateverItsCustomName()
      Dim plugin = PluginRun.Fresh("Method.StandardAtoZ")
      plugin.Settings.CustomNumberIgnore = True
      ' The name starts with a digit, so it falls in the Number class, which is ignored.
      Dim item = RunFile(plugin, "2024 report.txt")

      Assert.False(item.IsProcessed)
      ' An unprocessed item keeps an empty folder path.
      Assert.Equal("", item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub AnEnabledClassWithAnEmptyNameIsAWarning()
      Dim plugin = PluginRun.Fresh("Method.StandardAtoZ")
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)

      plugin.Settings.CustomSymbol = True
      ' A name of only a space counts as empty, so enabling Symbol with it gives a warning rather
      ' than a failure.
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
      EditInMethodsWindow(plugin, Sub(editor)
                                    ' The editor loads the current settings: Symbol's box is
                                    ' enabled and holds "Sym" because CustomSymbol is set, while
                                    ' Lowercase's box stays disabled until its check box is
                                    ' ticked.
                                    Assert.True(EditorControl(Of TextBox)(editor, "txtCustom_Symbol").Enabled)
                                    Assert.Equal("Sym", EditorControl(Of TextBox)(editor, "txtCustom_Symbol").Text)
                                    Assert.False(EditorControl(Of TextBox)(editor, "txtCustom_Lowercase").Enabled)

                                    EditorControl(Of CheckBox)(editor, "chkCustom_Lowercase").Checked = True
                                    Assert.True(EditorControl(Of TextBox)(editor, "txtCustom_Lowercase").Enabled)
                                    EditorControl(Of TextBox)(editor, "txtCustom_Lowercase").Text = "small"
                                    EditorControl(Of CheckBox)(editor, "chkCustom_Number_Ignore").Checked = True
                                  End Sub)

      ' The edits are in plugin.Settings once the window closes: "apple" takes the new Lowercase
      ' name, and "7up" falls in the Number class, which is now ignored.
      Dim items = Run(plugin, MakeFiles("apple.txt", "7up.txt"))
      Assert.Equal("small", items(0).NewFile.Path)
      Assert.False(items(1).IsProcessed)
    End Sub

  End Class

End Namespace
