Imports SixLabors.ImageSharp
Imports SixLabors.ImageSharp.Metadata.Profiles.Exif
Imports FW.ExtensionMethods

''' <summary>
''' Shared-only helper. Initialize must run first to load the extension lists and token mappings,
''' which all later calls share. GetValue fills rename tokens in a pattern; GetValues lists every
''' readable value of a photo.
''' </summary>
<System.Xml.Serialization.XmlType("Method.Exif.ExifImage")>
Friend Class ExifImage

#Region " Initialize / shared properties "

    ' Maps each supported EXIF tag to its rename token.
    Private Shared tagMappings As Dictionary(Of ExifTag, String)

    ' Provided by Settings class
    Friend Shared LimitedToExtensions As New List(Of String)
    Friend Shared JpegExtensions As New List(Of String)
    Friend Shared HeicExtensions As New List(Of String)

    ''' <summary>
    ''' The Exif metadata Method doesn't care about anything beyond the main filter (photos only). It has an Advanced Settings toggle to 
    ''' exclude JPEG entirely; currently that is the only file type restriction ability it needs. Settings are identical between 
    ''' "internal" workflow and SequentialExifRename.
    ''' </summary>
    Friend Shared Sub Initialize(settings As Settings)

        ' A new, empty dictionary is created on every call. The count check below therefore always
        ' passes, and the mappings are rebuilt each time Initialize runs.
        tagMappings = New Dictionary(Of ExifTag, String)

        JpegExtensions.Clear()
        ' Entries are split on ';' and empty entries are dropped, so "jpg;;jpeg;" yields two
        ' entries. They are compared with a lowercased extension without its dot, so they only
        ' match when stored that way.
        JpegExtensions.AddRange(settings.LimitExifFormatsJpeg.Split({";"c}, StringSplitOptions.RemoveEmptyEntries))

        HeicExtensions.Clear()
        HeicExtensions.AddRange(settings.LimitExifFormatsHeic.Split({";"c}, StringSplitOptions.RemoveEmptyEntries))

        ' Union of both lists; an extension present in both settings appears twice.
        LimitedToExtensions.Clear()
        LimitedToExtensions.AddRange(JpegExtensions)
        LimitedToExtensions.AddRange(HeicExtensions)

        If tagMappings.Count = 0 Then CreateExifMappings()

    End Sub

#End Region

