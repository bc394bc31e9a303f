Imports System.IO
Imports System.Windows.Forms
Imports FS.Plugins
Imports Xunit

Namespace ModifierPlugins

  ''' <summary>
  ''' Modifier.Attributes: each of nine attributes is set (Checked), cleared (Unchecked) or kept
  ''' from the original (Ignore) on the new file.
  ''' </summary>
  Public Class ModifierAttributesTests

    Private Const Name As String = "Modifier.Attributes"

    <Theory>
    <InlineData("Unchecked", False)>
    <InlineData("Ignore", True)>
    Public Sub SetsClearsOrKeepsEachAttribute(readOnlyState As String, expectReadOnly As Boolean)
      Dim source = TempFolder(), dest = TempFolder()
      Dim file = MakeFile(source, "a.txt")
      ' The source file is made read-only so that Ignore has a flag to keep and Unchecked a flag
      ' to clear.
      System.IO.File.SetAttributes(file, FileAttributes.ReadOnly)
      Dim settings = PluginRun.Fresh(Name).Settings
      ' Hidden is forced on, whatever the source file had.
      settings.Hidden = EnumMember(settings.Hidden, "Checked")
      settings.IsReadOnly = EnumMember(settings.IsReadOnly, readOnlyState)

      ' The method skips the extensionless file (ignoreExtensionless), so the modifier must leave
      ' it alone and its attributes stay 0.
      Dim items = MethodThenModifier(Name, dest, source, {file, MakeFile(source, "skipped")}, ignoreExtensionless:=True)

      Dim attributes As FileAttributes = items(0).NewFile.Attributes
      Assert.True(attributes.HasFlag(FileAttributes.Hidden))
      ' Archive is expected even though this test leaves it at its default, so the default sets
      ' it.
      Assert.True(attributes.HasFlag(FileAttributes.Archive))
      Assert.Equal(expectReadOnly, attributes.HasFlag(FileAttributes.ReadOnly))
      Assert.Equal(CType(0, FileAttributes), items(1).NewFile.Attributes)
    End Sub

    <Fact>
    Public Sub ValidateWarnsWhenAllAreIgnored()
      Dim settings = PluginRun.Fresh(Name).Settings
      ' The defaults pass; switching Archive alone to Ignore is enough to bring the warning.
      Assert.Equal(ValidateResult.ValidateStatuses.OK, PluginRun.Loaded(Name).Validate(Nothing).Status)
      settings.Archive = EnumMember(settings.Archive, "Ignore")
      Assert.Equal(ValidateResult.ValidateStatuses.Warning, PluginRun.Loaded(Name).Validate(Nothing).Status)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheStatesAndTheAllIgnoredWarning()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.Archive = EnumMember(settings.Archive, "Ignore")
      UseHostedEditor(Name, settings, Sub(editor)
                                        Assert.True(EditorControl(Of Label)(editor, "labAttributesSetToIgnore").Visible)
                                        ' An Ignore state is shown as an indeterminate checkbox.
                                        Assert.Equal(CheckState.Indeterminate, EditorControl(Of CheckBox)(editor, "chkAttributes_Archive").CheckState)

                                        ' A checkbox change reaches the settings at once. With
                                        ' System no longer ignored, the all-ignored label hides.
                                        EditorControl(Of CheckBox)(editor, "chkAttributes_System").CheckState = CheckState.Unchecked

                                        Assert.Equal("Unchecked", settings.System.ToString)
                                        Assert.False(EditorControl(Of Label)(editor, "labAttributesSetToIgnore").Visible)
                                        Assert.True(editor.IsModified)
                                      End Sub)
    End Sub

  End Class

End Namespace
