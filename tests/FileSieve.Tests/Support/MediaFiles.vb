Imports System.IO
Imports System.Windows.Forms
Imports SixLabors.ImageSharp
Imports SixLabors.ImageSharp.Metadata.Profiles.Exif
Imports SixLabors.ImageSharp.PixelFormats
Imports Xunit

''' <summary>
''' Real media files for the plugins that read them: a JPEG with EXIF tags (Method.Exif) and an
''' MP3 with audio tags (Method.Tag), one such file run alone through a plugin, and the two
''' plugins' mask editors.
''' </summary>
Friend Module MediaFiles

  ''' <summary>A small JPEG taken "2021:07:04 13:05:22" by a "Cam X" (without <paramref name="exif"/>, one with no EXIF at all).</summary>
  Friend Function MakePhoto(folder As String, fileName As String, Optional exif As Boolean = True) As String
    Dim file = Path.Combine(folder, fileName)
    Using image As New Image(Of Rgba32)(8, 6)
      If exif Then
        image.Metadata.ExifProfile = New ExifProfile()
        image.Metadata.ExifProfile.SetValue(ExifTag.DateTimeDigitized, "2021:07:04 13:05:22")
        image.Metadata.ExifProfile.SetValue(ExifTag.Model, "Cam X")
      End If
      image.SaveAsJpeg(file)
    End Using
    Return file
  End Function

  ''' <summary>A short silent MP3 (MPEG-1 layer III frames), tagged with TagLib.</summary>
  Friend Function MakeSong(folder As String, fileName As String, ParamArray genres As String()) As String
    Dim file = Path.Combine(folder, fileName)
    Dim frame(416) As Byte
    frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90 : frame(3) = &H0
    Using stream = System.IO.File.Create(file)
      For i = 1 To 20
        stream.Write(frame, 0, frame.Length)
      Next
    End Using
    Using song = TagLib.File.Create(file)
      song.Tag.Album = "Gold"
      song.Tag.Performers = {"Ann", "Bob"}
      song.Tag.Genres = genres
      song.Tag.Year = 1999
      song.Tag.Track = 3
      song.Save()
    End Using
    Return file
  End Function

  ''' <summary>The file that <paramref name="make"/> writes into a new temp source folder, run alone through the loaded plugin into a new temp destination.</summary>
  Friend Function ProcessAlone(assemblyName As String, make As Func(Of String, String)) As FS.Plugins.Item
    Dim source = TempFolder()
    Return PluginRun.Process(PluginRun.Loaded(assemblyName), TempFolder(), source, make(source)).Single()
  End Function

  ''' <summary>
  ''' In the hosted editor of a mask plugin (Method.Exif, Method.Tag): types <paramref name="mask"/> and
  ''' unticks the format limit; the preview shows <paramref name="example"/> and the settings take both.
  ''' </summary>
  Friend Sub EditMaskWithoutLimit(editor As FS.Plugins.Forms.Editors.SettingsEditor, settings As Object, mask As String, example As String)
    EditorControl(Of TextBox)(editor, "txtNameMask").Text = mask
    EditorControl(Of CheckBox)(editor, "chkLimitToFormats").Checked = False

    Assert.Equal(example, EditorControl(Of Label)(editor, "labExample").Text)
    Assert.Equal(mask, settings.NameMask)
    Assert.False(settings.LimitExifToFormats)
    Assert.True(editor.IsModified)
  End Sub

End Module