#Region " Public methods "

    ''' <remarks>We are checking for no format limits first, and by extension assuming these are JPEG tags instead of automatically limiting
    ''' filetype to JPEG within the code here. Otherwise, we need non-JPEG limiting to apply the tag restriction and return NULL. If EXIF is 
    ''' limited to JPEG (or basically any other type), then the task can be excluded upstream and never calls stuff like this, regardless.</remarks>
    Friend Overloads Shared Function GetValue(fileName As String, settings As Settings, tags As String, ByRef atLeastOneTagFailed As Boolean, Optional filenameFriendlyResult As Boolean = False) As String

        ' Before Initialize has run, the pattern comes back unchanged. After it, a JPEG read that
        ' finds no EXIF profile returns Nothing, as any HEIC failure does.
        ' atLeastOneTagFailed is read as well as set: passing True removes every token that is
        ' present.
        If tagMappings Is Nothing OrElse tagMappings?.Count = 0 Then
            Return tags
        Else
            Dim returnString As String = tags
            ' E.g. "IMG_01.JPG" gives "jpg". A file without an extension gives an empty string,
            ' which matches no list entry.
            Dim ext As String = IO.Path.GetExtension(fileName).Replace(".", "").ToLower         ' filterconditionfactory normally steps in and does this if you are using internal names dialog
            ' AndAlso binds tighter than OrElse, so this reads (no limit and not a HEIC extension)
            ' or (limit and a listed JPEG extension). With no limit, "png" makes both checks True:
            ' ImageSharp is tried first and LibHeif only if it yields no profile. A listed "heic"
            ' skips ImageSharp.
            Dim jpgCheck As Boolean = Not settings.LimitExifToFormats AndAlso Not HeicExtensions.Contains(ext) OrElse (settings.LimitExifToFormats AndAlso JpegExtensions.Contains(ext))
            ' Mirror of jpgCheck. With no limit, any extension not listed as JPEG may go on to
            ' LibHeif; with a limit, only listed HEIC extensions do.
            Dim heicCheck As Boolean = Not settings.LimitExifToFormats AndAlso Not JpegExtensions.Contains(ext) OrElse (settings.LimitExifToFormats AndAlso HeicExtensions.Contains(ext))
            Dim exifProfile As ExifProfile = Nothing
            Dim width As String = String.Empty
            Dim height As String = String.Empty

            If jpgCheck Then

                ' JPEG image type; try with ImageSharp first before we go to a stream-second method 
                ' to get the EXIF metadata like for non-JPEG (HEIC) files.
                Try
                    ' Identify reads only the header, without decoding pixels. The width and
                    ' height taken here are the fallback for the %IMAGEWIDTH%/%IMAGEHEIGHT%
                    ' tokens. A failure is only logged: exifProfile stays Nothing and LibHeif may
                    ' still try the file.
                    Dim img As IImageInfo = Image.Identify(fileName)
                    exifProfile = img.Metadata.ExifProfile
                    width = img.Width.ToString
                    height = img.Height.ToString
                Catch ex As Exception
                    ' Log error; not worth popping a messagebox about
                    Plugin.Host.App.Logging.Add($"Error during JPEG image load: {ex.Message}, File: {fileName}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                End Try

            End If

            ' Also reached for a JPEG-checked file when ImageSharp found no profile, as long as
            ' heicCheck holds. On this path width and height stay empty unless the profile holds
            ' PixelXDimension/PixelYDimension.
            If exifProfile Is Nothing AndAlso heicCheck Then

                ' Not a JPEG image type; open up the EXIF profile with LibHeif in this case. Note if we have both filter types enabled, we will call up LibHeif 
                ' for EXIF data only if the initial JPEG return is null, as such is not perfect and will create skipped tasks (too bad). When only factoring one
                ' filetype in the workflow, the EXIF data stuff will match up w/ the main workflow filtering exactly.
                Try
                    Using heifCtx As New LibHeifSharp.HeifContext(fileName)

                        Dim bufferExif As Byte() = Nothing
                        Using hHandle As LibHeifSharp.HeifImageHandle = heifCtx.GetPrimaryImageHandle()
                            bufferExif = hHandle.GetExifMetadata()
                        End Using

                        ' Some HEIC files do not include any EXIF data at all.
                        If bufferExif Is Nothing OrElse bufferExif?.Length = 0 Then
                            Plugin.Host.App.Logging.Add($"HEIC image didn't contain any EXIF data. Filename: {fileName}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                            ' Returns Nothing rather than the unchanged pattern, so callers must
                            ' handle both results.
                            Return Nothing
                        Else

                            ' Was able to pull out an EXIF profile. Load it into the variable and use it.
                            exifProfile = New ExifProfile(bufferExif)

                            ' Pull out image width/height from EXIF profile
                            ' Will be taken care of within the main loop below; frickin amazing ImageSharp class structure!

                            ' EXIF data was found but holds no values; nothing to use.
                            If exifProfile.Values.Count = 0 Then
                                Plugin.Host.App.Logging.Add($"HEIC image loaded and EXIF data found, but didn't seem to contain an EXIF profile. Filename: {fileName}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                                Return Nothing
                            End If

                        End If
                    End Using
                Catch ex As Exception
                    ' Log error; not worth popping a messagebox about
                    Plugin.Host.App.Logging.Add($"Error getting HEIF context for {fileName}: {ex.Message}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                    ' Any LibHeif error ends here and returns Nothing, not the unchanged pattern.
                    Return Nothing
                End Try

            End If

            ' Do the EXIF replace
            If exifProfile IsNot Nothing Then

                ' Get EXIF values
                For Each exifValue As IExifValue In exifProfile.Values
                    Dim mapping As String = String.Empty
                    ' TryGetValue leaves mapping as Nothing for a tag missing from tagMappings.
                    ' Such tags are logged once per tag and file, then skipped.
                    tagMappings.TryGetValue(exifValue.Tag, mapping)
                    If mapping.IsEmpty Then
                        Plugin.Host.App.Logging.Add($"Encountered an unknown tag: {exifValue.Tag}. Filename: {IO.Path.GetFileName(fileName)}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                    Else
                        ' Token matching is case-sensitive and Replace swaps every occurrence. The
                        ' value is only computed when its token is present. A Nothing result makes
                        ' Replace remove the token, so a tag that fails or yields no text
                        ' disappears from the name.
                        If returnString.Contains(mapping) Then returnString = returnString.Replace(tagMappings(exifValue.Tag), doGetValue_ExifTag(exifValue, settings, atLeastOneTagFailed, filenameFriendlyResult))
                    End If
                Next

                ' Dimensions
                If returnString.ToUpperInvariant.Contains("%IMAGE") Then
                    Try
                        Dim imgDimW As IExifValue(Of Number) = exifProfile.GetValue(ExifTag.PixelXDimension)
                        Dim imgDimH As IExifValue(Of Number) = exifProfile.GetValue(ExifTag.PixelYDimension)
                        width = If(imgDimW IsNot Nothing AndAlso imgDimW.Value > 0, imgDimW.Value.ToString, width)
                        height = If(imgDimH IsNot Nothing AndAlso imgDimH.Value > 0, imgDimH.Value.ToString, height)
                        returnString = returnString.Replace("%IMAGEWIDTH%", width)
                        returnString = returnString.Replace("%IMAGEHEIGHT%", height)
                    Catch ex As Exception
                        ' Log error; not worth popping a messagebox about
                        Plugin.Host.App.Logging.Add($"Error getting image dimensions for {fileName}: {ex.Message}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                    End Try
                End If

                ' Remove unused tags. This is an option in the Settings class. User selects whether or not they want to do the replace for unused EXIF items. It doesn't make 
                ' sense only when you consider the "list" dropdown items, as with FileSieve's built-in filename tokens you press the button and it makes you a true name that
                ' can be used by the rename. This is not the case for EXIF values, since we may be substituting some or all of the token values with directions instead of the 
                ' actual value. The need for the additional functionality such as this with the new EXIF items is what prompted the Settings trigger to do the replace when 
                ' unused or not; otherwise, the theme of FS is that whatever is shown on the button is what you get with the name when you use it. If this option is unchecked,
                ' we do a super simplistic replace as seen here. In the case of using the return entirely, the AtLeastOneTagFailed should be used to nuke away all changes
                ' and send it back as is.
                If settings.RemoveUnusedTags AndAlso returnString.Contains("%") Then
                    For Each tag As KeyValuePair(Of ExifTag, String) In tagMappings
                        ' Kill what remains in there (technically anything remaining should be a non-replaced tag, or one the user doesn't want to do).
                        returnString = returnString.Replace(tag.Value, "")
                    Next
                End If

            End If

            ' Nothing when ImageSharp read no profile and LibHeif was not tried.
            Return If(exifProfile Is Nothing, Nothing, returnString)

        End If
    End Function

    Friend Overloads Shared Function GetValues(fileName As String, settings As Settings) As Dictionary(Of String, String)

        Dim exifCollection As New Dictionary(Of String, String)
        Dim exifProfile As ExifProfile = Nothing
        Dim ext As String = IO.Path.GetExtension(fileName).Replace(".", "").ToLower         ' filterconditionfactory normally steps in and does this if you are using internal names dialog
        ' Unlike GetValue, with no format limit both checks are True for every extension. A HEIC
        ' file is therefore first offered to ImageSharp and only then to LibHeif.
        Dim jpgCheck As Boolean = Not settings.LimitExifToFormats OrElse (settings.LimitExifToFormats AndAlso JpegExtensions.Contains(ext))
        Dim heicCheck As Boolean = Not settings.LimitExifToFormats OrElse (settings.LimitExifToFormats AndAlso HeicExtensions.Contains(ext))

        If jpgCheck Then

            ' JPEG image type; try with ImageSharp first before we go to a stream-second method 
            ' to get the EXIF metadata like for non-JPEG (HEIC) files.
            Try
                ' Load decodes the whole image, unlike Identify in GetValue. The image is disposed
                ' right after the profile is taken. Errors are swallowed without logging so that
                ' LibHeif can still be tried.
                Using img As Image = Image.Load(fileName)
                    exifProfile = img.Metadata.ExifProfile
                End Using
            Catch ex As Exception
                ' Ignore; not worth popping a messagebox about
            End Try

        End If

        If exifProfile Is Nothing AndAlso heicCheck Then

            ' Not a JPEG image type; open up the EXIF profile with LibHeif in this case. Note if we have both filter types enabled, we will call up LibHeif 
            ' for EXIF data only if the initial JPEG return is null, as such is not perfect and will create skipped tasks (too bad). When only factoring one
            ' filetype in the workflow, the EXIF data stuff will match up w/ the main workflow filtering exactly.
            Try
                Using heifCtx As New LibHeifSharp.HeifContext(fileName)

                    Dim bufferExif As Byte() = Nothing
                    Using hHandle As LibHeifSharp.HeifImageHandle = heifCtx.GetPrimaryImageHandle()
                        bufferExif = hHandle.GetExifMetadata()
                    End Using

                    ' Some HEIC files do not include any EXIF data at all.
                    If bufferExif Is Nothing OrElse bufferExif?.Length = 0 Then
                        Plugin.Host.App.Logging.Add($"HEIC image didn't contain any EXIF data. Filename: {fileName}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                        ' Returns Nothing, not an empty dictionary. The same holds below for an
                        ' empty profile and for a file with no readable profile.
                        Return Nothing
                    Else

                        ' Was able to pull out an EXIF profile. Load it into the variable and use it.
                        exifProfile = New ExifProfile(bufferExif)

                        ' EXIF data was found but holds no values; nothing to use.
                        If exifProfile.Values.Count = 0 Then
                            Plugin.Host.App.Logging.Add($"HEIC image loaded and EXIF data found, but didn't seem to contain an EXIF profile. Filename: {fileName}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                            Return Nothing
                        End If

                    End If
                End Using
            Catch ex As Exception
                ' Ignore; not worth popping a messagebox about
            End Try

        End If

        If exifProfile Is Nothing Then
            Return Nothing
        Else

            ' EXIF profile contains values
            Dim atLeastOneTagFailed As Boolean

            For Each exifValue As IExifValue In exifProfile.Values
                atLeastOneTagFailed = False
                Dim result As String = doGetValue_ExifTag(exifValue, settings, atLeastOneTagFailed)
                ' Keys are ExifTag names. When a tag occurs twice, the first readable value is
                ' kept; empty results are left out.
                If Not result.IsEmpty AndAlso Not atLeastOneTagFailed AndAlso Not exifCollection.ContainsKey(exifValue.Tag.ToString) Then exifCollection.Add(exifValue.Tag.ToString, result)
            Next
            Return exifCollection

        End If
    End Function

#End Region

#Region " Internal methods "

    ''' <summary>
    ''' Turns one EXIF value into token text. Coded values become words, arrays are joined, and
    ''' anything else uses the value's ToString. Returns Nothing for an empty result or when
    ''' atLeastOneTagFailed is already set. Non-empty results are always trimmed.
    ''' </summary>
    Private Shared Overloads Function doGetValue_ExifTag(exifValue As IExifValue, settings As Settings, ByRef atLeastOneTagFailed As Boolean, Optional filenameFriendlyResult As Boolean = False) As String

        Dim buffer As Object = Nothing
        Dim tokenResult As String = ""
        Dim rawValue As String = exifValue.GetValue.ToString

        ' Check incoming values
        If rawValue Is Nothing OrElse atLeastOneTagFailed Then Return Nothing

        ' Translate specific EXIF tag values that are stored as codes into readable text for use as rename token values.
        ' Any tag not listed here is returned as is.

        Select Case exifValue.Tag

            Case ExifTag.DateTime, ExifTag.DateTimeDigitized, ExifTag.DateTimeOriginal

                ' DateTime - full date time -- Careful with handling this if you handle it at all. There could be a couple different options, not just DateTime also. Some times pull in all 3 of these!
                Dim dateString As String = ""
                ' EXIF stores dates as "yyyy:MM:dd HH:mm:ss". Text with no '-' or '/' gets its
                ' date-part colons changed, e.g. "2021:07:04 13:05:22" becomes "2021-07-04
                ' 13:05:22". Text already using '-' or '/' is passed on as is. A value with no
                ' space leaves dateString empty, so CDate throws and the tag counts as failed.
                If (Not rawValue.Contains("-") AndAlso Not rawValue.Contains("/")) Then
                    Dim split As String() = rawValue.Split(" ")
                    If split.Length > 1 Then dateString = $"{split(0).Replace(":", "-")} {split(1)}"
                Else
                    dateString = rawValue
                End If
                Dim d As DateTime
                Try
                    ' CDate parses with the current culture; an unparsable value throws and the
                    ' catch below marks the tag as failed.
                    d = CDate(dateString)
                    ' Nothing for a Date is DateTime.MinValue, so a parsed 0001-01-01 00:00:00
                    ' also sets the flag, though it is still formatted.
                    If d = Nothing Then atLeastOneTagFailed = True
                    tokenResult = d.ToString(settings.DateFormat)    ' NOTE: You could always parse out the "d" version to use in a rename token of your own, but not the sequence list, since it relies on these three values for the number function.
                Catch ex As Exception
                    Plugin.Host.App.Logging.Add($"Error converting the date-time value from the image. RawValue: {rawValue}", FW.AppFramework.Logging.LogLevel.Warning, Nothing)
                    atLeastOneTagFailed = True
                End Try

            Case ExifTag.ColorSpace
                ' Val reads the leading number of the text and gives 0 when there is none.
                ' Non-numeric text therefore lands in the 0 case or Case Else, here and in the
                ' cases below.
                Select Case Val(rawValue) ' 1 is "sRGB" mode
                    Case 1 : tokenResult = "sRGB"
                    Case 65535 : tokenResult = "Uncalibrated"
                    Case Else : tokenResult = rawValue.ToString
                End Select

            Case ExifTag.PhotometricInterpretation      ' Kind of pixel format
                Select Case Val(rawValue)
                    Case 0 : tokenResult = "WhiteIsZero"
                    Case 1 : tokenResult = "BlackIsZero"
                    Case 2 : tokenResult = "RGB"
                    Case 3 : tokenResult = "Palette"
                    Case 4 : tokenResult = "Transparency Mask"
                    Case 5 : tokenResult = "Separated"
                    Case 6 : tokenResult = "YCbCr"
                    Case 8 : tokenResult = "CIE Lab"
                    Case 9 : tokenResult = "ICC Lab"
                    Case 10 : tokenResult = "ITU Lab"
                    Case &H8023 : tokenResult = "Color Filter Array"      'DNG image; raw image data mapped to a CFA.
                    Case &H804D : tokenResult = "LogLUV"
                    Case &H804C : tokenResult = "LogL"
                    Case &H884C : tokenResult = "LinearRaw"      'DNG image only; linear raw image data.
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.ResolutionUnit, ExifTag.FocalPlaneResolutionUnit
                Select Case Val(rawValue)
                    Case 2 : tokenResult = "Inch"
                    Case 3 : tokenResult = "Centimetre"
                    Case Else : tokenResult = "None"
                End Select

            Case ExifTag.Orientation
                Select Case Val(rawValue)
                    Case 1 : tokenResult = "TopLeft"
                    Case 2 : tokenResult = "TopRight"
                    Case 3 : tokenResult = "BottomRight"
                    Case 4 : tokenResult = "BottomLeft"
                    Case 5 : tokenResult = "LeftTop"
                    Case 6 : tokenResult = "RightTop"
                    Case 7 : tokenResult = "RightBottom"
                    Case 8 : tokenResult = "LeftBottom"
                    Case Else : tokenResult = "Unknown"
                End Select

            ' Metering mode
            Case ExifTag.MeteringMode
                Select Case Val(rawValue)
                    Case 1 : tokenResult = "Average"
                    Case 2 : tokenResult = "CenterWeightedAverage"
                    Case 3 : tokenResult = "Spot"
                    Case 4 : tokenResult = "MultiSpot"
                    Case 5 : tokenResult = "Pattern"
                    Case 6 : tokenResult = "Partial"
                    Case 255 : tokenResult = "Other"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.LightSource
                Select Case Val(rawValue)
                    Case 1 : tokenResult = "Daylight"
                    Case 2 : tokenResult = "Fluorescent"
                    Case 3 : tokenResult = "Tungsten"
                    Case 4 : tokenResult = "Flash"
                    Case 9 : tokenResult = "Fine Weather"
                    Case 10 : tokenResult = "Cloudy Weather"
                    Case 11 : tokenResult = "Shade"
                    Case 12 : tokenResult = "Daylight Fluorescent"
                    Case 13 : tokenResult = "Day White Fluorescent"
                    Case 14 : tokenResult = "Cool White Fluorescent"
                    Case 15 : tokenResult = "White Fluorescent"
                    Case 17 : tokenResult = "Standard Light A"
                    Case 18 : tokenResult = "Standard Light B"
                    Case 19 : tokenResult = "Standard Light C"
                    Case 20 : tokenResult = "D55"
                    Case 21 : tokenResult = "D65"
                    Case 22 : tokenResult = "D75"
                    Case 23 : tokenResult = "D50"
                    Case 24 : tokenResult = "ISO Studio Tungsten"
                    Case 255 : tokenResult = "Other"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.YCbCrPositioning
                Select Case Val(rawValue)
                    Case 1 : tokenResult = "Centered"
                    Case 2 : tokenResult = "Cosited"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.SceneType
                tokenResult = If(Val(rawValue) = 1, "Direct", "Unknown")

            Case ExifTag.FileSource
                tokenResult = If(Val(rawValue) = 3, "DSC", "Unknown")

            Case ExifTag.CustomRendered
                Select Case Val(rawValue)
                    Case 0 : tokenResult = "Normal"
                    Case 1 : tokenResult = "Custom"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.ExposureMode
                Select Case Val(rawValue)
                    Case 0 : tokenResult = "Auto"
                    Case 1 : tokenResult = "Manual"
                    Case 2 : tokenResult = "AutoBracket"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.ExposureProgram
                Select Case Val(rawValue)
                    Case 0 : tokenResult = "None"
                    Case 1 : tokenResult = "Manual"
                    Case 2 : tokenResult = "Normal"
                    Case 3 : tokenResult = "Aperture Priority"
                    Case 4 : tokenResult = "Shutter Priority"
                    Case 5 : tokenResult = "Creative"
                    Case 6 : tokenResult = "Action"
                    Case 7 : tokenResult = "Portrait"
                    Case 8 : tokenResult = "Landscape"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.WhiteBalance
                Select Case Val(rawValue)
                    Case 0 : tokenResult = "Auto"
                    Case 1 : tokenResult = "Manual"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.SceneCaptureType
                Select Case Val(rawValue)
                    Case 0 : tokenResult = "Standard"
                    Case 1 : tokenResult = "Landscape"
                    Case 2 : tokenResult = "Portrait"
                    Case 3 : tokenResult = "Night"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.SensingMethod
                Select Case Val(rawValue)
                    Case 1 : tokenResult = "Undefined"
                    Case 2 : tokenResult = "One-Chip"
                    Case 3 : tokenResult = "Two-Chip"
                    Case 4 : tokenResult = "Three-Chip"
                    Case 5 : tokenResult = "Color Sequential"
                    Case 7 : tokenResult = "Trilinear"
                    Case 8 : tokenResult = "Color Sequential Linear"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.SubjectDistanceRange
                Select Case Val(rawValue)
                    Case 1 : tokenResult = "Macro"
                    Case 2 : tokenResult = "Close"
                    Case 3 : tokenResult = "Distant"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.DigitalZoomRatio
                ' 0 means no digital zoom was used and is shown as "None"; any other value is
                ' shown as the number Val reads.
                tokenResult = If(Val(rawValue) = 0, "None", Val(rawValue).ToString)

            Case ExifTag.Flash
                ' Flags.ToString lists every set flag, e.g. 25 (24+1) gives "FlashFired,
                ' AutoMode" and 0 gives "FlashDidNotFire". Bits outside the
                ' enum, such as 128, come back as the plain number. A value that is not a whole
                ' number makes the conversion throw, and the catch returns Nothing without setting
                ' atLeastOneTagFailed.
                Try
                    ' Convert the integer value to the labels of our own FlashFlags enum.
                    tokenResult = CType(CType(rawValue, Int32), FlashFlags).ToString     ' 2 conversions; inside converts to int
                Catch ex As Exception
                    Return Nothing
                End Try

            Case ExifTag.ISOSpeedRatings
                ' List of ISO ratings in array format... Consolidate w/ hyphens. Seems to happen rarely; for most photography, the auto-detect settings would be this.
                Dim vals As UInt16() = DirectCast(exifValue.GetValue(), UInt16())
                If vals IsNot Nothing Then
                    ' Ratings are joined with '-', e.g. {100, 200} gives "100-200".
                    tokenResult &= String.Join("-", vals)
                End If

            Case ExifTag.PlanarConfiguration
                ' Only 1 gives "Chunky"; every other value, including non-numeric text, is
                ' reported as "Planar".
                tokenResult = If(Val(rawValue) = 1, "Chunky", "Planar")

            Case ExifTag.GPSAltitudeRef
                tokenResult = If(Val(rawValue) = 1, "Below Sea", "Above Sea")

            Case ExifTag.GPSDifferential
                ' Only 0 means no correction; any other value counts as corrected.
                tokenResult = If(Val(rawValue) = 0, "No Differential Correction", "Differential Correction")

            Case ExifTag.GPSMeasureMode
                ' E.g. "2" gives "2D"; text without a leading number gives "0D".
                tokenResult = $"{Val(rawValue).ToString}D"

            Case ExifTag.GPSStatus
                Select Case rawValue
                    Case "A" : tokenResult = "In-Progress"
                    Case "V" : tokenResult = "Interoperability"
                    Case Else : tokenResult = "Unknown"
                End Select

            ' GPS Coordinates - complicated, but not sure of any conversions here other than degrees, radians, and something else!
            Case ExifTag.GPSLatitude : tokenResult &= "(Latitude not yet supported)"
            Case ExifTag.GPSLongitude : tokenResult &= "(Longitude not yet supported)"

            ' Three GPS reference values are true/magnetic/unknown: direction of image when it was taken in compass degrees (where true is actual north, not location of North Pole), 
            ' direction to reach the destination in compass degrees; and direction of movement when the image was taken in compass degrees.
            Case ExifTag.GPSImgDirectionRef, ExifTag.GPSDestBearingRef, ExifTag.GPSTrackRef
                Select Case rawValue
                    Case "T" : tokenResult = "True"
                    Case "M" : tokenResult = "Magnetic"
                    Case Else : tokenResult = "Unknown"
                End Select

            ' GPS coordinate reference values that return compass cardinal info.
            Case ExifTag.GPSLatitudeRef, ExifTag.GPSLongitudeRef, ExifTag.GPSDestLongitudeRef, ExifTag.GPSDestLatitudeRef
                Select Case rawValue
                    Case "N" : tokenResult = "North"
                    Case "S" : tokenResult = "South"
                    Case "E" : tokenResult = "East"
                    Case "W" : tokenResult = "West"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.GPSSpeedRef
                Select Case rawValue
                    Case "K" : tokenResult = "KPH"
                    Case "M" : tokenResult = "MPH"
                    Case "N" : tokenResult = "Knots"
                    Case Else : tokenResult = "Unknown"
                End Select

            Case ExifTag.ComponentsConfiguration
                Dim bufferComCon As Byte() = DirectCast(exifValue.GetValue(), Byte())
                If FW.ExtensionMethods.ArrayExtensions.IsEmpty(bufferComCon) Then Return Nothing
                ' Bytes map to components in order and 0 is skipped, e.g. {1, 2, 3, 0} gives
                ' "YCbCr". Values above 6 are dropped as well.
                For Each i As Byte In bufferComCon
                    Select Case i
                        Case 0 ' component does not exist
                        Case 1 : tokenResult &= "Y"
                        Case 2 : tokenResult &= "Cb"
                        Case 3 : tokenResult &= "Cr"
                        Case 4 : tokenResult &= "R"
                        Case 5 : tokenResult &= "G"
                        Case 6 : tokenResult &= "B"
                    End Select
                Next
                ' When every byte is 0 or unknown, nothing is left to show and the token is
                ' removed.
                If tokenResult.IsEmpty Then Return Nothing

            Case ExifTag.CFAPattern
                Dim bufferCFAPattern As Byte() = DirectCast(exifValue.GetValue(), Byte())
                ' Same scheme for the colour filter array, e.g. {0, 1, 1, 2} gives "RGGB". Bytes
                ' above 6 are dropped, and an all-unknown array gives Nothing below.
                For Each i As Byte In bufferCFAPattern
                    Select Case i
                        Case 0 : tokenResult &= "R"
                        Case 1 : tokenResult &= "G"
                        Case 2 : tokenResult &= "B"
                        Case 3 : tokenResult &= "C"
                        Case 4 : tokenResult &= "M"
                        Case 5 : tokenResult &= "Y"
                        Case 6 : tokenResult &= "W"
                    End Select
                Next

            ' Version values stored as byte arrays; convert each byte to its character.
            Case ExifTag.GPSVersionID, ExifTag.ExifVersion, ExifTag.FlashpixVersion
                Dim bufferExifVersion As Byte() = DirectCast(exifValue.GetValue(), Byte())
                Try
                    Dim b As Byte = Nothing
                    For Each b In bufferExifVersion
                        ' Each byte becomes the character with that code, so ASCII bytes {48, 50,
                        ' 51, 48} give "0230".
                        tokenResult &= Chr(b)
                    Next
                Catch ex As Exception
                    Plugin.Host.App.Logging.Add($"Error getting GPSVersionID/ExifVersion/FlashpixVersion tag value: {ex.Message}", FW.AppFramework.Logging.LogLevel.Error, "Method.EXIF")
                End Try

            Case ExifTag.UserComment, ExifTag.XPComment
                Dim bufferUserComment As EncodedString = CType(exifValue.GetValue(), EncodedString)
                Dim ch As Char = Nothing
                For Each ch In bufferUserComment.Text
                    Try
                        ' A Char compared with Nothing is Chr(0), so NUL characters in the comment
                        ' text are dropped.
                        If ch <> Nothing Then tokenResult &= ch
                    Catch ex As Exception
                        ' Screwy character probably came along for the ride
                    End Try
                Next

            ' Raw binary values; nothing readable is produced for these.
            Case ExifTag.MakerNote, ExifTag.GPSProcessingMethod

            Case Else
                If TypeOf exifValue.GetValue Is Array Then
                    tokenResult = String.Join("-", DirectCast(exifValue.GetValue, Array).Cast(Of Object)())
                Else
                    tokenResult = exifValue.GetValue.ToString
                End If

        End Select

        ' Return value; if none found, get the basic EXIF return.
        If tokenResult.IsEmpty AndAlso buffer IsNot Nothing Then tokenResult = buffer.ToString

        ' Check results
        If tokenResult.IsEmpty Then
            Return Nothing
        Else
            If filenameFriendlyResult Then
                ' Slashes become hyphens first, e.g. "2021/07/04" gives "2021-07-04".
                tokenResult = tokenResult.Replace("/", "-")                                             ' conditions where the "-" is used in the EXIF tag should remain, but if for some reason not, no biggie
                tokenResult = tokenResult.MakeFilesystemLegal
            End If
            Return tokenResult.Trim
        End If

    End Function

