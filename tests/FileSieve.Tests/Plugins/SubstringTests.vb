Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Substring: the folder is a part of the name, from a 1-based start for a length, taken
  ''' from the part the capture mode picks; a start past the end falls back to the whole text or
  ''' leaves the file unprocessed.
  ''' </summary>
  Public Class SubstringTests
    Inherits SourceFolderTests

    ''' <summary>
    ''' Traced on "Invoice 2021-03.pdf": mode 0 takes the whole name, ignoring spaces gives
    ''' "Invoice2021-03.pdf", and length 0 takes the rest; mode 4 takes "Invoice 2021-03", dropping
    ''' spaces leaves 14 characters, start 8 begins at "2", and length 100 is cut to the 7
    ''' characters left.
    ''' </summary>
    <Theory>
    <InlineData(0, True, 1, 0, "Invoice2021-03.pdf")>
    <InlineData(0, False, 1, 7, "Invoice")>
    <InlineData(5, True, 2, 0, "pdf")>
    <InlineData(4, True, 8, 100, "2021-03")>
    Public Sub CaptureModeIgnoreSpacesAndLengthShapeTheSubstring(captureMode As Integer, ignoreSpaces As Boolean, start As Integer, length As Integer, expected As String)
      Dim plugin = PluginRun.Fresh("Method.Substring")
      plugin.Settings.CaptureMode = captureMode
      plugin.Settings.IgnoreSpaces = ignoreSpaces
      plugin.Settings.StartIndex = start
      plugin.Settings.Length = length

      Dim item = RunFile(plugin, "Invoice 2021-03.pdf")

      Assert.True(item.IsProcessed)
      Assert.Equal(expected, item.NewFile.Path)
      ' Only the folder comes from the substring; the file keeps its full name.
      Assert.Equal("Invoice 2021-03.pdf", item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub AStartPastTheEndFallsBackToTheWholeTextOrLeavesTheFile()
      Dim plugin = PluginRun.Fresh("Method.Substring")
      plugin.Settings.CaptureMode = 4 ' FileName
      plugin.Settings.StartIndex = 20
      ' Start 20 is past the end of "short", so the default fallback uses the whole file name.
      Assert.Equal("short", RunFile(plugin, "short.txt").NewFile.Path)

      plugin.Settings.Fallback = 1 ' Null
      ' With the Null fallback, the same overshoot leaves the file unprocessed and its folder
      ' empty.
      Dim item = RunFile(plugin, "tiny.txt")
      Assert.False(item.IsProcessed)
      Assert.Equal("", item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub AStartBelowOneOrANegativeLengthIsAnError()
      Dim plugin = PluginRun.Fresh("Method.Substring")
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)

      plugin.Settings.StartIndex = 0
      ' The start is 1-based, so 0 is out of range; a length of 0 is allowed and means the rest of
      ' the text, as the theory above uses it.
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)

      plugin.Settings.StartIndex = 1
      plugin.Settings.Length = -1
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheSettingsAndItsEditsAreUsedByTheNextRun()
      Dim plugin = PluginRun.Fresh("Method.Substring")
      plugin.Settings.CaptureMode = 4 ' FileName
      plugin.Settings.StartIndex = 2
      plugin.Settings.Length = 3
      plugin.Settings.IgnoreSpaces = False
      EditInMethodsWindow(plugin, Sub(editor)
                                    Dim capture = EditorControl(Of ComboBox)(editor, "cboCaptureMode")
                                    Assert.Equal(4, capture.SelectedIndex)
                                    ' NumericUpDown.Value is a Decimal, hence the 2D and 3D
                                    ' literals.
                                    Assert.Equal(2D, EditorControl(Of NumericUpDown)(editor, "numStartIndex").Value)
                                    Assert.Equal(3D, EditorControl(Of NumericUpDown)(editor, "numLength").Value)
                                    Assert.False(EditorControl(Of CheckBox)(editor, "chkIgnoreSpaces").Checked)

                                    capture.SelectedIndex = 5 ' Extension
                                    EditorControl(Of NumericUpDown)(editor, "numLength").Value = 0
                                  End Sub)

      ' Start stays 2, so the extension ".txt" loses its dot, and length 0 takes the rest: "txt".
      Assert.Equal("txt", RunFile(plugin, "notes.txt").NewFile.Path)
    End Sub

  End Class

End Namespace
