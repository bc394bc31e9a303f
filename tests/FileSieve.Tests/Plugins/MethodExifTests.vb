Imports System.Windows.Forms
Imports FS.Plugins
Imports SixLabors.ImageSharp.Metadata.Profiles.Exif
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Exif: the target folder is a mask of EXIF tokens read from the photo (JPEG through
  ''' ImageSharp; HEIC through the LibHeifSharp stand-in, which reads none).
  ''' </summary>
  Public Class MethodExifTests

    ''' <summary>
    ''' The plugin name used both to reset its settings with Fresh and to run it with ProcessAlone
    ''' and Loaded.
    ''' </summary>
    Private Const Name As String = "Method.Exif"

    <Fact>
    Public Sub ThePhotosExifBuildsItsFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.NameMask = "%MODEL%\%DATETIMEDIGITIZED%"
      settings.DateFormat = "yyyy-MM-dd"

      ' The photo's model and digitized date fill the mask, and DateFormat "yyyy-MM-dd" gives
      ' "2021-07-04". The file name is not changed.
      Dim item = ProcessAlone(Name, Function(source) MakePhoto(source, "IMG_1.jpg"))

      Assert.True(item.IsProcessed)
      Assert.Equal("Cam X\2021-07-04", item.NewFile.Path)
      Assert.Equal("IMG_1.jpg", item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub CodedTagsGetTheLabelsTheExifSpecGivesThem()
      ' Fresh is called first so that ProcessAlone, which takes only the name, runs with this
      ' mask.
      PluginRun.Fresh(Name).Settings.NameMask = "%RESOLUTIONUNIT% %SENSINGMETHOD% %GPSALTITUDEREF% %GPSIMAGEDIRECTIONREF% %FLASH% %BITSPERSAMPLE%"

      Dim item = ProcessAlone(Name, Function(source)
                                      Dim photo = MakePhoto(source, "IMG_5.jpg")
                                      Using image = SixLabors.ImageSharp.Image.Load(photo)
                                        ' Coded values are written into the photo and saved back
                                        ' before it is returned, so the plugin reads the changed
                                        ' tags.
                                        With image.Metadata.ExifProfile
                                          .SetValue(ExifTag.ResolutionUnit, CUShort(2))
                                          .SetValue(ExifTag.SensingMethod, CUShort(7))
                                          .SetValue(ExifTag.GPSAltitudeRef, CByte(0))
                                          .SetValue(ExifTag.GPSImgDirectionRef, "M")
                                          .SetValue(ExifTag.Flash, CUShort(25))
                                          .SetValue(ExifTag.BitsPerSample, New UShort() {8, 8, 8})
                                        End With
                                        SixLabors.ImageSharp.ImageExtensions.SaveAsJpeg(image, photo)
                                      End Using
                                      Return photo
                                    End Function)

      ' The codes are turned into labels: ResolutionUnit 2 becomes "Inch", SensingMethod 7
      ' "Trilinear", GPSAltitudeRef 0 "Above Sea" and "M" "Magnetic". Flash 25 (bits 1, 8 and 16)
      ' becomes "FlashFired, AutoMode", and BitsPerSample {8,8,8} is joined as "8-8-8".
      Assert.Equal("Inch Trilinear Above Sea Magnetic FlashFired, AutoMode 8-8-8", item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub AJpegWithoutExifIsSkipped()
      ' Called only to give the plugin fresh default settings.
      PluginRun.Fresh(Name)

      ' A JPEG with no EXIF data is left unprocessed.
      Dim item = ProcessAlone(Name, Function(source) MakePhoto(source, "IMG_0.jpg", exif:=False))

      Assert.False(item.IsProcessed)
    End Sub

    <Theory>
    <InlineData(False, "%MAKE% Cam X")>
    <InlineData(True, " Cam X")>
    Public Sub RemoveUnusedTagsDropsTokensThePhotoLacks(remove As Boolean, expected As String)
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.NameMask = "%MAKE% %MODEL%"
      settings.RemoveUnusedTags = remove

      Dim item = ProcessAlone(Name, Function(source) MakePhoto(source, "IMG_2.jpg"))

      ' The photo has a model but no make. Without removal the token stays as text ("%MAKE% Cam
      ' X"); with removal it becomes empty and leaves the leading space (" Cam X").
      Assert.Equal(expected, item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub TheLimitSkipsOtherExtensionsAndHeicHasNoExifHere()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.NameMask = "%MODEL%"
      Dim heic = MakeFile(source, "IMG_3.heic", "not really heic")
      Dim png = MakePhoto(source, "IMG_4.png")

      ' With the default extension limit, neither the ".heic" text file nor the PNG is processed.
      Dim limited = PluginRun.Process(PluginRun.Loaded(Name), dest, source, heic, png)
      Assert.False(limited(0).IsProcessed)
      Assert.False(limited(1).IsProcessed)

      ' Lifting the limit lets the PNG be read, and it gets "Cam X". The heic file is not run
      ' again.
      settings.LimitExifToFormats = False
      Dim unlimited = PluginRun.Process(PluginRun.Loaded(Name), dest, source, png)
      Assert.True(unlimited(0).IsProcessed)
      Assert.Equal("Cam X", unlimited(0).NewFile.Path)
    End Sub

    <Fact>
    Public Sub ValidateRefusesAnEmptyMaskOrDateFormat()
      Dim settings = PluginRun.Fresh(Name).Settings
      Dim plugin = PluginRun.Loaded(Name)
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)
      settings.DateFormat = ""
      Assert.Equal("Date Format is empty.", plugin.Validate(Nothing).Message)
      settings.NameMask = ""
      ' When both are empty, the Name Mask message is the one returned.
      Assert.Equal("Name Mask is empty.", plugin.Validate(Nothing).Message)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheSettingsAndPreviewsTheMaskOnATestImage()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.DateFormat = "dd.MM.yyyy"
      settings.RemoveUnusedTags = True
      UseHostedEditor(Name, settings, Sub(editor)
                                        Assert.Equal("dd.MM.yyyy", EditorControl(Of TextBox)(editor, "txtDateTimeFormat").Text)
                                        Assert.True(EditorControl(Of CheckBox)(editor, "chkRemoveUnusedTags").Checked)
                                        EditorControl(Of TextBox)(editor, "txtTestImage").Text = MakePhoto(TempFolder(), "test.jpg")
                                        ' The test image drives the mask preview, and the
                                        ' "dd.MM.yyyy" format shown in the editor turns the
                                        ' digitized date into "04.07.2021".
                                        EditMaskWithoutLimit(editor, settings, "%MODEL% %DATETIMEDIGITIZED%", "Cam X 04.07.2021")
                                      End Sub)
    End Sub

  End Class

End Namespace
