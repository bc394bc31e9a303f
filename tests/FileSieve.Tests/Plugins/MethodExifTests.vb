Imports System.IO
Imports System.Windows.Forms
Imports FS.Plugins
Imports SixLabors.ImageSharp
Imports SixLabors.ImageSharp.Metadata.Profiles.Exif
Imports SixLabors.ImageSharp.PixelFormats
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Exif: the target folder is a mask of EXIF tokens read from the photo (JPEG through
  ''' ImageSharp; HEIC through the LibHeifSharp stand-in, which reads none).
  ''' </summary>
  Public Class MethodExifTests

    Private Const Name As String = "Method.Exif"

    ''' <summary>A small JPEG taken "2021:07:04 13:05:22" by a "Cam X".</summary>
    Private Shared Function MakePhoto(folder As String, fileName As String) As String
      Dim file = Path.Combine(folder, fileName)
      Using image As New Image(Of Rgba32)(8, 6)
        image.Metadata.ExifProfile = New ExifProfile()
        image.Metadata.ExifProfile.SetValue(ExifTag.DateTimeDigitized, "2021:07:04 13:05:22")
        image.Metadata.ExifProfile.SetValue(ExifTag.Model, "Cam X")
        image.SaveAsJpeg(file)
      End Using
      Return file
    End Function

    <Fact>
    Public Sub ThePhotosExifBuildsItsFolder()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = FreshSettings(Name)
      settings.NameMask = "%MODEL%\%DATETIMEDIGITIZED%"
      settings.DateFormat = "yyyy-MM-dd"

      Dim item = PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakePhoto(source, "IMG_1.jpg")).Single()

      Assert.True(item.IsProcessed)
      Assert.Equal("Cam X\2021-07-04", item.NewFile.Path)
      Assert.Equal("IMG_1.jpg", item.NewFile.FileName)
    End Sub

    <Theory>
    <InlineData(False, "%MAKE% Cam X")>
    <InlineData(True, " Cam X")>
    Public Sub RemoveUnusedTagsDropsTokensThePhotoLacks(remove As Boolean, expected As String)
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = FreshSettings(Name)
      settings.NameMask = "%MAKE% %MODEL%"
      settings.RemoveUnusedTags = remove

      Dim item = PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakePhoto(source, "IMG_2.jpg")).Single()

      Assert.Equal(expected, item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub TheLimitSkipsOtherExtensionsAndHeicHasNoExifHere()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = FreshSettings(Name)
      settings.NameMask = "%MODEL%"
      Dim heic = MakeFile(source, "IMG_3.heic", "not really heic")
      Dim png = MakePhoto(source, "IMG_4.png")

      Dim limited = PluginRun.Process(PluginRun.Loaded(Name), dest, source, heic, png)
      Assert.False(limited(0).IsProcessed)
      Assert.False(limited(1).IsProcessed)

      settings.LimitExifToFormats = False
      Dim unlimited = PluginRun.Process(PluginRun.Loaded(Name), dest, source, png)
      Assert.True(unlimited(0).IsProcessed)
      Assert.Equal("Cam X", unlimited(0).NewFile.Path)
    End Sub

    <Fact>
    Public Sub ValidateRefusesAnEmptyMaskOrDateFormat()
      Dim settings = FreshSettings(Name)
      Dim plugin = PluginRun.Loaded(Name)
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)
      settings.DateFormat = ""
      Assert.Equal("Date Format is empty.", plugin.Validate(Nothing).Message)
      settings.NameMask = ""
      Assert.Equal("Name Mask is empty.", plugin.Validate(Nothing).Message)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheSettingsAndPreviewsTheMaskOnATestImage()
      Dim settings = FreshSettings(Name)
      settings.DateFormat = "dd.MM.yyyy"
      settings.RemoveUnusedTags = True
      TestApp.OnUi(Sub()
                     Dim editor = HostEditor(Name, settings)
                     Try
                       Assert.Equal("dd.MM.yyyy", EditorControl(Of TextBox)(editor, "txtDateTimeFormat").Text)
                       Assert.True(EditorControl(Of CheckBox)(editor, "chkRemoveUnusedTags").Checked)
                       EditorControl(Of TextBox)(editor, "txtTestImage").Text = MakePhoto(TempFolder(), "test.jpg")

                       EditorControl(Of TextBox)(editor, "txtNameMask").Text = "%MODEL% %DATETIMEDIGITIZED%"
                       EditorControl(Of CheckBox)(editor, "chkLimitToFormats").Checked = False

                       Assert.Equal("Cam X 04.07.2021", EditorControl(Of Label)(editor, "labExample").Text)
                       Assert.Equal("%MODEL% %DATETIMEDIGITIZED%", settings.NameMask)
                       Assert.False(settings.LimitExifToFormats)
                       Assert.True(editor.IsModified)
                     Finally
                       CloseEditor(editor)
                     End Try
                   End Sub)
    End Sub

  End Class

End Namespace
