' Decides what happens to a file item whose target may already exist: it is skipped, overwritten
' or renamed. ProcessItem first asks the single-argument IsItemConsideredDuplicate. It then walks
' the active profile's overwrite rules in list order, reads one field of the item for each rule,
' and lets the first enabled rule whose regex matches decide. If no rule matches, the profile's
' no-match action compares size, write time or a CRC32 hash. A RenameUsingMask rule calls
' GenerateRenameMask, which passes the mask through a chain of token-replacing helpers and, for a
' file-number token, probes numbered candidates on disk with the two-argument duplicate test;
' every setting is read from Profiles.Active and every result is written onto the item.
Imports System.Text.RegularExpressions
Imports FS.Plugins
Imports FS.Plugins.Utility
Imports FW.ExtensionMethods

Namespace Core
    ''' <summary>
    ''' The XmlType attribute fixes the name the XML serializer uses for this type, whatever
    ''' namespace it is declared in.
    ''' </summary>
    <System.Xml.Serialization.XmlType("FS.Main.Core.OverwriteRules")>
    Friend Class OverwriteRules

#Region "Methods"

        ''' <summary>
        ''' Works in three stages, and each stage can end the sub early: the duplicate check, the
        ''' ordered rule list, then the profile's fallback no-match action. When a stage ends the
        ''' sub, the later stages never run. A skipped item always gets IsProcessed False, Skipped
        ''' status and a message naming the setting that caused it, so the caller can report why a
        ''' file was left alone.
        ''' </summary>
        Friend Shared Sub ProcessItem(ByRef item As Item)

            'Exit if item is considered duplicate
            If IsItemConsideredDuplicate(item) Then
                ' A duplicate is skipped before any rule is read, so no rule, not even an
                ' Overwrite rule, can force a copy over an identical file.
                item.IsProcessed = False
                item.Status = Enumerations.Results.Skipped
                item.StatusMessage = "Item is considered a duplicate."
                Exit Sub
            End If

            'Run RuleSet overwrite rules
            For r As Integer = 0 To Profiles.Active.OverwriteRules.Count - 1
                ' Rules are taken in list order. Each of the three handled actions ends the sub,
                ' so at most one rule ever acts on an item, and moving a rule earlier gives it
                ' priority.
                Dim currentRule As Rule = Profiles.Active.OverwriteRules(r)
                ' A disabled rule is skipped without its field being read or its regex being
                ' tested.
                If currentRule.IsEnabled = False Then Continue For

                'Get input text
                Dim inputText As String = ""
                ' The chosen field supplies the text the rule's regex is tested against. A Field
                ' value not listed here leaves inputText empty.
                Select Case currentRule.Field
                    ' GetFileNameWithoutExtension removes only the last extension, so
                    ' "archive.tar.gz" gives "archive.tar".
                    Case Fields.OldFilename : inputText = IO.Path.GetFileNameWithoutExtension(item.OldFile.FileName)
                    ' GetExtension keeps the leading dot, so "archive.tar.gz" gives ".gz" and a
                    ' name with no extension gives "". A rule's regex must allow for the dot.
                    Case Fields.OldExtension : inputText = IO.Path.GetExtension(item.OldFile.FileName)
                    Case Fields.OldPathFilenameExtension : inputText = item.OldFile.PathAndFilename
                    Case Fields.OldPath : inputText = item.OldFile.Path
                    Case Fields.OldFilenameExtension : inputText = item.OldFile.FileName

                    ' The New* fields read NewFile, the item's planned target, in the same way the
                    ' Old* fields above read OldFile.
                    Case Fields.NewFilename : inputText = IO.Path.GetFileNameWithoutExtension(item.NewFile.FileName)
                    Case Fields.NewExtension : inputText = IO.Path.GetExtension(item.NewFile.FileName)
                    Case Fields.NewPathFilenameExtension : inputText = item.NewFile.PathAndFileName
                    Case Fields.NewPath : inputText = item.NewFile.Path
                    Case Fields.NewFilenameExtension : inputText = item.NewFile.FileName

                    ' Size, dates and attributes always come from OldFile. They are formatted with
                    ' the default ToString, so a date regex has to match the current culture's
                    ' date format.
                    Case Fields.FileSize : inputText = item.OldFile.FileSize.ToString
                    Case Fields.FileDateAccessed : inputText = item.OldFile.LastAccessTime.ToString
                    Case Fields.FileDateCreated : inputText = item.OldFile.CreationTime.ToString
                    Case Fields.FileDateModified : inputText = item.OldFile.LastWriteTime.ToString
                    ' Spaces are removed from the attribute text, so a combined value such as "A,
                    ' B" is tested as "A,B".
                    Case Fields.FileAttributes : inputText = item.OldFile.Attributes.ToString.Replace(" ", "")
                End Select

                'Exit if regex rule does not match
                If currentRule.RegEx.Length <> 0 AndAlso
                 currentRule.RegEx <> ".*" AndAlso
                 currentRule.RegEx <> ".+" AndAlso
                 Not FS.Plugins.Utility.RegEx.IsMatch(inputText, currentRule.RegEx, RegexOptions.IgnoreCase) Then
                    ' An empty pattern, ".*" or ".+" counts as a match without running any regex,
                    ' so ".+" also matches an empty input here. Any other pattern is matched
                    ' ignoring case, and a miss moves on to the next rule.
                    Continue For
                End If

                'Apply Action
                Select Case currentRule.Action
                    ' Ignore skips the item. No later rule and no no-match action is consulted.
                    Case Rule.Actions.Ignore
                        item.IsProcessed = False
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "Overwrite rule is set to Ignore."
                        Exit Sub

                    ' Overwrite leaves IsProcessed, Status and NewFile as they were on entry, and
                    ' the no-match action below is bypassed.
                    Case Rule.Actions.Overwrite
                        Exit Sub

                    Case Rule.Actions.RenameUsingMask
                        ' The mask yields a full destination path. The path is built on
                        ' NewFile.Path, so a mask may also add subfolders.
                        Dim output As String = GenerateRenameMask(currentRule, item)
                        ' An empty mask result skips the item rather than sending it to a blank
                        ' name.
                        If output.IsEmpty(True) = True Then
                            item.IsProcessed = False
                            item.Status = Enumerations.Results.Skipped
                            item.StatusMessage = "RenamingUsingMask was empty."
                            Exit Sub
                        End If
                        ' The path is split back into folder and name. For example, NewFile.Path
                        ' "D:\Out" with the mask "sub\%file_name%.bak" and Name "report" gives
                        ' Path "D:\Out\sub" and FileName "report.bak".
                        item.NewFile.Path = IO.Path.GetDirectoryName(output)
                        item.NewFile.FileName = IO.Path.GetFileName(output)
                        Exit Sub
                End Select
            Next

            'Run default profile overwrite rules
            Select Case Profiles.Active.OverwriteNoMatchAction
                ' The profile's no-match action is reached only when no enabled rule matched,
                ' which includes an empty rule list. Old is treated as the source and New as the
                ' existing destination.
                Case Profile.OverwriteNoMatchActions.Ignore
                    item.IsProcessed = False
                    item.Status = Enumerations.Results.Skipped
                    item.StatusMessage = "OverwriteNoMatchAction is set to Ignore."
                    Exit Sub

                Case Profile.OverwriteNoMatchActions.Ignore_IfDifferent
                    ' Ignore_IfDifferent skips as soon as a cheap check differs. For example,
                    ' sizes 100 and 120 skip at once, and the files are hashed only when both size
                    ' and write time are equal.
                    If item.OldFile.FileSize <> item.NewFile.FileSize Then
                        item.IsProcessed = False
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Ignore_IfDifferent set to FileSize: new/old item is different."
                        Exit Sub

                    ElseIf item.OldFile.LastWriteTime <> item.NewFile.LastWriteTime Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Ignore_IfDifferent set to LastWriteTime: new/old item is different."
                        item.IsProcessed = False
                        Exit Sub

                    Else
                        ' CRC32 of the source file and of the file at
                        ' NewFile.DestinationPathAndFileName. They are compared upper-cased, so
                        ' differences in hex letter case do not matter.
                        Dim sourceHash As String = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.OldFile.PathAndFilename, Nothing)
                        Dim destinationHash As String = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.NewFile.DestinationPathAndFileName, Nothing)
                        ' Equal hashes mark the item for processing, so under this action only
                        ' content that is the same on both sides is overwritten.
                        item.IsProcessed = sourceHash.ToUpperInvariant = destinationHash.ToUpperInvariant()

                        If item.IsProcessed = False Then
                            item.Status = Enumerations.Results.Skipped
                            item.StatusMessage = "OverwriteNoMatchAction.Ignore_IfDifferent set to Hash: new/old item is different."
                            Exit Sub
                        End If
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Ignore_IfSourceSmaller
                    ' Equal sizes count as processed. For example, old 100 and new 200 is skipped,
                    ' while 200 and 200 goes ahead.
                    item.IsProcessed = (item.OldFile.FileSize >= item.NewFile.FileSize)

                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Ignore_IfSourceSmaller set to FileSize: source item is smaller."
                        Exit Sub
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Ignore_IfSourceBigger
                    ' Equal sizes are processed. Only a source strictly larger than the
                    ' destination is skipped.
                    item.IsProcessed = (item.OldFile.FileSize <= item.NewFile.FileSize)

                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Ignore_IfSourceBigger set to FileSize: source item is bigger."
                        Exit Sub
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Ignore_IfSourceNewer
                    ' Equal write times are processed. Only a strictly newer source is skipped.
                    item.IsProcessed = (item.OldFile.LastWriteTime <= item.NewFile.LastWriteTime)

                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Ignore_IfSourceNewer set to LastWriteTime: source item is newer."
                        Exit Sub
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Ignore_IfSourceOlder
                    ' Equal write times are processed. Only a strictly older source is skipped.
                    item.IsProcessed = (item.OldFile.LastWriteTime >= item.NewFile.LastWriteTime)

                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Ignore_IfSourceOlder set to LastWriteTime: source item is older."
                        Exit Sub
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Overwrite_IfDifferent
                    ' A difference in size, or else in write time, means the item is overwritten
                    ' right away without hashing. For example, sizes 100 and 120 give IsProcessed
                    ' True.
                    If item.OldFile.FileSize <> item.NewFile.FileSize Then
                        item.IsProcessed = True
                        Exit Sub
                    ElseIf item.OldFile.LastWriteTime <> item.NewFile.LastWriteTime Then
                        item.IsProcessed = True
                        Exit Sub
                    End If

                    ' Hashing is reached only when size and write time are both equal, so CRC32
                    ' decides whether the content really differs.
                    Dim sourceHash As String = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.OldFile.PathAndFilename, Nothing)
                    Dim destinationHash As String = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.NewFile.DestinationPathAndFileName, Nothing)
                    ' Unlike Ignore_IfDifferent, equal hashes here mean skip, so identical content
                    ' is not copied again.
                    item.IsProcessed = sourceHash.ToUpperInvariant <> destinationHash.ToUpperInvariant

                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Overwrite_IfDifferent set to Hash: source item hash is different."
                        Exit Sub
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Overwrite_IfSourceSmaller
                    ' The comparison is strict, so equal sizes are skipped. For example, old 200
                    ' and new 200 gives IsProcessed False.
                    item.IsProcessed = (item.OldFile.FileSize < item.NewFile.FileSize)
                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Overwrite_IfSourceSmaller set to FileSize: source item is bigger."
                        Exit Sub
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Overwrite_IfSourceBigger
                    ' The comparison is strict, so equal sizes are skipped.
                    item.IsProcessed = (item.OldFile.FileSize > item.NewFile.FileSize)
                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Overwrite_IfSourceBigger set to FileSize: source item is smaller."
                        Exit Sub
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Overwrite_IfSourceNewer
                    ' The comparison is strict, so equal write times are skipped.
                    item.IsProcessed = (item.OldFile.LastWriteTime > item.NewFile.LastWriteTime)
                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Overwrite_IfSourceNewer set to LastWriteTime: source item is older."
                        Exit Sub
                    End If
                    Exit Select

                Case Profile.OverwriteNoMatchActions.Overwrite_IfSourceOlder
                    ' The comparison is strict, so equal write times are skipped.
                    item.IsProcessed = (item.OldFile.LastWriteTime < item.NewFile.LastWriteTime)
                    If item.IsProcessed = False Then
                        item.Status = Enumerations.Results.Skipped
                        item.StatusMessage = "OverwriteNoMatchAction.Overwrite_IfSourceOlder set to LastWriteTime: source item is newer."
                        Exit Sub
                    End If
                    Exit Select

                ' Overwrite, like a value not listed here, leaves the item's fields as they were
                ' on entry.
                Case Profile.OverwriteNoMatchActions.Overwrite
                    Exit Select
            End Select
        End Sub

        ''' <summary>
        ''' Builds the destination path from the rule's mask. It replaces the filename tokens, runs
        ''' each token helper in turn, then, if a number token is present, probes numbered
        ''' candidates on disk. It returns the folder joined with the result, or Nothing when the
        ''' probe loop limit is hit.
        ''' </summary>
        Private Shared Function GenerateRenameMask(rule As Rule, item As FS.Plugins.Item) As String

            'Debug
            App.Exceptions.AdditionalData.Add("Rule.Field", rule.Field.ToString)
            ' The rule's settings and the old file name are added to App.Exceptions.AdditionalData
            ' before expansion starts.
            App.Exceptions.AdditionalData.Add("Rule.Action", rule.Action.ToString)
            App.Exceptions.AdditionalData.Add("Rule.RegEx", rule.RegEx)
            App.Exceptions.AdditionalData.Add("Rule.RenameMask", rule.RenameMask)
            App.Exceptions.AdditionalData.Add("OldFile.Name", item.OldFile.Name)

            'Input
            Dim name As String = item.OldFile.Name
            ' The extension has no dot, so a mask must write the dot itself, as in
            ' "%file_name%.%file_ext%".
            Dim ext As String = item.OldFile.ExtensionNoDot

            'Process
            Dim output As String = rule.RenameMask

            'Replace common wildcards
            Dim altFileName As String = If(item.OldFile.FileNameAlternate.IsNotEmpty,
             IO.Path.GetFileNameWithoutExtension(item.OldFile.FileNameAlternate),
             "")
            ' String.Replace is case-sensitive, so tokens are replaced only when written in
            ' lowercase in the mask. The helpers' upper-cased guard checks accept any case, but
            ' their replacements do not.
            output = output.Replace("%file_name%", name)
            ' An item without an alternate name has this token removed, leaving nothing in its
            ' place.
            output = output.Replace("%file_alt%", altFileName)
            output = output.Replace("%file_ext%", ext)
            ' Each helper returns at once when its token prefix is absent. The number token is
            ' left for last, so every candidate name already carries all the other substitutions.
            output = GenerateRenameMask_InjectCode_FileMetadata_Paths(item, output)
            output = GenerateRenameMask_InjectCode_FileMetadata_DateCreated(item, output)
            output = GenerateRenameMask_InjectCode_FileMetadata_DateAccessed(item, output)
            output = GenerateRenameMask_InjectCode_FileMetadata_DateWritten(item, output)
            output = GenerateRenameMask_InjectCode_FileMetadata_Size(item, output)
            output = GenerateRenameMask_InjectCode_FileMetadata_Attributes(item, output)
            output = GenerateRenameMask_InjectCode_Clock(output)
            output = GenerateRenameMask_InjectCode_System_Information(item, output)
            output = GenerateRenameMask_InjectCode_Miscellaneous(item, output)

            'Inject file number
            Dim destinationPathAndFile As String = IO.Path.Combine(item.NewFile.Path, output)
            ' The upper-cased test finds the token in any case, but the replacement inside the
            ' loop matches only "%file_number%" in lowercase.
            If output.ToUpperInvariant.Contains("%FILE_NUMBER%") Then
                Dim outputWithHash As String = output
                ' Numbering starts at 1, because the counter is raised before its first use.
                Dim hashCount As Integer = 0
                Do
                    'Increase hash count
                    hashCount += 1
                    ' The limit check comes before the candidate is tried, so a limit of 100 tries
                    ' the numbers 1 to 99. Hitting it logs a warning and returns Nothing.
                    If hashCount = AppSettings.Advanced.RenameMaskLoopLimit Then
                        App.Logging.Add(String.Format("GenerateRenameMask loop limit of {0} hit. Out is '{1}'. OutWithHash is '{2}'. Force exiting.", AppSettings.Advanced.RenameMaskLoopLimit, output, outputWithHash), FW.AppFramework.Logging.LogLevel.Warning)
                        Return Nothing
                    End If

                    'Update 'output' with hash
                    output = outputWithHash.Replace("%file_number%", hashCount.ToString)

                    'Exit loop if item doesn't exist
                    Dim exists As (Boolean, String) = System.IO.Path.Combine(item.NewFile.DestinationPath, output).ExistsOnDisk()
                    ' Only Item1 of the existence result, whether the path exists, is used.
                    If exists.Item1 = True Then
                        'Duplicate detection
                        If IsItemConsideredDuplicate(item, IO.Path.Combine(item.NewFile.DestinationPath, output)) Then
                            ' An existing candidate that matches the source under the profile's
                            ' comparison settings ends the search with IsProcessed False. The path
                            ' returned is then the one built before the loop.
                            item.IsProcessed = False
                            Exit Do
                        End If
                        ' An existing file that is not a duplicate means this number is taken, so
                        ' the next number is tried.
                        Continue Do

                    Else
                        ' The first free number wins. Existence was tested under
                        ' NewFile.DestinationPath, and the returned path is built on NewFile.Path.
                        destinationPathAndFile = IO.Path.Combine(item.NewFile.Path, output)
                        Exit Do
                    End If
                Loop
            End If

            'Return output
            Return destinationPathAndFile
        End Function

        ''' <summary>
        ''' The year is written unpadded, and the other parts are padded to two digits, so month 3
        ''' becomes "03" and hour 2 becomes "02".
        ''' </summary>
        Private Shared Function GenerateRenameMask_InjectCode_FileMetadata_DateCreated(item As FS.Plugins.Item, value As String) As String
            If Not value.ToUpperInvariant.Contains("%CREATED_") Then Return value
            value = value.Replace("%created_year%", item.OldFile.CreationTime.Year.ToString)
            value = value.Replace("%created_month%", item.OldFile.CreationTime.Month.ToString("00"))
            value = value.Replace("%created_day%", item.OldFile.CreationTime.Day.ToString("00"))
            value = value.Replace("%created_hour%", item.OldFile.CreationTime.Hour.ToString("00"))
            value = value.Replace("%created_minute%", item.OldFile.CreationTime.Minute.ToString("00"))
            value = value.Replace("%created_second%", item.OldFile.CreationTime.Second.ToString("00"))
            Return value
        End Function

        ''' <summary>
        ''' Uses the same padding as the created-date tokens, but reads OldFile.LastAccessTime.
        ''' </summary>
        Private Shared Function GenerateRenameMask_InjectCode_FileMetadata_DateAccessed(item As FS.Plugins.Item, value As String) As String
            If Not value.ToUpperInvariant.Contains("%ACCESSED_") Then Return value
            value = value.Replace("%accessed_year%", item.OldFile.LastAccessTime.Year.ToString)
            value = value.Replace("%accessed_month%", item.OldFile.LastAccessTime.Month.ToString("00"))
            value = value.Replace("%accessed_day%", item.OldFile.LastAccessTime.Day.ToString("00"))
            value = value.Replace("%accessed_hour%", item.OldFile.LastAccessTime.Hour.ToString("00"))
            value = value.Replace("%accessed_minute%", item.OldFile.LastAccessTime.Minute.ToString("00"))
            value = value.Replace("%accessed_second%", item.OldFile.LastAccessTime.Second.ToString("00"))
            Return value
        End Function

        ''' <summary>
        ''' Uses the same padding as the created-date tokens, but reads OldFile.LastWriteTime.
        ''' </summary>
        Private Shared Function GenerateRenameMask_InjectCode_FileMetadata_DateWritten(item As FS.Plugins.Item, value As String) As String
            If Not value.ToUpperInvariant.Contains("%WRITTEN_") Then Return value
            value = value.Replace("%written_year%", item.OldFile.LastWriteTime.Year.ToString)
            value = value.Replace("%written_month%", item.OldFile.LastWriteTime.Month.ToString("00"))
            value = value.Replace("%written_day%", item.OldFile.LastWriteTime.Day.ToString("00"))
            value = value.Replace("%written_hour%", item.OldFile.LastWriteTime.Hour.ToString("00"))
            value = value.Replace("%written_minute%", item.OldFile.LastWriteTime.Minute.ToString("00"))
            value = value.Replace("%written_second%", item.OldFile.LastWriteTime.Second.ToString("00"))
            Return value
        End Function

        ''' <summary>
        ''' Each unit uses integer division, so values are truncated. For example, 5,368,709,120
        ''' bytes gives sizegb 5, sizemb 5120, sizekb 5242880 and sizetb 0.
        ''' </summary>
        Private Shared Function GenerateRenameMask_InjectCode_FileMetadata_Size(item As FS.Plugins.Item, value As String) As String
            If Not value.ToUpperInvariant.Contains("%FILE_SIZE") Then Return value
            Dim sizeB As Long = item.OldFile.FileSize
            Dim sizeKB, sizeMB, sizeGB, sizeTB As Long
            ' A size of zero or less leaves every larger unit at 0, while %file_sizeb% shows the
            ' raw value.
            If item.OldFile.FileSize > 0 Then
                sizeTB = sizeB \ 1024 \ 1024 \ 1024 \ 1024
                sizeGB = sizeB \ 1024 \ 1024 \ 1024
                sizeMB = sizeB \ 1024 \ 1024
                sizeKB = sizeB \ 1024
            End If
            value = value.Replace("%file_sizetb%", sizeTB.ToString)
            value = value.Replace("%file_sizegb%", sizeGB.ToString)
            value = value.Replace("%file_sizemb%", sizeMB.ToString)
            value = value.Replace("%file_sizekb%", sizeKB.ToString)
            value = value.Replace("%file_sizeb%", sizeB.ToString)
            Return value
        End Function

        ''' <summary>
        ''' Only the first character of Drive is used, so "C:\" gives "C". An empty Drive removes
        ''' the token.
        ''' </summary>
        Private Shared Function GenerateRenameMask_InjectCode_FileMetadata_Paths(item As FS.Plugins.Item, value As String) As String
            If Not value.ToUpperInvariant.Contains("%DRIVE_") Then Return value
            value = value.Replace("%drive_letter%", If(item.OldFile.Drive.IsNotEmpty, item.OldFile.Drive.Substring(0, 1), ""))
            Return value
        End Function

        ''' <summary>
        ''' The "%FILE_" guard is broad, so any other remaining file token, such as %file_number%,
        ''' also lets these replacements run.
        ''' </summary>
        Private Shared Function GenerateRenameMask_InjectCode_FileMetadata_Attributes(item As FS.Plugins.Item, value As String) As String
            If Not value.ToUpperInvariant.Contains("%FILE_") Then Return value
            value = value.Replace("%file_attr%", FW.IO.File.GetFileAttributesAsAbbreviatedString(item.OldFile.Attributes, FW.IO.File.FileAttributesOption.DefaultAttributes, "-"))
            value = value.Replace("%file_attrall%", FW.IO.File.GetFileAttributesAsAbbreviatedString(item.OldFile.Attributes, FW.IO.File.FileAttributesOption.All, "-"))
            Return value
        End Function

        ''' <summary>
        ''' The token is replaced with the computer name, or with an empty string when that name is
        ''' empty.
        ''' </summary>
        Private Shared Function GenerateRenameMask_InjectCode_System_Information(item As FS.Plugins.Item, value As String) As String
            If Not value.ToUpperInvariant.Contains("%SYSINFO_") Then Return value
            Dim systemName As String
            systemName = My.Computer.Name
            If systemName.IsEmpty(True) Then
                systemName = ""
            End If
            value = value.Replace("%sysinfo_name%", systemName)
            Return value
        End Function

        ''' <summary>
        ''' Uses the current local time at the moment of expansion, not any file time. Day of year
        ''' is padded to three digits, so day 32 gives "032". The month name follows the current
        ''' culture, and the day of week is the enum name.
        ''' </summary>
        Private Shared Function GenerateRenameMask_InjectCode_Clock(value As String) As String
            If Not value.ToUpperInvariant.Contains("%CLOCK_") Then Return value
            value = value.Replace("%clock_hour%", DateTime.Now.Hour.ToString("00"))
            value = value.Replace("%clock_minute%", DateTime.Now.Minute.ToString("00"))
            value = value.Replace("%clock_second%", DateTime.Now.Second.ToString("00"))
            value = value.Replace("%clock_ticks%", DateTime.Now.Ticks.ToString)
            value = value.Replace("%clock_dayofweek%", DateTime.Now.DayOfWeek.ToString)
            value = value.Replace("%clock_dayofyear%", DateTime.Now.DayOfYear.ToString("000"))
            value = value.Replace("%clock_namedmonth%", DateTime.Now.ToString("MMMM"))
            Return value
        End Function

        ''' <summary>
        ''' One GUID is generated per call. It is 32 lowercase hex digits with the hyphens removed,
        ''' and both token forms receive the same value.
        ''' </summary>
        Friend Shared Function GenerateRenameMask_InjectCode_Miscellaneous(item As FS.Plugins.Item, value As String) As String
            If Not value.ToUpperInvariant.Contains("GUID") Then
                Return value
            End If

            'GUID
            Dim valueGUID As String = Guid.NewGuid.ToString.Replace("-", "").ToLower
            ' "%guid%" receives the lowercase GUID.
            If value.ToUpperInvariant.Contains("%GUID%") Then value = value.Replace("%guid%", valueGUID)
            ' "^guid^" receives the same GUID in uppercase.
            If value.ToUpperInvariant.Contains("^GUID^") Then value = value.Replace("^guid^", valueGUID.ToUpper)

            'Return value
            Return value
        End Function

        ''' <summary>
        ''' Compares the source with an existing file at destinationFile, as used for numbered
        ''' candidates. It returns False when no comparison fields are set. ContentHash compares
        ''' the hashes of both files, and an unrecognised algorithm counts as not a duplicate. For
        ''' FileMetadata every selected field must match, and the first difference returns False.
        ''' </summary>
        Friend Shared Function IsItemConsideredDuplicate(ByVal item As FS.Plugins.Item, ByVal destinationFile As String) As Boolean
            'If no tests set then return False
            If Profiles.Active.OverwriteOptions.ComparisonMetadataFields = Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.None Then
                Return False
            End If
            ' Any comparison method other than Metadata, not only Content, goes to hashing, and
            ' file size is not checked first. This differs from the single-argument overload.
            If Profiles.Active.OverwriteOptions.ComparisonMethod <> Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Metadata Then
                Dim hashSource As String
                Dim hashDestination As String
                ' The source file is hashed against the candidate file passed in, not against
                ' NewFile's destination.
                Select Case Profiles.Active.OverwriteOptions.ComparisonContentHashAlgorithm
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.SHA1
                        hashSource = FW.Security.Cryptography.Hashing.Sha1Hash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Sha1Hash(destinationFile, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.SHA256
                        hashSource = FW.Security.Cryptography.Hashing.Sha256Hash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Sha256Hash(destinationFile, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.SHA384
                        hashSource = FW.Security.Cryptography.Hashing.Sha384Hash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Sha384Hash(destinationFile, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.SHA512
                        hashSource = FW.Security.Cryptography.Hashing.Sha512Hash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Sha512Hash(destinationFile, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.CRC32
                        hashSource = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(destinationFile, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.MD5
                        hashSource = FW.Security.Cryptography.Hashing.MD5Hash(item.OldFile.PathAndFilename)
                        hashDestination = FW.Security.Cryptography.Hashing.MD5Hash(destinationFile)
                    Case Else
                        Return False
                End Select
                ' Hash strings are compared without regard to case. A file that cannot be read
                ' gives Nothing, which matches only another Nothing.
                Return String.Equals(hashSource, hashDestination, StringComparison.OrdinalIgnoreCase)
            End If

            'Compare file name
            If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileName) Then
                ' Only the file name part of destinationFile is compared. A plain <> is used,
                ' without the ToUpper that the single-argument overload applies.
                If item.OldFile.FileName <> IO.Path.GetFileName(destinationFile) Then
                    Return False
                End If
            End If

            'Compare file metadata
            Dim FI As IO.FileInfo
            Try
                ' If getting FileInfo for the candidate throws, the error is logged and the
                ' candidate counts as a duplicate, which ends the numbering search in
                ' GenerateRenameMask.
                FI = New IO.FileInfo(destinationFile)
            Catch ex As Exception
                App.Logging.Add(String.Format("Error getting file information for destination file to test if it is identical to source item. destinationFile: '{0}'. Error: {1}", destinationFile, ex.Message), FW.AppFramework.Logging.LogLevel.Error, NameOf(OverwriteRules) & "." & NameOf(IsItemConsideredDuplicate))
                Return True
            End Try

            'Compare size
            If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileSize) Then
                ' The source's recorded size is compared with the candidate's current length on
                ' disk.
                If item.OldFile.FileSize <> FI.Length Then
                    Return False
                End If
            End If

            'Compare date created
            If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateCreated) Then
                ' Creation times must be exactly equal.
                If item.OldFile.CreationTime <> FI.CreationTime Then
                    Return False
                End If
            End If

            'Compare date modified
            If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateModified) Then
                ' Write times must be exactly equal.
                If item.OldFile.LastWriteTime <> FI.LastWriteTime Then
                    Return False
                End If
            End If

            'Compare date accessed
            If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateAccessed) Then
                ' Access times must be exactly equal.
                If item.OldFile.LastAccessTime <> FI.LastAccessTime Then
                    Return False
                End If
            End If
            ' Every selected field matched, so the candidate is a duplicate.
            Return True
        End Function

        ''' <summary>
        ''' Compares OldFile with NewFile before any rule runs. FileMetadata checks each selected
        ''' field, comparing names without regard to case, and with no field selected nothing
        ''' counts as a duplicate. ContentHash rejects differing sizes first, so files are hashed
        ''' only when their sizes match.
        ''' </summary>
        Friend Shared Function IsItemConsideredDuplicate(ByVal item As FS.Plugins.Item) As Boolean
            'Exit if comparing metadata and determine metadata is different
            If Profiles.Active.OverwriteOptions.ComparisonMethod = Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Metadata Then
                'If no tests set then return False
                If Profiles.Active.OverwriteOptions.ComparisonMetadataFields = Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.None Then
                    Return False
                End If

                'Compare 'Name'
                If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileName) Then
                    If item.OldFile.FileName.ToUpper <> item.NewFile.FileName.ToUpper Then
                        Return False
                    End If
                End If

                'Compare 'Size'
                If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileSize) Then
                    ' Sizes are compared only from the values already held on OldFile and NewFile.
                    If item.OldFile.FileSize <> item.NewFile.FileSize Then
                        Return False
                    End If
                End If

                'Compare 'Date Created'
                If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateCreated) Then
                    ' Creation times must be exactly equal.
                    If item.OldFile.CreationTime <> item.NewFile.CreationTime Then
                        Return False
                    End If
                End If

                'Compare 'Date Written'
                If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateModified) Then
                    ' Write times must be exactly equal.
                    If item.OldFile.LastWriteTime <> item.NewFile.LastWriteTime Then
                        Return False
                    End If
                End If

                'Compare 'Date Accessed'
                If Profiles.Active.OverwriteOptions.ComparisonMetadataFields.HasFlag(Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateAccessed) Then
                    ' Access times must be exactly equal.
                    If item.OldFile.LastAccessTime <> item.NewFile.LastAccessTime Then
                        Return False
                    End If
                End If

                'Return considered duplicate
                Return True
            End If

            'Exit if method is set to content hash and hash is different
            If Profiles.Active.OverwriteOptions.ComparisonMethod = Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Content Then
                ' This block runs only in Content mode. A method that is neither Metadata nor
                ' Content passes both blocks and reaches the final Return True, so the item counts
                ' as a duplicate.
                If item.OldFile.FileSize <> item.NewFile.FileSize Then
                    Return False
                End If
                Dim hashSource As String
                Dim hashDestination As String
                ' The source is hashed against NewFile.DestinationPathAndFileName with the
                ' algorithm the profile selects.
                Select Case Profiles.Active.OverwriteOptions.ComparisonContentHashAlgorithm
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.SHA1
                        hashSource = FW.Security.Cryptography.Hashing.Sha1Hash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Sha1Hash(item.NewFile.DestinationPathAndFileName, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.SHA256
                        hashSource = FW.Security.Cryptography.Hashing.Sha256Hash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Sha256Hash(item.NewFile.DestinationPathAndFileName, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.SHA384
                        hashSource = FW.Security.Cryptography.Hashing.Sha384Hash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Sha384Hash(item.NewFile.DestinationPathAndFileName, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.SHA512
                        hashSource = FW.Security.Cryptography.Hashing.Sha512Hash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Sha512Hash(item.NewFile.DestinationPathAndFileName, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.CRC32
                        hashSource = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.OldFile.PathAndFilename, Nothing)
                        hashDestination = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.NewFile.DestinationPathAndFileName, Nothing)
                    Case Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.MD5
                        hashSource = FW.Security.Cryptography.Hashing.MD5Hash(item.OldFile.PathAndFilename)
                        hashDestination = FW.Security.Cryptography.Hashing.MD5Hash(item.NewFile.DestinationPathAndFileName)
                    Case Else
                        Return False
                End Select
                ' Both hashes are upper-cased before comparing, so differences in hex letter case
                ' are ignored.
                Return hashSource.ToUpper = hashDestination.ToUpper
            End If

            'Return as considered duplicate
            Return True
        End Function

#End Region

    End Class

End Namespace