#End Region

#Region " Subfunctions "

    ''' <summary>
    ''' Fills the dictionary that maps each supported EXIF tag to its rename token.
    ''' </summary>
    Private Shared Sub CreateExifMappings()
        ' Dictionary.Add throws on a repeated key, so each tag may be listed only once. Every
        ' token is wrapped in '%', which the RemoveUnusedTags step checks for before it removes
        ' leftovers.
        tagMappings.Add(ExifTag.ImageWidth, "%IMAGEWIDTH%") ' (dupe 1 = ExifTag.PixelXDimension apparently)
        tagMappings.Add(ExifTag.ImageLength, "%IMAGEHEIGHT%") ' (dupe 1 = ExifTag.PixelYDimension apparently)
        tagMappings.Add(ExifTag.BitsPerSample, "%BITSPERSAMPLE%")
        tagMappings.Add(ExifTag.ColorSpace, "%COLORSPACE%")
        tagMappings.Add(ExifTag.Compression, "%COMPRESSION%")
        tagMappings.Add(ExifTag.PhotometricInterpretation, "%PHOTOMETRICINTERPRETATION%")
        tagMappings.Add(ExifTag.SamplesPerPixel, "%SAMPLESPERPIXEL%") ' (not in Exif class)
        tagMappings.Add(ExifTag.RowsPerStrip, "%ROWSPERSTRIP%")
        tagMappings.Add(ExifTag.StripOffsets, "%STRIPOFFSETS%")
        tagMappings.Add(ExifTag.StripByteCounts, "%STRIPBYTECOUNTS%")
        tagMappings.Add(ExifTag.StripRowCounts, "%STRIPROWCOUNTS%")
        tagMappings.Add(ExifTag.PixelScale, "%PIXELSCALE%")

        ' These have tokens of their own. Their values also feed %IMAGEWIDTH%/%IMAGEHEIGHT% when
        ' ImageWidth/ImageLength are absent.
        tagMappings.Add(ExifTag.PixelXDimension, "%PIXELXDIMENSION%") ' (dupe 2 = ImageWidth above apparently)
        tagMappings.Add(ExifTag.PixelYDimension, "%PIXELYDIMENSION%") ' (dupe 2 = ImageLength above apparently)
        tagMappings.Add(ExifTag.XResolution, "%XRESOLUTION%")
        tagMappings.Add(ExifTag.YResolution, "%YRESOLUTION%")
        tagMappings.Add(ExifTag.ResolutionUnit, "%RESOLUTIONUNIT%")
        tagMappings.Add(ExifTag.JPEGInterchangeFormat, "%JPEGINTERCHANGEFORMAT%")
        tagMappings.Add(ExifTag.JPEGInterchangeFormatLength, "%JPEGINTERCHANGEFORMATLENGTH%")
        tagMappings.Add(ExifTag.CompressedBitsPerPixel, "%COMPRESSEDBITSPERPIXEL%")
        tagMappings.Add(ExifTag.ImageDescription, "%IMAGEDESCRIPTION%")
        tagMappings.Add(ExifTag.YCbCrCoefficients, "%YCBCRCOEFFICIENTS%")
        tagMappings.Add(ExifTag.YCbCrSubsampling, "%YCBCRSUBSAMPLING%")
        tagMappings.Add(ExifTag.YCbCrPositioning, "%YCBCRPOSITIONING%")
        tagMappings.Add(ExifTag.Contrast, "%CONTRAST%")
        tagMappings.Add(ExifTag.Saturation, "%SATURATION%")
        tagMappings.Add(ExifTag.Sharpness, "%SHARPNESS%")

        tagMappings.Add(ExifTag.DateTimeDigitized, "%DATETIMEDIGITIZED%")
        tagMappings.Add(ExifTag.DateTimeOriginal, "%DATETIMEORIGINAL%")
        ' Every token ends in '%', so %DATETIME% is never matched inside %DATETIMEORIGINAL% or
        ' %DATETIMEDIGITIZED%.
        tagMappings.Add(ExifTag.DateTime, "%DATETIME%")

        tagMappings.Add(ExifTag.GPSVersionID, "%GPSVERSIONID%")
        tagMappings.Add(ExifTag.GPSLatitude, "%GPSLATITUDE%")
        tagMappings.Add(ExifTag.GPSLongitude, "%GPSLONGITUDE%")
        tagMappings.Add(ExifTag.GPSAltitude, "%GPSALTITUDE%")
        tagMappings.Add(ExifTag.GPSDateStamp, "%GPSDATESTAMP%")
        tagMappings.Add(ExifTag.GPSTimestamp, "%GPSTIMESTAMP%")
        tagMappings.Add(ExifTag.GPSSatellites, "%GPSSATELLITES%")
        tagMappings.Add(ExifTag.GPSStatus, "%GPSSTATUS%")
        tagMappings.Add(ExifTag.GPSMeasureMode, "%GPSMEASUREMODE%")
        tagMappings.Add(ExifTag.GPSDOP, "%GPSDOP%")
        tagMappings.Add(ExifTag.GPSSpeed, "%GPSSPEED%")
        tagMappings.Add(ExifTag.GPSTrack, "%GPSTRACK%")
        tagMappings.Add(ExifTag.GPSImgDirection, "%GPSIMAGEDIRECTION%")
        tagMappings.Add(ExifTag.GPSMapDatum, "%GPSMAPDATUM%")
        tagMappings.Add(ExifTag.GPSDestLatitude, "%GPSDESTLATITUDE%")
        tagMappings.Add(ExifTag.GPSDestLongitude, "%GPSDESTLONGITUDE%")
        tagMappings.Add(ExifTag.GPSDestBearing, "%GPSDESTBEARING%")
        tagMappings.Add(ExifTag.GPSDestDistance, "%GPSDESTDISTANCE%")
        tagMappings.Add(ExifTag.GPSProcessingMethod, "%GPSPROCESSINGMETHOD%")
        tagMappings.Add(ExifTag.GPSAreaInformation, "%GPSAREAINFORMATION%")
        tagMappings.Add(ExifTag.GPSDifferential, "%GPSDIFFERENTIAL%")
        tagMappings.Add(ExifTag.GPSLatitudeRef, "%GPSLATITUDEREF%")
        tagMappings.Add(ExifTag.GPSLongitudeRef, "%GPSLONGITUDEREF%")
        tagMappings.Add(ExifTag.GPSAltitudeRef, "%GPSALTITUDEREF%")
        tagMappings.Add(ExifTag.GPSSpeedRef, "%GPSSPEEDREF%")
        tagMappings.Add(ExifTag.GPSTrackRef, "%GPSTRACKREF%")
        tagMappings.Add(ExifTag.GPSImgDirectionRef, "%GPSIMAGEDIRECTIONREF%")

        tagMappings.Add(ExifTag.Make, "%MAKE%")
        tagMappings.Add(ExifTag.MakerNote, "%MAKERNOTE%")
        tagMappings.Add(ExifTag.Model, "%MODEL%")
        tagMappings.Add(ExifTag.SerialNumber, "%BODYSERIALNUMBER%") ' (new one)
        tagMappings.Add(ExifTag.OwnerName, "%CAMERAOWNERNAME%") ' (new one)
        tagMappings.Add(ExifTag.LensMake, "%LENSMAKE%") ' (new one)
        tagMappings.Add(ExifTag.LensModel, "%LENSMODEL%") ' (new one)
        tagMappings.Add(ExifTag.LensSerialNumber, "%LENSSERIALNUMBER%") ' (new one)
        tagMappings.Add(ExifTag.LensSpecification, "%LENSSPECIFICATION%") ' (new one)
        tagMappings.Add(ExifTag.ISOSpeed, "%ISOSPEED%")
        tagMappings.Add(ExifTag.ISOSpeedLatitudeyyy, "%ISOSPEEDLATITUDEYYY%")
        tagMappings.Add(ExifTag.ISOSpeedLatitudezzz, "%ISOSPEEDLATITUDEZZZ%")
        tagMappings.Add(ExifTag.ApertureValue, "%APERTUREVALUE%")
        tagMappings.Add(ExifTag.ShutterSpeedValue, "%SHUTTERSPEEDVALUE%")
        tagMappings.Add(ExifTag.LightSource, "%LIGHTSOURCE%")
        tagMappings.Add(ExifTag.Flash, "%FLASH%")
        tagMappings.Add(ExifTag.FlashEnergy, "%FLASHENERGY%")
        tagMappings.Add(ExifTag.FlashEnergy2, "%FLASHENERGY2%")
        tagMappings.Add(ExifTag.ExposureMode, "%EXPOSUREMODE%")
        tagMappings.Add(ExifTag.WhiteBalance, "%WHITEBALANCE%")
        tagMappings.Add(ExifTag.MeteringMode, "%METERINGMODE%")
        tagMappings.Add(ExifTag.ExposureTime, "%EXPOSURETIME%")
        tagMappings.Add(ExifTag.FocalLength, "%FOCALLENGTH%")
        tagMappings.Add(ExifTag.FocalLengthIn35mmFilm, "%FOCALLENGTHIN35MMFILM%")
        tagMappings.Add(ExifTag.FocalPlaneXResolution, "%FOCALPLANEXRESOLUTION%")
        tagMappings.Add(ExifTag.FocalPlaneYResolution, "%FOCALPLANEYRESOLUTION%")
        tagMappings.Add(ExifTag.FocalPlaneResolutionUnit, "%FOCALPLANERESOLUTIONUNIT%")
        tagMappings.Add(ExifTag.SensingMethod, "%SENSINGMETHOD%")
        tagMappings.Add(ExifTag.Orientation, "%ORIENTATION%")
        tagMappings.Add(ExifTag.Software, "%SOFTWARE%") ' (DNG doc)
        tagMappings.Add(ExifTag.Artist, "%ARTIST%") ' (DNG doc)
        tagMappings.Add(ExifTag.Copyright, "%COPYRIGHT%")
        tagMappings.Add(ExifTag.UserComment, "%USERCOMMENT%")
        tagMappings.Add(ExifTag.XPTitle, "%XPTITLE%") ' New for FS 1.3
        tagMappings.Add(ExifTag.XPComment, "%XPCOMMENT%") ' New for FS 1.3
        tagMappings.Add(ExifTag.XPAuthor, "%XPAUTHOR%") ' New for FS 1.3 (and .Artist from above)
        tagMappings.Add(ExifTag.XPKeywords, "%XPKEYWORDS%") ' New for FS 1.3
        tagMappings.Add(ExifTag.XPSubject, "%XPSUBJECT%") ' New for FS 1.3

        tagMappings.Add(ExifTag.ExifVersion, "%EXIFVERSION%") ' added 3/6/2013
        tagMappings.Add(ExifTag.ImageUniqueID, "%IMAGEUNIQUEID%") ' added 3/6/2013
        tagMappings.Add(ExifTag.FlashpixVersion, "%FLASHPIXVERSION%") ' added 3/6/2013
        tagMappings.Add(ExifTag.ReferenceBlackWhite, "%REFERENCEBLACKWHITE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.PlanarConfiguration, "%PLANARCONFIGURATION%") ' added 3/6/2016
        tagMappings.Add(ExifTag.TransferFunction, "%TRANSFERFUNCTION%") ' added 3/6/2016
        tagMappings.Add(ExifTag.WhitePoint, "%WHITEPOINT%") ' added 3/6/2016
        tagMappings.Add(ExifTag.PrimaryChromaticities, "%PRIMARYCHROMATICITIES%") ' added 3/6/2016
        tagMappings.Add(ExifTag.FNumber, "%FNUMBER%") ' added 3/6/2016
        tagMappings.Add(ExifTag.ExposureProgram, "%EXPOSUREPROGRAM%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SpectralSensitivity, "%SPECTRALSENSITIVITY%") ' added 3/6/2016
        tagMappings.Add(ExifTag.OECF, "%OECF%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SensitivityType, "%SENSITIVITYTYPE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.StandardOutputSensitivity, "%STANDARDOUTPUTSENSITIVITY%") ' added 3/6/2016
        tagMappings.Add(ExifTag.RecommendedExposureIndex, "%RECOMMENDEDEXPOSUREINDEX%") ' added 3/6/2016
        tagMappings.Add(ExifTag.ComponentsConfiguration, "%COMPONENTSCONFIGURATION%") ' added 3/6/2016
        tagMappings.Add(ExifTag.BrightnessValue, "%BRIGHTNESSVALUE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.ExposureBiasValue, "%EXPOSUREBIASVALUE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.MaxApertureValue, "%MAXAPERTUREVALUE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SubjectDistance, "%SUBJECTDISTANCE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SubjectArea, "%SUBJECTAREA%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SubsecTime, "%SUBSECTIME%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SubsecTimeOriginal, "%SUBSECTIMEORIGINAL%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SubsecTimeDigitized, "%SUBSECTIMEDIGITIZED%") ' added 3/6/2016
        tagMappings.Add(ExifTag.RelatedSoundFile, "%RELATEDSOUNDFILE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SpatialFrequencyResponse, "%SPATIALFREQUENCYRESPONSE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SpatialFrequencyResponse2, "%SPATIALFREQUENCYRESPONSE2%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SubjectLocation, "%SUBJECTLOCATION%") ' added 3/6/2016
        tagMappings.Add(ExifTag.ExposureIndex, "%EXPOSUREINDEX%") ' added 3/6/2016
        tagMappings.Add(ExifTag.FileSource, "%FILESOURCE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SceneType, "%SCENETYPE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.CFAPattern, "%CFAPATTERN%") ' added 3/6/2016
        tagMappings.Add(ExifTag.CFAPattern2, "%CFAPATTERN2%") '  added 3/6/2016
        tagMappings.Add(ExifTag.CustomRendered, "%CUSTOMRENDERED%") ' added 3/6/2016
        tagMappings.Add(ExifTag.DigitalZoomRatio, "%DIGITALZOOMRATIO%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SceneCaptureType, "%SCENECAPTURETYPE%") ' added 3/6/2016
        tagMappings.Add(ExifTag.GainControl, "%GAINCONTROL%") ' added 3/6/2016
        tagMappings.Add(ExifTag.DeviceSettingDescription, "%DEVICESETTINGDESCRIPTION%") ' added 3/6/2016
        tagMappings.Add(ExifTag.SubjectDistanceRange, "%SUBJECTDISTANCERANGE%") ' added 3/6/2016

    End Sub

#End Region

#Region " Enums "

    ''' <summary>
    ''' Bit values for the EXIF Flash tag. They are only used through ToString, so the member names
    ''' are the text that ends up in a rename.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <Flags>
    <System.Xml.Serialization.XmlType("Method.Exif.ExifImage.FlashFlags")>
    Public Enum FlashFlags As Integer
        ''' <summary>
        ''' With Flags, this name only appears when no bit at all is set.
        ''' </summary>
        FlashDidNotFire = 0
        FlashFired = 1
        StrobeReturnLightDetected = 6
        StrobeReturnLightNotDetected = 4
        CompulsoryFlashMode = 8
        CompulsoryFlashSuppression = 16
        AutoMode = 24
        NoFlashFunction = 32
        RedEyeReductionMode = 64
    End Enum

#End Region

End Class
