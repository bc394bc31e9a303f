Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Attributes: the folder is named after the file's attribute set; an enabled override
  ''' names the folder of a file whose sole attribute it is; attributeless files stay at the root or
  ''' are ignored.
  ''' </summary>
  Public Class AttributesTests
    Inherits SourceFolderTests

    ''' <summary>A file with the given attributes (a hidden file's name starts with a dot here).</summary>
    Private Function MakeFile(name As String, attributes As FileAttributes) As String
      ' MakeFiles creates the file and returns its path; one name gives exactly one path.
      Dim file As String = MakeFiles(name).Single
      ' A Normal file keeps the attributes it was created with, since SetAttributes is skipped for
      ' it.
      If attributes <> FileAttributes.Normal Then System.IO.File.SetAttributes(file, attributes)
      Return file
    End Function

    <Fact>
    Public Sub FolderIsNamedAfterTheAttributeSet()
      Dim plugin = PluginRun.Fresh("Method.Attributes")
      Dim items = Run(plugin, MakeFile("locked.txt", FileAttributes.ReadOnly), MakeFile(".both", FileAttributes.ReadOnly Or FileAttributes.Hidden), MakeFile("plain.txt", FileAttributes.Normal))

      ' One attribute names the folder on its own.
      Assert.Equal("ReadOnly", items(0).NewFile.Path)
      ' Two attributes give the combined name in the same comma-separated form that
      ' FileAttributes.ToString produces for a set of flags.
      Assert.Equal("ReadOnly, Hidden", items(1).NewFile.Path)
      ' An empty path means a file with no attributes stays at the destination root, and it still
      ' counts as processed.
      Assert.Equal("", items(2).NewFile.Path)
      Assert.All(items, Sub(i) Assert.True(i.IsProcessed))
    End Sub

    <Fact>
    Public Sub AnOverrideNamesTheFolderOnlyWhenItsAttributeIsTheSoleOne()
      Dim plugin = PluginRun.Fresh("Method.Attributes")
      plugin.Settings.ReadOnlyEnabled = True
      plugin.Settings.ReadOnly = "Locked"
      plugin.Settings.NormalEnabled = True
      plugin.Settings.Normal = "Plain"
      Dim items = Run(plugin, MakeFile("locked.txt", FileAttributes.ReadOnly), MakeFile(".both", FileAttributes.ReadOnly Or FileAttributes.Hidden), MakeFile("plain.txt", FileAttributes.Normal))

      ' .both has two attributes, so the ReadOnly override is not used and the folder keeps the
      ' set's name; the Normal override renames the folder of the plain file.
      Assert.Equal({"Locked", "ReadOnly, Hidden", "Plain"}, items.Select(Function(i) i.NewFile.Path))
    End Sub

    <Fact>
    Public Sub AttributelessFilesAreIgnoredWhenSet()
      Dim plugin = PluginRun.Fresh("Method.Attributes")
      plugin.Settings.IgnoreAttributelessItems = True

      ' With the option on, the attributeless file is left unprocessed instead of being placed at
      ' the root.
      Assert.False(Run(plugin, MakeFile("plain.txt", FileAttributes.Normal)).Single.IsProcessed)
    End Sub

    <Fact>
    Public Sub AnEnabledOverrideWithAnEmptyNameIsAnError()
      Dim plugin = PluginRun.Fresh("Method.Attributes")
      ' The default settings are valid, so the error below comes only from the enabled override.
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)

      ' The override is enabled while its Hidden name is still empty, which Validate rejects.
      plugin.Settings.HiddenEnabled = True
      Dim result = plugin.Validate(Nothing)
      Assert.Equal(ValidateResult.ValidateStatuses.Error, result.Status)
      Assert.Equal("Hidden is enabled but its directory name is empty.", result.Message)
    End Sub

    <Fact>
    Public Sub TheEditorEnablesTheNamesOfTheOverridesAndItsEditsAreUsedByTheNextRun()
      Dim plugin = PluginRun.Fresh("Method.Attributes")
      plugin.Settings.NormalEnabled = True
      plugin.Settings.Normal = "Plain"
      EditInMethodsWindow(plugin, Sub(editor)
                                    Dim normal = EditorControl(Of CheckBox)(editor, "chkNormal")
                                    Assert.True(normal.Checked)
                                    Assert.True(normal.Enabled)
                                    Assert.True(EditorControl(Of TextBox)(editor, "txtNormal").Enabled)
                                    ' A name box is enabled only while its override's box is
                                    ' checked, so the ReadOnly name box starts disabled.
                                    Assert.False(EditorControl(Of TextBox)(editor, "txtReadOnly").Enabled)

                                    normal.Checked = False
                                    Assert.False(EditorControl(Of TextBox)(editor, "txtNormal").Enabled)
                                    EditorControl(Of CheckBox)(editor, "chkReadOnly").Checked = True
                                    EditorControl(Of TextBox)(editor, "txtReadOnly").Text = "Locked"
                                  End Sub)

      ' The run uses the edits from the editor: ReadOnly is renamed to Locked, and with its
      ' override off the plain file stays at the root.
      Dim items = Run(plugin, MakeFile("locked.txt", FileAttributes.ReadOnly), MakeFile("plain.txt", FileAttributes.Normal))
      Assert.Equal({"Locked", ""}, items.Select(Function(i) i.NewFile.Path))
    End Sub

  End Class

End Namespace
