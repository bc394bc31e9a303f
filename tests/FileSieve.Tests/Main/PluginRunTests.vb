Imports System.IO
Imports FS.Main
Imports FS.Plugins
Imports Xunit

Namespace MainProgram

  ''' <summary>
  ''' Each plugin loaded by the running program does its job in a real run: a profile with the plugin
  ''' (Modifiers after Method.Extension), Copy through Review Settings -> Start Processing (Core.Process),
  ''' and the destination tree the plugin promises.
  ''' </summary>
  Public Class PluginRunTests
    Inherits ProfileRunTests

    ''' <summary>
    ''' There is one case for each plugin. Each Modifier runs with Method.Extension as its method,
    ''' so its results show up inside extension folders.
    ''' </summary>
    <Theory>
    <InlineData("Method.Attributes")>
    <InlineData("Method.BatchedAtoZ")>
    <InlineData("Method.Checksum")>
    <InlineData("Method.Classification")>
    <InlineData("Method.DateStamp")>
    <InlineData("Method.Delimiter")>
    <InlineData("Method.Exif")>
    <InlineData("Method.Extension")>
    <InlineData("Method.FindReplace")>
    <InlineData("Method.ParentRename")>
    <InlineData("Method.StandardAtoZ")>
    <InlineData("Method.Substring")>
    <InlineData("Method.Tag")>
    <InlineData("Modifier.Attributes")>
    <InlineData("Modifier.Casing")>
    <InlineData("Modifier.DateStamp")>
    <InlineData("Modifier.FindReplace")>
    Public Sub ThePluginSortsTheFilesInARunOfTheProgram(name As String)
      Dim isModifier As Boolean = name.StartsWith("Modifier.")
      Dim method As String = If(isModifier, "Method.Extension", name)
      ' s is declared As Object, so every setting below is bound late by name against the plugin's
      ' own settings type.
      Dim s As Object = NewSettings(name)
      Dim expected As String()
      ' check holds an extra assertion for effects the tree cannot show, such as attributes or
      ' dates.
      Dim check As Action = Nothing

      Select Case name
        Case "Method.Attributes"
          ' The read-only file goes into a ReadOnly folder, and the plain file stays at the root.
          System.IO.File.SetAttributes(MakeFile("locked.txt"), FileAttributes.ReadOnly)
          MakeFile("plain.txt")
          expected = {"ReadOnly/locked.txt", "plain.txt"}
        Case "Method.BatchedAtoZ"
          ' Apple goes to a-e, kiwi to k-o, and 7up to 0-9. Apple and kiwi land in lower-case
          ' ranges although one starts with a capital letter.
          MakeFile("Apple.txt") : MakeFile("kiwi.txt") : MakeFile("7up.txt")
          expected = {"0-9/7up.txt", "a-e/Apple.txt", "k-o/kiwi.txt"}
        Case "Method.Checksum"
          ' The known folder lies outside the source. The checksum database is built from it with
          ' SHA-1, and s is replaced with fresh settings that point at that database.
          Dim known As String = Path.Combine(_folder, "known")
          PluginsB.MakeFile(known, Path.Combine("Albums", "Intro.mp3"), "first song")
          s = PluginRun.Fresh(name).Settings
          s.DatabaseFile = MethodPlugins.MethodChecksumTests.CreateWithEditor(s, known, "Sha1")
          ' track01.mp3 has the same content as Albums/Intro.mp3, so it is placed at that known
          ' path and name. other.txt is unknown and is not in the tree.
          MakeFile("track01.mp3", "first song") : MakeFile("other.txt", "unknown")
          expected = {"Albums/Intro.mp3"}
        Case "Method.Classification"
          ' The Folder and Item types exist only in the plugin's assembly, so they are found and
          ' created by reflection.
          Dim assembly = TestApp.Plugin(name).IPluginFS.GetType.Assembly
          Dim folderType As Type = assembly.GetType("Method.Classification.Folder")
          Dim ruleType As Type = assembly.GetType("Method.Classification.Item")
          Dim root As Object = Activator.CreateInstance(folderType, "<Root Destination>")
          s.Folders.Add(root)
          Dim images As Object = Activator.CreateInstance(folderType, "Images")
          root.Folders.Add(images)
          images.Items.Add(Activator.CreateInstance(ruleType, "Pictures", "\.(jpg|png)$", [Enum].ToObject(ruleType.GetNestedType("Fields"), 4)))
          ' photo.jpg matches the .jpg|.png pattern and lands in Images. data.bin matches nothing
          ' and is not in the tree.
          MakeFile("photo.jpg") : MakeFile("data.bin")
          expected = {"Images/photo.jpg"}
        Case "Method.DateStamp"
          ' The backslash in the mask makes a subfolder, and leading zeroes turn March 5 into
          ' 03-05. a.txt, written 2021-03-05, ends up in 2021/03-05, and b.txt ends up in
          ' 2020/12-24.
          s.NameMask_NameMask = "%WRITTEN_YEAR%\%WRITTEN_MONTH%-%WRITTEN_DAY%"
          s.NameMask_UseLeadingZeroes = True
          System.IO.File.SetLastWriteTime(MakeFile("a.txt"), #3/5/2021 2:07:09 PM#)
          System.IO.File.SetLastWriteTime(MakeFile("b.txt"), #12/24/2020 6:00:00 PM#)
          expected = {"2020/12-24/b.txt", "2021/03-05/a.txt"}
        Case "Method.Delimiter"
          ' The text before " - " becomes the folder, for example Artist. The file without the
          ' delimiter is not in the tree.
          s.Delimiter = " - "
          MakeFile("Artist - Song.mp3") : MakeFile("nodelimiter.mp3")
          expected = {"Artist/Artist - Song.mp3"}
        Case "Method.Exif"
          s.NameMask = "%MODEL%\%DATETIMEDIGITIZED%"
          s.DateFormat = "yyyy-MM-dd"
          ' The expected folders depend on the camera model and digitized date that MakePhoto
          ' writes into both photos, formatted as yyyy-MM-dd.
          MakePhoto(_source, "IMG_1.jpg") : MakePhoto(_source, "IMG_2.jpg")
          expected = {"Cam X/2021-07-04/IMG_1.jpg", "Cam X/2021-07-04/IMG_2.jpg"}
        Case "Method.Extension"
          MakeFile("report.txt") : MakeFile("photo.jpg")
          expected = {"jpg/photo.jpg", "txt/report.txt"}
        Case "Method.FindReplace"
          ' The entry type is created from the settings' assembly. The regex captures 2024 and
          ' sales. The path replacement adds a Reports folder, with "|1" standing for the year and
          ' "|2" for the word. notes.txt does not match and is not in the tree.
          Dim entry As Object = s.GetType().Assembly.CreateInstance("Method.FindReplace.Types.FindReplace")
          entry.FileFindText = "(\d{4})_(\w+)\.txt$"
          entry.PathReplaceText = "Reports\|1"
          entry.FileReplaceText = "|2.txt"
          entry.IsEnabled = True
          s.FindReplaceEntries.Add(entry)
          MakeFile("2024_sales.txt") : MakeFile("notes.txt")
          expected = {"Reports/2024/sales.txt"}
        Case "Method.ParentRename"
          ' Each file takes the name of its parent folder and keeps its own extension, so
          ' Holiday/IMG_0001.jpg becomes Holiday.jpg.
          MakeFile(Path.Combine("Holiday", "IMG_0001.jpg"))
          MakeFile(Path.Combine("Party", "DSC_7.png"))
          expected = {"Holiday.jpg", "Party.png"}
        Case "Method.StandardAtoZ"
          MakeFile("apple.txt") : MakeFile("Zebra.txt") : MakeFile("7up.txt")
          ' 7up goes under #, and each letter folder keeps the case of the file's first letter: Z
          ' for Zebra, a for apple.
          expected = {"#/7up.txt", "Z/Zebra.txt", "a/apple.txt"}
        Case "Method.Substring"
          s.CaptureMode = 4 ' FileName
          ' Both names put "Invoice " or "Receipt " in the first 8 characters, so 4 characters
          ' from index 8 are the year: 2021 and 2019.
          s.StartIndex = 8
          s.Length = 4
          MakeFile("Invoice 2021-03.pdf") : MakeFile("Receipt 2019-11.pdf")
          expected = {"2019/Receipt 2019-11.pdf", "2021/Invoice 2021-03.pdf"}
        Case "Method.Tag"
          ' The expected path depends on the genres Rock and Pop plus the other tags MakeSong
          ' writes into the file.
          MakeSong(_source, "song.mp3", "Rock", "Pop")
          expected = {"Rock, Pop/Gold - Ann, Bob (1999)/song.mp3"}
        Case "Modifier.Attributes"
          ' The value Checked is parsed with the enum type of the Archive property and assigned to
          ' IsReadOnly. The check then looks for the ReadOnly flag on the copy.
          s.IsReadOnly = [Enum].Parse(s.Archive.GetType, "Checked")
          MakeFile("a.txt") : MakeFile("b.jpg")
          expected = {"jpg/b.jpg", "txt/a.txt"}
          check = Sub() Assert.True(System.IO.File.GetAttributes(Path.Combine(_destination, "txt", "a.txt")).HasFlag(FileAttributes.ReadOnly))
        Case "Modifier.Casing"
          ' All three case settings share the enum type of PathCase. "my best report.Txt" ends up
          ' in TXT as "My Best Report.txt".
          s.PathCase = [Enum].Parse(s.PathCase.GetType, "UpperCase")
          s.FilenameCase = [Enum].Parse(s.PathCase.GetType, "WordCase")
          s.ExtensionCase = [Enum].Parse(s.PathCase.GetType, "LowerCase")
          MakeFile("my best report.Txt") : MakeFile("old photo.JPG")
          expected = {"JPG/Old Photo.jpg", "TXT/My Best Report.txt"}
        Case "Modifier.DateStamp"
          Dim fixedDate As New Date(2020, 12, 24, 18, 0, 0)
          s.DateTimeMode = [Enum].Parse(s.DateTimeMode.GetType, "OverrideDateTime")
          s.ChangeDateTime_LastCreatedValue = fixedDate
          s.ChangeDateTime_LastWrittenValue = fixedDate
          s.ChangeDateTime_LastAccessed = False
          ' The source is dated 2001, so a 2020-12-24 write time on the copy can only come from
          ' the modifier.
          System.IO.File.SetLastWriteTime(MakeFile("photo.jpg"), New Date(2001, 2, 3, 4, 5, 6))
          expected = {"jpg/photo.jpg"}
          check = Sub() Assert.Equal(fixedDate, System.IO.File.GetLastWriteTime(Path.Combine(_destination, "jpg", "photo.jpg")))
        Case "Modifier.FindReplace"
          ' The rules run in this order. Underscores become spaces first, which lets "draft (\d+)"
          ' match "draft 2" and turn it into "final 2". The path txt becomes Documents, while jpg
          ' does not match ^txt$ and stays.
          For Each rule In {({"_", " ", "FileName"}), ({"draft (\d+)", "final $1", "FileName"}), ({"^txt$", "Documents", "Path"})}
            Dim entry As Object = s.GetType().Assembly.CreateInstance("Modifier.FindReplace.Types.FindReplace")
            entry.Find = rule(0)
            entry.Replace = rule(1)
            entry.Field = [Enum].Parse(entry.Field.GetType, rule(2))
            s.FindReplaceEntries.Add(entry)
          Next
          MakeFile("report_draft_2.txt") : MakeFile("photo_1.jpg")
          expected = {"Documents/report final 2.txt", "jpg/photo 1.jpg"}
        Case Else
          Throw New ArgumentException(name)
      End Select

      If isModifier Then
        ' For a modifier, the settings go with the modifier, and Method.Extension runs with its
        ' defaults.
        Run(NewProfile(method:=method, modifier:=name, modifierSettings:=s))
      Else
        Run(NewProfile(method:=method, methodSettings:=s))
      End If

      ' Each expected array is written in ordinal order, for example "#" before "Z" before "a",
      ' and has to match Tree exactly.
      Assert.Equal(expected, Tree(_destination))
      ' Files a method leaves out, such as other.txt or data.bin, must not be counted as errors.
      Assert.Equal(0L, Core.Process.Statistics.ErroredItems)
      If check IsNot Nothing Then check()
    End Sub

  End Class

End Namespace
