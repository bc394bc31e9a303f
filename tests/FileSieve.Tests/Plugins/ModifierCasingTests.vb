Imports System.IO
Imports System.Windows.Forms
Imports FS.Plugins
Imports Xunit

Namespace ModifierPlugins

  ''' <summary>
  ''' Modifier.Casing: recases the target path, name and extension of items the Method processed,
  ''' then forces listed words to lower/upper case.
  ''' </summary>
  Public Class ModifierCasingTests

    Private Const Name As String = "Modifier.Casing"

    Private Shared Function Casing(settings As Object, member As String) As Object
      Return [Enum].Parse(settings.PathCase.GetType, member)
    End Function

    <Fact>
    Public Sub RecasesPathNameAndExtensionSeparately()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = FreshSettings(Name)
      settings.PathCase = Casing(settings, "UpperCase")
      settings.FilenameCase = Casing(settings, "WordCase")
      settings.ExtensionCase = Casing(settings, "LowerCase")

      Dim items = MethodThenModifier(Name, dest, source, {MakeFile(source, "my best report.Txt"), MakeFile(source, "no extension")}, ignoreExtensionless:=True)

      Assert.Equal("TXT", items(0).NewFile.Path)
      Assert.Equal("My Best Report.txt", items(0).NewFile.FileName)
      Assert.False(items(1).IsProcessed)
      Assert.Equal("no extension", items(1).NewFile.FileName)
    End Sub

    <Theory>
    <InlineData("LowerUpper", "The Best of ABC.PDF")>
    <InlineData("UpperLower", "The Best of abc.PDF")>
    Public Sub ForcedWordsKeepTheirCaseAndTheOrderDecidesWordsInBothLists(order As String, expected As String)
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = FreshSettings(Name)
      settings.FilenameCase = Casing(settings, "WordCase")
      settings.ForceLowerCase = "of|abc"
      settings.ForceUpperCase = "abc"
      settings.ForceOrder = [Enum].Parse(settings.ForceOrder.GetType, order)

      Dim item = MethodThenModifier(Name, dest, source, {MakeFile(source, "the best OF abc.PDF")}).Single()

      Assert.Equal(expected, item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheCasingsAndSavesTheChosenOnes()
      Dim settings = FreshSettings(Name)
      settings.FilenameCase = Casing(settings, "UpperCase")
      settings.ForceLowerCase = "mp3"
      TestApp.OnUi(Sub()
                     Dim editor = HostEditor(Name, settings)
                     Try
                       Assert.Equal("UPPER CASE", EditorControl(Of ComboBox)(editor, "cboFilename").Text)
                       Assert.Equal("- no change -", EditorControl(Of ComboBox)(editor, "cboPath").Text)
                       Assert.Equal("mp3", EditorControl(Of TextBox)(editor, "txtForceLower").Text)

                       EditorControl(Of ComboBox)(editor, "cboExtension").SelectedIndex = 3
                       EditorControl(Of TextBox)(editor, "txtForceUpper").Text = "Song"

                       Assert.Equal("UpperCase", settings.ExtensionCase.ToString)
                       Assert.Equal("Song", settings.ForceUpperCase)
                       Assert.EndsWith("SONG NAME.mp3", EditorControl(Of Label)(editor, "labExample2").Text)
                       Assert.True(editor.IsModified)
                     Finally
                       CloseEditor(editor)
                     End Try
                   End Sub)
    End Sub

  End Class

End Namespace
