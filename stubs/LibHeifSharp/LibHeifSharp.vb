' Stand-in for LibHeifSharp, the .NET wrapper of the native libheif library (HEIC/HEIF images),
' which is not available here. It has only the members Method.Exif's ExifImage calls. HEIC/HEIF
' is unsupported: opening a file throws NotSupportedException, which ExifImage logs and treats as
' an image without EXIF data. JPEG files are read by ImageSharp and are not affected.

Namespace LibHeifSharp

    ''' <summary>
    ''' Would open a HEIF file; here it always refuses.
    ''' </summary>
    Public NotInheritable Class HeifContext
        Implements IDisposable

        Public Sub New(fileName As String)
            Throw New NotSupportedException($"HEIC/HEIF images are not supported (libheif is not available): {fileName}")
        End Sub

        Public Function GetPrimaryImageHandle() As HeifImageHandle
            Throw New NotSupportedException("HEIC/HEIF images are not supported (libheif is not available).")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    ''' <summary>
    ''' The primary image of a HEIF file; never created by the stand-in.
    ''' </summary>
    Public NotInheritable Class HeifImageHandle
        Implements IDisposable

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The raw EXIF block, or Nothing when the image has none.
        ''' </summary>
        Public Function GetExifMetadata() As Byte()
            Return Nothing
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
