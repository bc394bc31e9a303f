Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports FW.SafeNativeMethods

Namespace ExtensionMethods

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.ExtensionMethods.MediaExtensions")>
    Public Module MediaExtensions

        ''' <summary>
        ''' Returns a <see cref="String"/> representation of the <see cref="PixelFormat"/> number for the given <paramref name="pixelFormat"/>.
        ''' </summary>
        ''' <param name="pixelFormat">A <see cref="PixelFormat"/> enumeration value.</param>
        ''' <returns>A <see cref="String"/></returns>
        <DebuggerStepThrough()>
        <Runtime.CompilerServices.Extension()>
        Public Function ToPixelFormatNumber(pixelFormat As PixelFormat) As String

            ' Formats without a case keep their enum name. Only the listed formats become a bare
            ' bit count such as "32".
            Dim result As String = pixelFormat.ToString
            Select Case pixelFormat
                Case PixelFormat.Format1bppIndexed : result = "1"
                Case PixelFormat.Format4bppIndexed : result = "4"
                Case PixelFormat.Format8bppIndexed : result = "8"
                ' Grouping is by total bits per pixel only, without regard to channel layout or
                ' alpha. Format16bppRgb565 and Format16bppArgb1555 both give "16".
                Case PixelFormat.Format16bppArgb1555,                             'Alpha (1 bpp) + Red (5 bpp) + Green (5 bpp) + Blue (5 bpp).
                     PixelFormat.Format16bppGrayScale,                            'Grayscale (16 bpp).
                     PixelFormat.Format16bppRgb555,                               'Red (5 bpp) + Green (5 bpp) + Blue (5 bpp) + unused (1 bpp).
                     PixelFormat.Format16bppRgb565 : result = "16"                'Red (5 bpp) + Green (6 bpp) + Blue (5 bpp).
                Case PixelFormat.Format24bppRgb : result = "24"
                Case PixelFormat.Format32bppArgb,                                 'Alpha (8 bpp) + Red (8 bpp) + Green (8 bpp) + Blue (8 bpp).
                     PixelFormat.Format32bppPArgb,                                'Alpha (8 bpp) + Red (8 bpp) + Green (8 bpp) + Blue (8 bpp) | Red, Green and Blue are premultiplied by Alpha.
                     PixelFormat.Format32bppRgb : result = "32"                   'Red (8 bpp) + Green (8 bpp) + Blue (8 bpp) + unused (8 bpp).
                Case PixelFormat.Format48bppRgb : result = "48"                   'Red (16 bpp) + Green (16 bpp) + Blue (16 bpp).
                Case PixelFormat.Format64bppArgb,                                 'Alpha (16 bpp) + Red (16 bpp) + Green (16 bpp) + Blue (16 bpp).
                     PixelFormat.Format64bppPArgb : result = "64"                 'Alpha (16 bpp) + Red (16 bpp) + Green (16 bpp) + Blue (16 bpp) | Red, Green and Blue are premultiplied by Alpha.
            End Select

            Return result

        End Function

        <DebuggerStepThrough()>
        <Runtime.CompilerServices.Extension()>
        Public Function ToByteArray(bitmap As Image) As Byte()
            Using ms As New MemoryStream()
                ' Output is always PNG whatever the source format, so a JPEG input comes back as
                ' PNG bytes.
                bitmap.Save(ms, Imaging.ImageFormat.Png)
                ' ToArray copies only the bytes written, without the stream's spare buffer
                ' capacity.
                Return ms.ToArray
            End Using
        End Function

    End Module

End Namespace
