Imports System.IO
Imports FS.Plugins
Imports Xunit

''' <summary>
''' The Profile rules FS.Plugins' jobs rest on: destination %codes%, and a profile saved and loaded
''' again as the program does it (a .fsp JSON file in the profiles folder).
''' </summary>
Public Class ProfileTests
    Inherits TestWithTempFolder

    ''' <summary>
    ''' Checks how a Profile turns destination %codes% into paths and how it survives a save and
    ''' load. The Encode tests pass a profile and either a folder path or an Item; folder codes come
    ''' from the path's parts, date codes from Date.Now, and %destination% from the profile's own
    ''' DestinationEncoded. The save tests build a profile the way the Profile Manager does, write
    ''' it as Guid.fsp in the temp folder, and read it back with Profile.Load. Profile.Load also
    ''' brings a file that has no ProfileVersion up to the current codes. LoadProfiles reads a
    ''' folder's .fsp files, skips any it cannot parse, and can filter by ShowInWindowsExplorer.
    ''' </summary>
    <Fact>
    Public Sub Encode_ExpandsProfileFolderAndDateCodes()
        ' The Nothing folder is enough here, because Encode never saves. Move is set so that
        ' %copymode% has a non-default value to show.
        Dim profile As New Profile("Holiday", Nothing) With {.CopyMode = Profile.CopyModes.Move}

        ' For "/photos/2024/summer", %folder1% is photos, %folder2% is 2024 and %folderlast% is
        ' summer. The path has no ninth part, so %folder9% gives "[]". %yyyy%-%MM%-%dd% and
        ' %DATE_ISO% both give today as yyyy-MM-dd.
        Dim value As String = Profile.Encode("/out/%profile%/%copymode%/%folder1%-%folder2%-%folderlast%/[%folder9%]/%yyyy%-%MM%-%dd%/%DATE_ISO%/%user%",
                                             profile, "/photos/2024/summer")

        Assert.Equal($"/out/Holiday/Move/photos-2024-summer/[]/{Date.Now:yyyy-MM-dd}/{Date.Now:yyyy-MM-dd}/{Environment.UserName}", value)
    End Sub

    <Fact>
    Public Sub Encode_StripsTheDriveColonFromFolderCodes()
        Dim profile As New Profile("Holiday", Nothing)

        ' "|" is the separator so that no path separator gets in the way. "C:\photos\2024" gives C
        ' (the colon is dropped), photos and 2024.
        Assert.Equal("C|photos|2024", Profile.Encode("%folder1%|%folder2%|%folderlast%", profile, "C:\photos\2024"))
    End Sub

    <Fact>
    Public Sub Destination_WithCodesIsEncodedFromASourceItem_WithoutCodesIsKept()
        Dim profile As New Profile("Holiday", Nothing)
        profile.SourceItems.Add(New SourceItem("/photos/2024"))

        ' With a % code in it, the destination is encoded from the first source item's path, so
        ' %folderlast% is 2024.
        profile.Destination = "/out/%folderlast%/%yyyy%"
        Assert.True(profile.DestinationRequiresEncoding)
        Assert.Equal($"/out/2024/{Date.Now:yyyy}", profile.DestinationEncoded)
        ' %destination% takes the profile's encoded destination, not the "/a/b" passed in, so the
        ' result still holds 2024.
        Assert.Equal($"/out/2024/{Date.Now:yyyy}/x", Profile.Encode("%destination%/x", profile, "/a/b"))

        ' A destination with no codes is returned as it is.
        profile.Destination = "/out/plain"
        Assert.False(profile.DestinationRequiresEncoding)
        Assert.Equal("/out/plain", profile.DestinationEncoded)
    End Sub

    <Fact>
    Public Sub Encode_ForAnItem_ExpandsTheFileCodes()
        Dim folder As String = Path.Combine(_folder, "sub")
        Directory.CreateDirectory(folder)
        Dim fileName As String = Path.Combine(folder, "Photo.JPG")
        ' UTF-8 text "hello" without a BOM is 5 bytes, which is the %filesize% expected below.
        File.WriteAllText(fileName, "hello")
        Dim profile As New Profile("Holiday", Nothing) With {.Destination = Path.Combine(_folder, "out")}
        Dim source As New SourceItem(_folder)
        Dim item As New Item(profile, source, New FW.IO.Directory.FileItems.FileItem(fileName))

        ' The codes give the extension without its dot and in its own case, the byte count, the
        ' CRC-32 in upper-case hex, and the file's own folder (sub, not the source folder).
        ' %filerot13% applies rot13 to the whole name "Photo.JPG", which gives "Cubgb.WCT".
        Assert.Equal("JPG|5|3610A686|sub|Cubgb.WCT", Profile.Encode("%fileextension%|%filesize%|%crc32%|%folderlast%|%filerot13%", profile, item))
    End Sub

    <Fact>
    Public Sub SaveAndLoad_RoundTripsTheProfileFile()
        ' As FS.Main's Profile Manager makes a new profile: CreateDefault, file named by Guid.
        Dim profile As Profile = Profile.CreateDefault(_folder, "New Profile")
        profile.Name = profile.Guid
        profile.ChangeNameOnly("Sorted Photos")
        ' BurstFast and a depth of 3 are not the defaults, so the round trip shows they were
        ' stored.
        Dim source As New SourceItem("/photos/2024") With {.MaximumFolderDepth = 3, .GetFilesMode = SourceItem.GetFilesModes.BurstFast}
        source.RegexPatterns.Add(New RegexPattern(RegexPattern.RegexPatternTypes.Ignore, "\.tmp$"))
        profile.SourceItems.Add(source)
        profile.Destination = "/out/%yyyy%"
        profile.Destinations.Add(New Destination("Mirror", "/mirror"))
        profile.CopyMode = Profile.CopyModes.Move
        profile.ShowInWindowsExplorer = False
        profile.DoNotAutoProcessViaLauncher = True
        Dim method As FW.AppFramework.Plugins.Plugin = TestApp.Plugin("Method.Extension")
        Dim modifier As FW.AppFramework.Plugins.Plugin = TestApp.Plugin("Modifier.Casing")
        profile.Methods.Add(New ProfileMethodData With {.Method = method, .MethodSettings = method.Settings})
        profile.ActiveMethod = profile.Methods(0)
        profile.Modifiers.Add(New ProfileModifierData With {.Modifier = modifier, .ModifierSettings = modifier.Settings})
        ' ActiveModifiers gets its own list, a copy of Modifiers.
        profile.ActiveModifiers = New List(Of ProfileModifierData)(profile.Modifiers)

        ' Save returns a tuple, and Item1 is whether the write succeeded.
        Assert.True(profile.Save().Item1)
        Assert.Equal(Path.Combine(_folder, profile.Guid & ".fsp"), profile.FileName)

        Dim loaded As Profile = Profile.Load(profile.FileName)

        Assert.NotNull(loaded)
        Assert.Equal("Sorted Photos", loaded.Name)
        Assert.Equal(profile.Guid, loaded.Guid)
        Assert.Equal(profile.FileName, loaded.FileName)
        Assert.Equal("/out/%yyyy%", loaded.Destination)
        Assert.Equal($"/out/{Date.Now:yyyy}", loaded.DestinationEncoded)
        Assert.Equal("/mirror", loaded.Destinations.Single().Path)
        Assert.Equal(Profile.CopyModes.Move, loaded.CopyMode)
        Assert.False(loaded.ShowInWindowsExplorer)
        Assert.True(loaded.DoNotAutoProcessViaLauncher)
        Dim loadedSource As SourceItem = loaded.SourceItems.Single()
        ' The loaded source's Name comes from the last part of its path, "2024".
        Assert.Equal(("/photos/2024", "2024", 3, SourceItem.GetFilesModes.BurstFast), (loadedSource.Path, loadedSource.Name, loadedSource.MaximumFolderDepth, loadedSource.GetFilesMode))
        Assert.Equal((RegexPattern.RegexPatternTypes.Ignore, "\.tmp$"), (loadedSource.RegexPatterns.Single().PatternType, loadedSource.RegexPatterns.Single().Pattern))
        ' Methods and modifiers are saved by Guid and looked up again by Guid after the load.
        Assert.Equal(method.Guid, loaded.ActiveMethodGuid)
        Assert.Equal(method.Guid, loaded.GetMethodData(method.Guid).MethodGuid)
        Assert.NotNull(loaded.GetMethodData(method.Guid).MethodSettings)
        Assert.Equal({modifier.Guid}, loaded.ActiveModifierGuids)
        Assert.Equal(modifier.Guid, loaded.GetModifierData(modifier.Guid).ModifierGuid)
        ' A new profile is stamped with the current version, and its rule uses the current codes.
        Assert.Equal(Profile.PROFILE_VERSION, loaded.ProfileVersion)
        ' The CreateDefault overwrite rule uses the current %file_name%/%file_number%/%file_ext%
        ' codes.
        Assert.Equal("%file_name% (%file_number%).%file_ext%", loaded.OverwriteRules.Single().RenameMask)
    End Sub

    <Fact>
    Public Sub Load_KeepsALiteralHashInANewProfile_AndMigratesAProfileSavedWithoutAVersion()
        Dim profile As Profile = Profile.CreateDefault(_folder, "Hash")
        ' The mask "#" is plain text here, because a versioned profile treats it as a literal.
        profile.OverwriteRules.Single().RenameMask = "%file_name% #%file_number%.%file_ext%"
        Assert.True(profile.Save().Item1)

        Assert.Equal("%file_name% #%file_number%.%file_ext%", Profile.Load(profile.FileName).OverwriteRules.Single().RenameMask)

        ' An older version wrote no ProfileVersion; its "#" is the file number code.
        Dim json As String = System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(profile.FileName), """ProfileVersion"":\s*\d+,", "")
        ' In the old form, "(#)" stood for the file number; loading must turn it into the current
        ' codes and add the version.
        File.WriteAllText(profile.FileName, json.Replace("%file_name% #%file_number%.%file_ext%", "%file% (#).%ext%"))

        Dim loaded As Profile = Profile.Load(profile.FileName)
        Assert.Equal((Profile.PROFILE_VERSION, "%file_name% (%file_number%).%file_ext%"), (loaded.ProfileVersion, loaded.OverwriteRules.Single().RenameMask))
    End Sub

    <Fact>
    Public Sub LoadProfiles_InDocumentsList_SkipsProfilesHiddenFromExplorer()
        ' A folder is given so that Save has somewhere to write these two profiles.
        Dim shown As New Profile("Shown", _folder) With {.ShowInWindowsExplorer = True}
        Dim hidden As New Profile("Hidden", _folder) With {.ShowInWindowsExplorer = False}
        shown.Save()
        hidden.Save()
        ' A file that is not valid JSON must be skipped; it must not stop the listing, since both
        ' calls return only the two good profiles.
        File.WriteAllText(Path.Combine(_folder, "Broken.fsp"), "{ not json")

        Assert.Equal({"Shown"}, Profile.LoadProfiles(_folder, Profile.LoadProfilesOptions.InDocumentsList).Select(Function(p) p.Name))
        ' The names are sorted so the check does not depend on the order in which files are
        ' listed.
        Assert.Equal({"Hidden", "Shown"}, Profile.LoadProfiles(_folder).Select(Function(p) p.Name).OrderBy(Function(n) n))
    End Sub

End Class
