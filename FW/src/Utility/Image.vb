' Shared GDI+ helpers that build small images (grids, arrows, text, size grips, colour wheels, gel
' drops), recolour or rotate existing ones, and scale images for loading, JPEG re-encoding and
' thumbnail files. Most functions draw the source through a Graphics onto a new bitmap, often with
' an ImageAttributes colour matrix, and return that bitmap for the caller to own and dispose.
' ColourOverlay and the RotateFlipType overload of RotateBitmap change and return the instance
' they are given. LoadImage and ScaleToFit feed CreateThumbnailToDisk, Resize hands its pixels to
' RenderAndEncode, and DrawColorWheel depends on the order of its InterpolateColors calls. The
' class keeps no mutable state of its own, only constants.
#Region " Imports "

Imports System
Imports System.ComponentModel
Imports System.Drawing

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Xml.Serialization
Imports System.Runtime.CompilerServices

#End Region

Namespace Utility

    ''' <summary>
    ''' Stateless holder of shared functions; the only fields are the three luminance weight
    ''' constants.
    ''' </summary>
    <XmlType("VellaZa.Framework.Utility.Image")> _
    Public NotInheritable Class Image
        ''' <summary>
        ''' Siamo quasi tutti daltonici: diamo alle componenti R, G e B dell’immagine a 3 colori un peso proporzionale 
        ''' alla sensibilità degli occhi: 30% rosso, 60% verde e 10% blu.
        ''' </summary>
        ''' <remarks></remarks>
        Private Const RWGT As Single = 0.3086F
        ''' <summary>
        ''' With RWGT these sum to exactly 1.0 (0.3086 + 0.6094 + 0.082), so a white pixel stays
        ''' white when fully desaturated; only SetOpacitySaturationBrightness reads them.
        ''' </summary>
        Private Const GWGT As Single = 0.6094F
        Private Const BWGT As Single = 0.082F

#Region " Enumerations "

        ''' <summary>
        ''' Chooses which pixel GetPixelColor samples; only OneOne sets coordinates there, and First
        ''' leaves both at zero, so it reads pixel (0, 0).
        ''' </summary>
        <XmlType("VellaZa.Framework.Utility.Image.PixelPosition")> _
        Public Enum PixelPosition As Integer
            First
            OneOne
        End Enum

        ''' <summary>
        ''' Placement rules for DrawImage: Clamp draws at the image's own size, TopRight aligns to
        ''' the right edge of the display width, Tile repeats and Stretch scales along the named
        ''' axes.
        ''' </summary>
        <XmlType("VellaZa.Framework.Utility.Image.DrawMode")> _
        <EditorBrowsable(EditorBrowsableState.Advanced)> _
        Public Enum DrawMode As Integer
            Clamp
            TopRight
            TileX
            TileY
            TileXY
            StretchX
            StretchY
            StretchXY
        End Enum

        ''' <summary>
        ''' Selects the Graphics settings LoadImage uses when it rescales; Default leaves the
        ''' Graphics defaults untouched.
        ''' </summary>
        <XmlType("VellaZa.Framework.Utility.Image.QualityMode")> _
       <EditorBrowsable(EditorBrowsableState.Advanced)> _
        Public Enum QualityMode As Integer
            [Default]
            Performance
            HighQuality
        End Enum

#End Region

#Region " Public Shared Functions "

        ''' <summary>
        ''' Builds a two-colour 2x2 checker tile with an optional blank strip on the left and top,
        ''' drawn in firstColor.
        ''' </summary>
        Public Shared Function DrawGrid(paddingLeft As Integer, paddingTop As Integer, width As Integer, height As Integer, firstColor As Drawing.Color, secondColor As Drawing.Color) As Drawing.Image
            ' The padding widens the canvas; the checker itself still takes only width by height,
            ' starting at (paddingLeft, paddingTop).
            Dim bitmap As New Bitmap(width + paddingLeft, height + paddingTop, PixelFormat.Format32bppPArgb)
            Using g As Graphics = Graphics.FromImage(bitmap)
                g.Clear(firstColor)
                Using b As New SolidBrush(secondColor)
                    ' The top-left and bottom-right quarters get secondColor and the rest keeps
                    ' firstColor; for width and height 8 with no padding these are the 4x4 squares
                    ' at (0,0) and (4,4). Integer halving means an odd width of 9 leaves the last
                    ' column in firstColor.
                    g.FillRectangle(b, paddingLeft, paddingTop, width \ 2, height \ 2)
                    g.FillRectangle(b, paddingLeft + width \ 2, paddingTop + height \ 2, width \ 2, height \ 2)
                End Using
            End Using
            Return bitmap
        End Function
        ''' <summary>
        ''' Same checker with no padding, so the bitmap is exactly width by height.
        ''' </summary>
        Public Shared Function CreateGrid(width As Integer, height As Integer, firstColor As Drawing.Color, secondColor As Drawing.Color) As Drawing.Image
            Return DrawGrid(0, 0, width, height, firstColor, secondColor)
        End Function

        ''' <summary>
        ''' Returns a new bitmap of the same size with every pixel turned grey and its alpha
        ''' multiplied by alpha; the source is left unchanged.
        ''' </summary>
        Public Shared Function GreyscaleImage(image As Drawing.Image, Optional alpha As Single = 1) As Drawing.Image

            If (image Is Nothing) Then
                Throw New ArgumentNullException("image", "Parameter is null (Nothing in Visual Basic)")
            End If

            Dim grayBitmap As New Bitmap(image.Width, image.Height)
            '
            ' Create a graphics object to set the high quality
            ' processing.
            '
            Dim g As Graphics = Graphics.FromImage(grayBitmap)

            ' Each output channel becomes 0.3R + 0.59G + 0.11B of the input, and these weights sum
            ' to 1, so white stays white; the fourth row scales alpha, e.g. alpha 0.5 halves every
            ' pixel's opacity.
            Dim colorMatrix As New ColorMatrix(New Single()() _
                                               {New Single() {0.3F, 0.3F, 0.3F, 0, 0}, _
                                                New Single() {0.59F, 0.59F, 0.59F, 0, 0}, _
                                                New Single() {0.11F, 0.11F, 0.11F, 0, 0}, _
                                                New Single() {0, 0, 0, alpha, 0}, _
                                                New Single() {0, 0, 0, 0, 1}})

            '
            ' Create some image attributes.
            '
            Dim attributes As New ImageAttributes()

            '
            ' Set the color matrix attribute.
            '
            attributes.SetColorMatrix(colorMatrix)

            '
            ' Draw the original image on the new image
            ' using the grayscale color matrix.
            '
            g.DrawImage(image, New Rectangle(0, 0, image.Width, image.Height), _
                        0, 0, image.Width, image.Height, _
                        GraphicsUnit.Pixel, attributes)

            '
            ' Dispose of the Graphics object.
            '
            g.Dispose()
            Return grayBitmap
        End Function

        ''' <summary>
        ''' Returns a width by height transparent bitmap filled with a downward triangle that spans
        ''' the whole canvas, via DrawArrow.
        ''' </summary>
        Public Shared Function GetArrowImage(width As Integer, height As Integer, brush As Brush) As Drawing.Image

            'Draw the arrow into a new bitmap
            Dim saveBitmap As Bitmap = New Bitmap(width, height, PixelFormat.Format32bppPArgb)
            Dim saveGraphics As Graphics = Graphics.FromImage(saveBitmap)

            DrawArrow(saveGraphics, brush, 0, 0, width, height)

            saveGraphics.Dispose()

            Return saveBitmap

        End Function
        ''' <summary>
        ''' Returns a 16x16 icon-sized bitmap with a small 7x4 arrow placed near its middle.
        ''' </summary>
        Public Shared Function GetArrowImage(brush As Brush) As Drawing.Image
            Const newWidth As Integer = 7
            Const newHeight As Integer = 4


            'Draw the arrow into a new bitmap
            Dim saveBitmap As Bitmap = New Bitmap(16, 16, PixelFormat.Format32bppPArgb)
            Dim saveGraphics As Graphics = Graphics.FromImage(saveBitmap)

            ' Traced through DrawArrow, the corners are (4,7), (11,7) and the tip (7,11), since 4
            ' + 7 \ 2 = 7 and 7 + 4 = 11.
            DrawArrow(saveGraphics, brush, 4, 7, newWidth, newHeight)

            saveGraphics.Dispose()

            Return saveBitmap
        End Function

        ''' <summary>
        ''' Renders text with GDI TextRenderer onto a transparent bitmap sized by MeasureText, so
        ''' the image is just large enough for the text at that font.
        ''' </summary>
        Public Shared Function GetTextAsImage(text As String, font As Font, foreColor As Drawing.Color) As Bitmap

            'find out the size of the string when it is drawn on the screen.  
            Dim stringSize = TextRenderer.MeasureText(text, font)
            ' The size comes from TextRenderer.MeasureText, the same renderer that draws below, so
            ' measurement and drawing agree.
            Dim stringBitmap = New Bitmap(stringSize.Width, stringSize.Height)

            Dim g = Graphics.FromImage(stringBitmap)

            'I use this to clear the graphic and make the background transparent
            g.Clear(Drawing.Color.Transparent)

            'this makes the text look better (anti aliased)
            g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
            'draw the text onto the image
            TextRenderer.DrawText(g, text, font, Point.Empty, foreColor)

            g.Dispose()
            Return stringBitmap
        End Function
        ''' <summary>
        ''' Create a tool tip image based on the supplied string.
        ''' </summary>
        ''' <param name="text"></param>
        ''' <param name="font"></param>
        ''' <param name="foreColor"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetTextAsToolTipImage(text As String, font As Font, foreColor As Drawing.Color, flags As TextFormatFlags) As Drawing.Image

            ' The text size comes from TextRenderer.MeasureText alone; the bitmap and graphics
            ' opened here do not take part in the measurement.
            Dim stringSize As Size
            Using tempBitmap As New Bitmap(24, 24, PixelFormat.Format24bppRgb)
                Using tempGraphics = Graphics.FromImage(tempBitmap)
                    'Get text dimensions
                    stringSize = TextRenderer.MeasureText(text, font)
                End Using
            End Using

            ' Two extra pixels of width and four of height leave room for the 2-pixel text offset
            ' and the one-pixel border; the 24-bit format has no alpha, so the tooltip is fully
            ' opaque.
            Dim toolTipBitmap = New Bitmap(stringSize.Width + 2, stringSize.Height + 4, PixelFormat.Format24bppRgb)
            Using toolTipGraphics = Graphics.FromImage(toolTipBitmap)

                toolTipGraphics.CompositingQuality = CompositingQuality.HighQuality
                toolTipGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
                toolTipGraphics.SmoothingMode = SmoothingMode.HighQuality


                'this makes the text look better (anti aliased)
                toolTipGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit

                'Draw Background
                Using b As New LinearGradientBrush(New Rectangle(0, 0, toolTipBitmap.Width, toolTipBitmap.Height), Drawing.Color.White, Drawing.Color.Silver, 90)
                    ' The 90-degree gradient runs from white at the top to silver at the bottom
                    ' across the whole bitmap.
                    toolTipGraphics.FillRectangle(b, 0, 0, toolTipBitmap.Width, toolTipBitmap.Height)
                    ' The border is drawn one pixel smaller than the bitmap because DrawRectangle
                    ' strokes width+1 by height+1 pixels, which keeps its right and bottom edges
                    ' inside.
                    toolTipGraphics.DrawRectangle(Pens.Gray, 0, 0, toolTipBitmap.Width - 1, toolTipBitmap.Height - 1)
                End Using
                'draw the text onto the image
                TextRenderer.DrawText(toolTipGraphics, text, font, New Point(2, 2), foreColor, flags)
            End Using

            Return toolTipBitmap
        End Function
        ''' <summary>
        ''' Draws an arrow on the specified canvas using the 
        ''' specified x and y coordinates, size and brush.
        ''' </summary>
        ''' <param name="e"></param>
        ''' <param name="brush"></param>
        ''' <param name="x"></param>
        ''' <param name="y"></param>
        ''' <remarks></remarks>
        Public Shared Sub DrawArrow(e As Graphics, brush As Brush, x As Integer, y As Integer, width As Integer, height As Integer)


            If e Is Nothing Then
                Throw New ArgumentNullException("e", "The graphics object is null (Nothing in Visual Basic).")
            Else
                ' Triangle with a flat top edge from (x, y) to (x + width, y) and a tip at the
                ' horizontal middle of the bottom edge; the fourth point repeats the first to
                ' close the outline.
                Dim points As Point() = New Point() {New Point(x, y), New Point(x + width, y), New Point(x + (width \ 2), y + height), New Point(x, y)}
                e.FillPolygon(brush, points)
            End If

        End Sub

        ''' <summary>
        ''' Rectangle overload that passes the bounds straight to the coordinate overload, so the
        ''' arrow fills rect.
        ''' </summary>
        Public Shared Sub DrawArrow(e As Graphics, brush As Brush, rect As Rectangle)
            DrawArrow(e, brush, rect.X, rect.Y, rect.Width, rect.Height)
        End Sub

        ''' <summary>
        ''' Return a sizegrip image.
        ''' </summary>
        ''' <param name="width"></param>
        ''' <param name="height"></param>
        ''' <returns>A bitmap with a sizegrip drawn on it.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSizeGrip(width As Integer, height As Integer) As Bitmap

            Dim bmp As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(bmp)

                ' Uses the themed status-bar gripper when visual styles are active and define it,
                ' otherwise falls back to the classic ControlPaint grip on a transparent
                ' background.
                If VisualStyleRenderer.IsSupported AndAlso VisualStyleRenderer.IsElementDefined(VisualStyleElement.Status.Gripper.Normal) Then

                    Dim node As New VisualStyleRenderer(VisualStyleElement.Status.Gripper.Normal)
                    Dim nodeSizeGrip As New Rectangle(0, 0, width, height)
                    node.DrawBackground(g, nodeSizeGrip)

                Else
                    ControlPaint.DrawSizeGrip(g, Drawing.Color.Transparent, 0, 0, width, height)
                End If
            End Using

            Return bmp

        End Function

        ''' <summary>
        ''' Adjusts the brightness of an image.
        ''' </summary>
        ''' <param name="image"></param>
        ''' <param name="opacity"></param>
        ''' <param name="saturation"></param>
        ''' <param name="brightness"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetOpacitySaturationBrightness(image As Drawing.Image, Optional opacity As Single = 1, Optional saturation As Single = 1, Optional brightness As Single = 1) As Drawing.Image
            If image Is Nothing Then
                Throw New ArgumentNullException("image", String.Format("{0} is null (Nothing in Visual Basic)", "image"))
            End If

            ' Returns a new premultiplied 32-bit copy recoloured in one pass; opacity, saturation
            ' and brightness all default to 1, which leaves the colours unchanged.
            Dim bitmap As New Bitmap(image.Width, image.Height, PixelFormat.Format32bppPArgb)

            Dim attributes As New ImageAttributes()
            Dim matrix As New ColorMatrix()

            ' Standard saturation matrix: each output channel mixes saturation times its own input
            ' with (1 - saturation) times the luminance weights. With saturation 1, S1 is 0 and
            ' the diagonal is 1 (identity); with 0, every channel becomes 0.3086R + 0.6094G +
            ' 0.082B, i.e. grey; values above 1 push colours further from grey.
            Dim S1 = 1 - saturation

            matrix(0, 0) = S1 * RWGT + saturation
            matrix(0, 1) = S1 * RWGT
            matrix(0, 2) = S1 * RWGT
            matrix(1, 0) = S1 * GWGT
            matrix(1, 1) = S1 * GWGT + saturation
            matrix(1, 2) = S1 * GWGT
            matrix(2, 0) = S1 * BWGT
            matrix(2, 1) = S1 * BWGT
            matrix(2, 2) = S1 * BWGT + saturation
            ' Opacity multiplies each pixel's alpha, so 0.5 halves it.
            matrix(3, 3) = opacity
            ' Brightness becomes an offset in the translation row on the 0..1 colour scale: 1 adds
            ' nothing, 1.2 adds 0.2 (about 51 of 255) to R, G and B, and 0.8 subtracts the same.
            Dim V1 = brightness - 1
            matrix(4, 0) = V1
            matrix(4, 1) = V1
            matrix(4, 2) = V1

            ' ColorAdjustType.Bitmap applies the matrix to bitmap drawing, which is what DrawImage
            ' below does.
            attributes.SetColorMatrix(matrix, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)

            Using g = Graphics.FromImage(bitmap)
                g.DrawImage(image, New Rectangle(0, 0, image.Width, image.Height), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, attributes)
            End Using

            Return bitmap

        End Function

        ''' <summary>
        ''' Contrast scales R, G and B and brightness adds an offset on the 0..1 scale; for example
        ''' contrast 1.2 and brightness -0.1 turn a channel of 0.5 into 0.5. A missing image returns
        ''' Nothing instead of throwing.
        ''' </summary>
        Public Shared Function SetBrightness(image As Drawing.Image, contrast As Single, brightness As Single) As Drawing.Image
            If image Is Nothing Then
                Return Nothing
            End If
            Dim attributes As New ImageAttributes()
            Dim cm As New ColorMatrix(New Single()() _
                                                 {New Single() {contrast, 0, 0, 0, 0}, _
                                                  New Single() {0, contrast, 0, 0, 0}, _
                                                  New Single() {0, 0, contrast, 0, 0}, _
                                                  New Single() {0, 0, 0, 1, 0}, _
                                                  New Single() {brightness, brightness, brightness, 0, 1}})

            ' Destination rectangle is the source's own pixel bounds, so the copy is drawn at its
            ' original size.
            Dim rc As Rectangle = Rectangle.Round(image.GetBounds(GraphicsUnit.Pixel))
            Dim bitmap As New Bitmap(image.Width, image.Height)
            '
            ' Create a graphics object to set the high quality
            ' processing.
            '
            Dim g As Graphics = Graphics.FromImage(bitmap)

            attributes.SetColorMatrix(cm)

            g.DrawImage(image, rc, 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, attributes)
            g.Dispose()
            attributes.Dispose()

            Return bitmap

        End Function

        ''' <summary>
        ''' Adjusts the alpha channel of an image.
        ''' </summary>
        ''' <param name="image">Incoming image to adjust.</param>
        ''' <param name="alpha">Alpha value where 0 is fully transparent and 1 is fully opaque.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAlpha(image As Drawing.Image, alpha As Single) As Drawing.Image

            Dim rc = Rectangle.Round(image.GetBounds(GraphicsUnit.Pixel))
            Dim bitmap As New Bitmap(image.Width, image.Height, PixelFormat.Format32bppArgb)


            Dim matrix As New ColorMatrix()
            ' The identity matrix with only the alpha diagonal set scales each pixel's alpha: 0.5
            ' halves it, 0 makes the image invisible, and colour channels are untouched.
            matrix.Matrix33 = alpha

            Using g As Graphics = Graphics.FromImage(bitmap), attributes As New ImageAttributes()
                attributes.SetColorMatrix(matrix, ColorMatrixFlag.[Default], ColorAdjustType.Bitmap)
                g.DrawImage(image, rc, 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, attributes)
            End Using

            Return bitmap

        End Function

        ''' <summary>
        ''' A fresh 32-bit premultiplied bitmap starts with every pixel at ARGB zero, i.e. fully
        ''' transparent.
        ''' </summary>
        Public Shared Function GetTransparentImage(width As Integer, height As Integer) As Bitmap

            Return New Bitmap(width, height, PixelFormat.Format32bppPArgb)

        End Function

        ''' <summary>
        ''' Resizes an image to no larger than the specified width/height.
        ''' </summary>
        ''' <param name="s"></param>
        ''' <param name="target"></param>
        ''' <param name="maxwidth"></param>
        ''' <param name="maxheight"></param>
        ''' <remarks></remarks>
        Public Shared Sub Resize(s As Stream, target As Stream, maxwidth As Integer?, maxheight As Integer?, Optional jpegQuality As Integer = 90)
            'ad-hoc image resizing -- does not handle all cases but does 
            'the most common #happy

            Using target
                ' Both streams are disposed when this returns, so callers cannot reuse them
                ' afterwards; the output is always JPEG, written by RenderAndEncode.
                Using s
                    Using b As Bitmap = New Bitmap(s, True) 'true=lazy loading, uses less memory
                        Dim sz As Size = b.Size 'b.Size does not lazy load (weird)
                        Dim sourceratio As Double = CDbl(sz.Width) / CDbl(sz.Height)

                        ' A missing or non-positive maximum is turned into -1, so zero and
                        ' negatives both mean no limit on that side.
                        Dim maxw As Double = If(maxwidth Is Nothing, -1, maxwidth.Value)
                        Dim maxh As Double = If(maxheight Is Nothing, -1, maxheight.Value)
                        ' No limit on either side re-encodes at the original size; with one limit
                        ' the other is derived from the source ratio, e.g. an 800x600 image with
                        ' maxwidth 400 gets maxh = 400 / 1.333 = 300.
                        If maxw < 1 AndAlso maxh < 1 Then
                            maxw = sz.Width
                            maxh = sz.Height
                            RenderAndEncode(b, sz, target, jpegQuality)
                            Return
                        ElseIf maxw < 1 Then
                            maxw = maxh * sourceratio
                        ElseIf maxh < 1 Then
                            maxh = maxw / sourceratio
                        End If

                        Dim newsize As Size
                        ' If the box is relatively wider than the image, height decides; otherwise
                        ' width does. 800x600 into 400x400: 1 is not greater than 1.333, so the
                        ' size is 400 by ceil(400 / 1.333) = 300. Ceiling rounds up so no side
                        ' falls a pixel short.
                        If (maxw / maxh) > sourceratio Then
                            'bound by height (allow width to choose the ratio)
                            newsize = New Size(CInt(System.Math.Ceiling(sourceratio * maxh)), CInt(System.Math.Ceiling(maxh)))
                        Else
                            newsize = New Size(CInt(System.Math.Ceiling(maxw)), CInt(System.Math.Ceiling(maxw / sourceratio)))
                        End If

                        'protect against images smaller than maxwidth/maxheight
                        If sz.Width <= newsize.Width AndAlso sz.Height <= newsize.Height Then
                            ' A source that already fits is kept at its own size, so images are
                            ' never enlarged.
                            newsize = sz
                        End If
                        ' Quality outside 0..100 is corrected inside RenderAndEncode, not here.
                        RenderAndEncode(b, newsize, target, jpegQuality)
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Rotates a bitmap.
        ''' </summary>
        ''' <param name="bitmap"></param>
        ''' <param name="degrees">top draw the bitmap.</param>
        ''' <param name="compositingQuality"></param>
        ''' <param name="interpolationMode"></param>
        ''' <param name="smoothingMode"></param>
        ''' <returns>A new rotated bitmap.</returns>
        ''' <remarks></remarks>
        Public Shared Function RotateBitmap(bitmap As Bitmap, degrees As Single, Optional compositingQuality As CompositingQuality = CompositingQuality.HighQuality, Optional interpolationMode As System.Drawing.Drawing2D.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic, Optional smoothingMode As SmoothingMode = SmoothingMode.HighQuality) As Bitmap
            If bitmap Is Nothing Then
                Throw New ArgumentNullException("bitmap", String.Format("{0} is null (Nothing in Visual Basic).", "bitmap"))
            End If

            ' The result keeps the source's width and height, so for angles that are not multiples
            ' of 180 (or for 90 on non-square images) the corners of the rotated content are cut
            ' off and the uncovered areas stay transparent.
            Dim returnBitmap = New Bitmap(bitmap.Width, bitmap.Height)
            Using g As Graphics = Graphics.FromImage(returnBitmap)

                g.CompositingQuality = compositingQuality
                g.InterpolationMode = interpolationMode
                g.SmoothingMode = smoothingMode

                Using matrix As New Matrix()
                    ' Rotation is about the image centre, so the content turns in place rather
                    ' than swinging around the top-left corner.
                    matrix.RotateAt(degrees, New PointF(bitmap.Width / 2.0F, bitmap.Height / 2.0F))
                    g.Transform = matrix
                    g.DrawImage(bitmap, 0, 0, bitmap.Width, bitmap.Height)
                End Using
            End Using
            Return returnBitmap
        End Function

#Region " Private Helper Functions "

        ''' <summary>
        ''' Scales b into a new targetSize bitmap with high-quality settings and writes it to target
        ''' as JPEG at the given quality.
        ''' </summary>
        Private Shared Sub RenderAndEncode(b As Bitmap, targetSize As Size, target As Stream, jpegQuality As Integer)
            ' Negative quality falls back to 90 and anything above 100 is capped at 100, so the
            ' encoder gets a value in 0..100.
            If jpegQuality < 0 Then
                jpegQuality = 90
            End If

            If jpegQuality > 100 Then
                jpegQuality = 100
            End If


            Using b1 As New Bitmap(targetSize.Width, targetSize.Height, PixelFormat.Format32bppArgb)

                Using g As Graphics = Graphics.FromImage(b1)
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g.SmoothingMode = SmoothingMode.HighQuality
                    g.PixelOffsetMode = PixelOffsetMode.HighQuality
                    g.CompositingQuality = CompositingQuality.HighQuality
                    g.CompositingMode = CompositingMode.SourceOver

                    ' JPEG has no alpha channel, so transparent source areas become white instead
                    ' of the encoder's choice.
                    g.Clear(Drawing.Color.White)

                    Using ia As New ImageAttributes()
                        ' TileFlipXY makes the resampler mirror the edge pixels instead of
                        ' sampling transparent space outside the image, which keeps a faint dark
                        ' or light seam off the borders.
                        ia.SetWrapMode(WrapMode.TileFlipXY)
                        g.DrawImage(b, New Rectangle(0, 0, targetSize.Width, targetSize.Height), 0, 0, b.Width, b.Height, GraphicsUnit.Pixel, ia)
                    End Using


                    g.Flush(FlushIntention.Flush)
                End Using


                ' The first encoder whose MIME type is image/jpeg writes the stream and ends the
                ' method; if none is registered, nothing is written.
                For Each codecInfo As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
                    If codecInfo.MimeType.Equals("image/jpeg", StringComparison.OrdinalIgnoreCase) Then
                        Using ImageEncoderParams As New EncoderParameters(1)
                            Using ImageEncoderParam As New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CType(jpegQuality, Int64))
                                ImageEncoderParams.Param(0) = ImageEncoderParam
                                b1.Save(target, codecInfo, ImageEncoderParams)
                                Return
                            End Using
                        End Using
                    End If
                Next
            End Using
        End Sub

#End Region

        ''' <summary>
        ''' Returns a tuple of the sampled colour and an error text that is Nothing on success; a
        ''' missing image or any failure returns defaultColor (Color.Empty unless given) with a
        ''' message.
        ''' </summary>
        Public Shared Function GetPixelColor(image As Drawing.Image, Optional defaultColor As Drawing.Color = Nothing, Optional pixelPosition As PixelPosition = PixelPosition.OneOne) As (Drawing.Color?, String)
            Dim pixelX As Integer, pixelY As Integer

            If image Is Nothing Then
                Return (defaultColor, "No image specified.")
            End If

            ' Only OneOne sets coordinates; for First the variables keep their default of 0, so
            ' pixel (0, 0) is read.
            Select Case pixelPosition
                Case PixelPosition.OneOne
                    pixelX = 1
                    pixelY = 1
            End Select

            Try
                ' The cast needs a Bitmap, and GetPixel needs the point inside the image; a
                ' non-Bitmap image or one only one pixel wide or high throws here and lands in the
                ' Catch.
                Return (DirectCast(image, Bitmap).GetPixel(pixelX, pixelY), Nothing)
            Catch ex As Exception
                Return (defaultColor, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Sums the width of each character measured on its own with the same format
        ''' DrawStringOutlined uses to advance, so the result matches that method's total advance
        ''' plus one pixel.
        ''' </summary>
        Public Shared Function MeasureStringOutlinedWidth(graphics As Graphics, text As String, fontFamily As FontFamily, font As Font, emSize As Integer) As Integer
            If graphics Is Nothing Then
                Throw New ArgumentNullException("graphics", String.Format("{0} is null (Nothing in Visual Basic).", "graphics"))
            End If
            If font Is Nothing Then
                Throw New ArgumentNullException("font", String.Format("{0} is null (Nothing in Visual Basic).", "font"))
            End If

            Dim charSize As SizeF
            Dim measureFormat As New StringFormat(StringFormat.GenericTypographic)
            Dim drawPoint As New Point(0, 0)
            Dim textWidth As Integer = 0

            For Each textChar As Char In text
                measureFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
                measureFormat.Alignment = StringAlignment.Center
                charSize = graphics.MeasureString(textChar, font, -1, measureFormat)
                ' Each character is measured separately, so kerning between pairs is not counted,
                ' and the running total is rounded to an integer after every step exactly as
                ' DrawStringOutlined rounds x.
                textWidth = CInt(textWidth + charSize.Width)
            Next

            ' The extra pixel covers the one-pixel offsets DrawStringOutlined adds around each
            ' glyph.
            Return textWidth + 1
        End Function

        ''' <summary>
        ''' Adds up the heights of the characters measured one by one, i.e. the height of the text
        ''' stacked as a column of single characters.
        ''' </summary>
        Public Shared Function MeasureStringOutlinedHeight(graphics As Graphics, text As String, fontFamily As FontFamily, font As Font, emSize As Integer) As Integer
            If graphics Is Nothing Then
                Throw New ArgumentNullException("graphics", String.Format("{0} is null (Nothing in Visual Basic).", "graphics"))
            End If
            If font Is Nothing Then
                Throw New ArgumentNullException("font", String.Format("{0} is null (Nothing in Visual Basic).", "font"))
            End If

            Dim charSize As SizeF
            Dim measureFormat As New StringFormat(StringFormat.GenericTypographic)
            Dim drawPath As New GraphicsPath()
            Dim drawPoint As New Point(0, 0)
            Dim textHeight As Integer = 0

            For Each textChar As Char In text
                measureFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
                measureFormat.Alignment = StringAlignment.Center
                charSize = graphics.MeasureString(textChar, font, -1, measureFormat)
                ' For "ab" in a font where each character measures 15.4 high, the total goes 0 to
                ' CInt(15.4) = 15, then CInt(30.4) = 30, and the result is 31.
                textHeight = CInt(textHeight + charSize.Height)
            Next

            Return textHeight + 1
        End Function

        ''' <summary>
        ''' Measures the whole string once, so the result is the height of a single line rather than
        ''' a sum per character.
        ''' </summary>
        Public Shared Function MeasureCharacterOutlinedHeight(graphics As Graphics, text As String, fontFamily As FontFamily, font As Font, emSize As Integer) As Integer
            If graphics Is Nothing Then
                Throw New ArgumentNullException("graphics", String.Format("{0} is null (Nothing in Visual Basic).", "graphics"))
            End If
            If font Is Nothing Then
                Throw New ArgumentNullException("font", String.Format("{0} is null (Nothing in Visual Basic).", "font"))
            End If

            Dim textSize As SizeF
            Dim measureFormat As New StringFormat(StringFormat.GenericTypographic)
            Dim drawPath As New GraphicsPath()
            Dim drawPoint As New Point(0, 0)

            measureFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
            measureFormat.Alignment = StringAlignment.Center
            textSize = graphics.MeasureString(text, font, -1, measureFormat)

            ' CInt rounds to the nearest integer, with halves going to the even neighbour, e.g.
            ' 14.5 becomes 14.
            Return CInt(textSize.Height)
        End Function

        ''' <summary>
        ''' Loads an image from disk and, if both width and height are positive, scales it into a
        ''' new bitmap that fits that box with its aspect ratio kept; any failure returns Nothing.
        ''' </summary>
        Public Shared Function LoadImage(fileName As String, Optional width As Integer = 0, Optional height As Integer = 0, Optional backColor As Drawing.Color = Nothing, Optional quality As QualityMode = QualityMode.Default) As Drawing.Image

            If fileName Is Nothing OrElse fileName.Length = 0 Then
                Return Nothing
            End If
            Try
                Dim img As Drawing.Image
                ' Reading all bytes first lets the file close straight away, so the returned image
                ' does not keep the file open.
                Dim byteArray() As Byte = File.ReadAllBytes(fileName)
                Dim stream As Stream = New MemoryStream(byteArray)
                img = Drawing.Image.FromStream(stream)

                If width > 0 AndAlso height > 0 Then
                    ' forceScale True means the image is always fitted to the box, enlarged or
                    ' shrunk, e.g. 400x200 into 100x100 gives a 100x50 rectangle.
                    Dim rect As RectangleF = ScaleToFit(img, New RectangleF(0, 0, width, height), True)
                    ' Graphics.FromImage cannot draw on indexed (palette) formats, so those are
                    ' converted to 32-bit ARGB; other formats are kept.
                    Dim tmp As New Bitmap(CInt(rect.Width), CInt(rect.Height), If((img.PixelFormat And PixelFormat.Indexed) = PixelFormat.Indexed, PixelFormat.Format32bppArgb, img.PixelFormat))

                    Using gfx As Graphics = Graphics.FromImage(tmp)
                        ' Default matches neither case and keeps the Graphics defaults.
                        Select Case quality
                            Case QualityMode.Performance
                                gfx.CompositingQuality = CompositingQuality.AssumeLinear
                                gfx.InterpolationMode = InterpolationMode.NearestNeighbor
                                gfx.SmoothingMode = SmoothingMode.None
                            Case QualityMode.HighQuality
                                gfx.CompositingQuality = CompositingQuality.HighQuality
                                gfx.InterpolationMode = InterpolationMode.HighQualityBicubic
                                gfx.SmoothingMode = SmoothingMode.HighQuality
                        End Select

                        ' The default backColor is Color.Empty, whose ARGB value is zero; any
                        ' colour with a different ARGB value is painted first, otherwise the new
                        ' bitmap stays transparent.
                        If backColor.ToArgb() <> Drawing.Color.Empty.ToArgb() Then
                            gfx.Clear(backColor)
                        End If

                        ' Both branches draw the same way: starting at -1,-1 with one extra pixel
                        ' on each side, which pushes the resampled edge half-pixels outside the
                        ' bitmap.
                        If img.Width > width OrElse img.Height > height Then
                            'bigger image than our picturebox -> resize but preserve aspect ratio
                            gfx.DrawImage(img, -1.0F, -1.0F, rect.Width + 1, rect.Height + 1)
                        Else
                            'smaller image than our picturebox -> scale up to fill the canvas
                            gfx.DrawImage(img, -1.0F, -1.0F, rect.Width + 1, rect.Height + 1)
                        End If
                        img.Dispose()
                        Return tmp
                    End Using
                Else
                    ' Without a positive width and height the decoded image is returned as it is,
                    ' unscaled.
                    Return img
                End If
            Catch exception As OutOfMemoryException
            Catch exception As Exception
            End Try

            ' Reached when either Catch handles an error, so callers only see Nothing for
            ' unreadable files or invalid image data.
            Return Nothing
        End Function

        ''' <summary>
        ''' Draws image onto gfx according to drawMode after making a temporary copy with its
        ''' opacity set to alpha; the copy is disposed at the end and the caller's image is never
        ''' modified or disposed.
        ''' </summary>
        Public Shared Sub DrawImage(gfx As Graphics, image As Drawing.Image, x As Integer, y As Integer, displayWidth As Integer, displayHeight As Integer, drawMode As DrawMode, Optional alpha As Single = 1)

            If gfx Is Nothing Then
                Throw New ArgumentNullException("gfx", String.Format("The {0} parameter cannot be null (Nothing in Visual Basic).", "gfx"))
            End If
            If image Is Nothing Then
                Throw New ArgumentNullException("image", String.Format("The {0} parameter cannot be null (Nothing in Visual Basic).", "image"))
            End If

            'apply attributes to image
            image = SetOpacitySaturationBrightness(image, alpha, 1, 1)

            'render image to toolstrip background
            Select Case drawMode
                Case DrawMode.Clamp

                    ' Clamp ignores displayWidth and displayHeight and draws at the image's own
                    ' size.
                    gfx.DrawImage(image, x, y, image.Width, image.Height)
                    Exit Select
                Case DrawMode.TopRight
                    ' TopRight ignores x and places the right edge of the image at displayWidth.
                    gfx.DrawImage(image, displayWidth - image.Width, y, image.Width, image.Height)
                    Exit Select
                Case DrawMode.TileX
                    ' render images from left to right (until we have filled our width)
                    For i As Integer = x To displayWidth Step System.Math.Max(1, image.Width - 1)
                        ' Tiles step by one pixel less than the image size so neighbours overlap
                        ' by a pixel; Max(1, ...) keeps the step positive for 1-pixel images. With
                        ' width 10, x = 0 and displayWidth 30, tiles start at 0, 9, 18 and 27.
                        gfx.DrawImage(image, i, y, image.Width, image.Height)
                    Next
                    Exit Select
                Case DrawMode.TileY
                    ' render images from top to bottom (until we have filled our height)
                    For i As Integer = y To displayHeight Step System.Math.Max(1, image.Height - 1)
                        gfx.DrawImage(image, x, i, image.Width, image.Height)
                    Next
                    Exit Select
                Case DrawMode.TileXY
                    ' render images from left to right (until we have filled our width)
                    For i As Integer = x To displayWidth Step System.Math.Max(1, image.Width - 1)
                        ' render images from top to bottom (until we have filled our height)
                        For j As Integer = y To displayHeight Step System.Math.Max(1, image.Height - 1)
                            gfx.DrawImage(image, i, j, image.Width, image.Height)
                        Next
                    Next
                    Exit Select
                Case DrawMode.StretchX
                    gfx.DrawImage(image, x, y, displayWidth, image.Height)
                    Exit Select
                Case DrawMode.StretchY
                    gfx.DrawImage(image, x, y, image.Width, displayHeight)
                    Exit Select
                Case DrawMode.StretchXY
                    gfx.DrawImage(image, x, y, displayWidth, displayHeight)
                    Exit Select
                ' The temporary copy is disposed before throwing so an invalid drawMode does not
                ' leak it.
                Case Else
                    image.Dispose()
                    Throw New InvalidOperationException(String.Format("The {0} parameter is not of a valid value.", "drawMode"))
            End Select
            image.Dispose()

        End Sub

#End Region

        ''' <summary>
        ''' This function is only a begin of a font for a outlined text to be used
        ''' in Direct3D. It will also soon be GDI (Direct2D) enabled.
        ''' </summary>
        ''' <param name="graphics">graphics object reference</param>
        ''' <param name="rtb">richtextbox, first set the text in this box than get the outlined font in a graphicspath</param>
        ''' <param name="textRenderingHint">textrenderinghint to use when building the new path</param>
        ''' <param name="fontFamily">font family, with this the path is build</param>
        ''' <param name="font">font to draw</param>
        ''' <param name="emSize">emSize, with it you can change the size of the outlined font</param>
        ''' <param name="x">x Position</param>
        ''' <param name="y">y Position</param>
        ''' <remarks></remarks>
        Public Shared Sub DrawStringOutlined(ByRef graphics As Graphics, rtb As RichTextBox, textRenderingHint As TextRenderingHint, _
                                             fontFamily As FontFamily, font As Font, emSize As Integer, x As Integer, y As Integer)


            ' Draws rtb's text one character at a time as a glyph outline in each character's
            ' background colour, then fills it with the character's text colour; x advances by
            ' each character's measured width.
            If font Is Nothing Then
                Exit Sub
            End If
            Dim sizeF As SizeF
            Dim stringFormat As New StringFormat(StringFormat.GenericTypographic)
            Dim drawPath As New GraphicsPath()
            Dim drawPoint As New Point(0, 0)
            ' The caller's text rendering hint is saved and put back after the loop; single-bit
            ' rendering is used while drawing.
            Dim tmpTextRenderingHint As TextRenderingHint = graphics.TextRenderingHint
            Dim sb As New SolidBrush(Drawing.Color.White)
            Dim p As New Pen(Drawing.Color.Black)
            Dim selectionPosition As Integer = 0
            graphics.TextRenderingHint = TextRenderingHint.SingleBitPerPixel

            For i = 0 To rtb.Text.Length - 1
                Dim rtbTextChar As Char = rtb.Text(i)
                drawPoint.X = x
                drawPoint.Y = y
                ' The glyph is added four times, shifted by zero or one pixel to the right and up,
                ' so the stroked outline comes out about a pixel thicker.
                drawPath.AddString(rtbTextChar, fontFamily, 0, emSize, drawPoint, StringFormat.GenericTypographic)
                drawPoint.X = x
                drawPoint.Y = y - 1
                drawPath.AddString(rtbTextChar, fontFamily, 0, emSize, drawPoint, StringFormat.GenericTypographic)
                drawPoint.X = x + 1
                drawPoint.Y = y
                drawPath.AddString(rtbTextChar, fontFamily, 0, emSize, drawPoint, StringFormat.GenericTypographic)
                drawPoint.X = x + 1
                drawPoint.Y = y - 1
                drawPath.AddString(rtbTextChar, fontFamily, 0, emSize, drawPoint, StringFormat.GenericTypographic)

                ' Selecting each character in rtb is how its colours are read, so the box's
                ' selection is changed and is left on the last character.
                rtb.SelectionStart = selectionPosition
                rtb.SelectionLength = 1
                sb.Color = rtb.SelectionColor
                p.Color = rtb.SelectionBackColor

                'Draw outline text
                graphics.DrawPath(p, drawPath)

                ' The fill is drawn one pixel left of x, inside the outline made of shifted
                ' copies.
                graphics.DrawString(rtbTextChar, font, sb, CSng(x - 1), CSng(y))

                drawPath.Reset()

                'don´t really force the textwidth between the chars
                stringFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
                stringFormat.Alignment = StringAlignment.Center
                'Measure the string width. so we get a string exactly below the offset
                sizeF = graphics.MeasureString(rtbTextChar, font, -1, stringFormat)
                ' x is a local copy, so advancing it here only moves the next character; rounding
                ' after each step matches MeasureStringOutlinedWidth.
                x = CInt(x + sizeF.Width)

                selectionPosition += 1
            Next
            ' The hint is restored only after a normal finish; an exception in the loop leaves
            ' graphics with single-bit rendering.
            graphics.TextRenderingHint = tmpTextRenderingHint
            p.Dispose()
            sb.Dispose()
            drawPath.Dispose()
            stringFormat.Dispose()

        End Sub


        ''' <summary>
        ''' Paints a glossy drop inside bounds: an optional shadow crescent, a radial body gradient,
        ''' a top highlight and a thin border; graphics is left in AntiAlias smoothing.
        ''' </summary>
        Public Shared Sub DrawGelDrop(graphics As Graphics, bounds As RectangleF, colorIn As Drawing.Color, shadow As Boolean)


            ' Sizes below are given as percentages of bounds; for a 100x100 drop one factor unit
            ' is one pixel.
            Dim factor As New SizeF(bounds.Width / 100, bounds.Height / 100)

            If graphics Is Nothing Then
                Throw New ArgumentNullException("graphics", String.Format("{0} is null (Nothing in Visual Basic) or disposed.", "graphics"))
            End If

            graphics.SmoothingMode = SmoothingMode.AntiAlias

            Dim path As New GraphicsPath()
            Dim bodyBrush As PathGradientBrush
            Dim c As Drawing.Color
            Dim highlightBounds As RectangleF
            Dim highlightBrush As LinearGradientBrush
            Dim highlightBlend As Blend
            Dim p As Pen
            Dim shadowBrush As SolidBrush

            ' With a shadow, bounds shrink by 3% from the bottom and right; the two ellipses in
            ' one path under the default alternate fill mode leave only the crescent between them,
            ' which is filled with translucent black.
            If shadow Then
                path.AddEllipse(bounds)
                bounds.Width -= 3 * factor.Width
                bounds.Height -= 3 * factor.Height
                path.AddEllipse(bounds)

                shadowBrush = New SolidBrush(Drawing.Color.FromArgb(64, Drawing.Color.Black))
                graphics.FillPath(shadowBrush, path)
                shadowBrush.Dispose()
            Else
                path.AddEllipse(bounds)
            End If

            ' The gradient centre sits 33% of the height below the drop, so the body is lightest
            ' toward the bottom and takes the input colour lightened by 60% there.
            bodyBrush = New PathGradientBrush(path) With {.CenterPoint = New PointF(bounds.Left + bounds.Width / 2, bounds.Bottom + 33 * factor.Height), .CenterColor = LightenColor(colorIn, 60)}
            bodyBrush.SetSigmaBellShape(0.96F)
            c = colorIn

            ' Very bright colours are darkened by 16% so the rim still differs from the lightened
            ' centre.
            If c.GetBrightness() >= 0.8 Then c = DarkenColor(c, 16)

            bodyBrush.SurroundColors = {c}
            graphics.FillEllipse(bodyBrush, bounds)
            bodyBrush.Dispose()
            path.Dispose()

            ' The highlight covers the upper half of the drop, inset 16% on each side and 3% top
            ' and bottom; for a 97x97 body it is 65 wide and 42.5 high before the final one-unit
            ' trim.
            highlightBounds = bounds
            highlightBounds.Height = highlightBounds.Height - bounds.Height / 2
            highlightBounds.Inflate(-16 * factor.Width, -3 * factor.Height)
            highlightBrush = New LinearGradientBrush(highlightBounds, LightenColor(c, 80), Drawing.Color.Empty, LinearGradientMode.Vertical)
            highlightBounds.Height -= 1 * factor.Height
            ' The blend keeps the 80%-lightened colour at the top and fades to Color.Empty
            ' (transparent) by 90% of the height.
            highlightBlend = New Blend(2) With {.Positions = New Single() {0F, 0.9F, 1F}, .Factors = New Single() {0F, 1F, 1F}}
            highlightBrush.Blend = highlightBlend
            graphics.FillEllipse(highlightBrush, highlightBounds)
            highlightBrush.Dispose()

            ' The border uses the input colour darkened by 8%, not the possibly darkened surround
            ' colour.
            p = New Pen(DarkenColor(colorIn, 8))
            graphics.DrawEllipse(p, bounds)
            p.Dispose()
        End Sub


        ''' <summary>
        ''' Fills an ellipse with a hue wheel: a white centre fading to six hue bands around the
        ''' flattened outline, optionally stroked with outlineColor when it is not empty.
        ''' </summary>
        Public Shared Sub DrawColorWheel(gfx As Graphics, x As Integer, y As Integer, width As Integer, height As Integer, Optional outlineColor As Drawing.Color = Nothing)

            Dim circleBounds As New Rectangle(x, y, width, height)

            ' Make a path.
            Dim path As New GraphicsPath()
            path.AddEllipse(circleBounds)

            ' Flatten the path.
            path.Flatten()

            ' Get the number of segments for each section of a wheel
            Dim section_seg_width As Single = (path.PointCount - 1) / 6.0

            ' Build the surround color list.
            Dim surround_colors As Drawing.Color() = New Drawing.Color(path.PointCount - 1) {}
            ' index is shared with InterpolateColors through ByRef, so each call continues where
            ' the last stopped; the six calls must stay in this order and their stop points must
            ' increase.
            Dim index As Integer = 0
            ' Bands go red to magenta, magenta to blue, blue to cyan, cyan to green, green to
            ' yellow and yellow back to red. With 61 outline points each band is 10 points, and
            ' the last call, stopping at PointCount, takes the remaining 11 so every slot in the
            ' array is filled.
            InterpolateColors(surround_colors, index, 1 * section_seg_width, &HFF, &HFF, &H0, &H0, &HFF, &HFF, &H0, &HFF)
            InterpolateColors(surround_colors, index, 2 * section_seg_width, &HFF, &HFF, &H0, &HFF, &HFF, &H0, &H0, &HFF)
            InterpolateColors(surround_colors, index, 3 * section_seg_width, &HFF, &H0, &H0, &HFF, &HFF, &H0, &HFF, &HFF)
            InterpolateColors(surround_colors, index, 4 * section_seg_width, &HFF, &H0, &HFF, &HFF, &HFF, &H0, &HFF, &H0)


            InterpolateColors(surround_colors, index, 5 * section_seg_width, &HFF, &H0, &HFF, &H0, &HFF, &HFF, &HFF, &H0)

            InterpolateColors(surround_colors, index, path.PointCount, &HFF, &HFF, &HFF, &H0, &HFF, &HFF, &H0, &H0)

            ' Make the path gradient brush.
            Using brush As New PathGradientBrush(path)
                'Set the center color to white
                brush.CenterColor = Drawing.Color.White
                ' Set the color at each point from the surround_colors array.
                brush.SurroundColors = surround_colors
                gfx.FillPath(brush, path)


                ' A default outlineColor is Color.Empty, which skips the outline.
                If Not outlineColor.IsEmpty Then

                    Using Pen As New Pen(color:=outlineColor, width:=1)
                        'Draw outline
                        gfx.DrawPath(Pen, path)
                    End Using
                End If
            End Using

        End Sub

        ''' <summary>
        ''' Fills surround_colors from index up to the rounded stop_pt with a linear ARGB ramp whose
        ''' first and last entries are the from and to colours, and moves index past them.
        ''' </summary>
        Private Shared Sub InterpolateColors(surround_colors As Drawing.Color(), ByRef index As Integer, stop_pt As Single, from_a As Integer, from_r As Integer, from_g As Integer, _
                                             from_b As Integer, to_a As Integer, to_r As Integer, to_g As Integer, to_b As Integer)
            ' See how many points there should be in this section.
            Dim num_points As Integer = CInt(stop_pt) - index

            'see the deltas.
            Dim a As Single = from_a

            ' Dividing by num_points - 1 makes the last point land on the target; from 0 to 255
            ' over 10 points each step is 28.33, and CInt rounds the results to 0, 28, 57 and so
            ' on up to 255.
            Dim delta_a As Single = CSng((to_a - from_a) / (num_points - 1))

            Dim r As Single = from_r

            Dim delta_r As Single = CSng((to_r - from_r) / (num_points - 1))

            Dim g As Single = from_g

            Dim delta_g As Single = CSng((to_g - from_g) / (num_points - 1))

            Dim b As Single = from_b

            Dim delta_b As Single = CSng((to_b - from_b) / (num_points - 1))

            ' A stop point at or before index yields zero or fewer points, so nothing is written
            ' and index stays put.
            For i As Integer = 0 To num_points - 1

                surround_colors(index) = Drawing.Color.FromArgb(CInt(a), CInt(r), CInt(g), CInt(b))
                a += delta_a

                r += delta_r

                g += delta_g
                b += delta_b
                index += 1
            Next
        End Sub

        ''' <summary>
        ''' Returns an image as an overlay of the original image and the provided colour at the specified alpha value.
        ''' </summary>
        ''' <param name="image">Incoming image to adjust.</param>
        ''' <param name="overlayColour">Colour to overlay the image with.</param>
        ''' <param name="alpha">Alpha value where 0 is fully transparent and 255 is fully opaque.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ColourOverlay(image As Drawing.Image, overlayColour As Drawing.Color, alpha As Integer) As Drawing.Image
            If image Is Nothing Then
                Return Nothing
            End If
            ' Paints the passed image itself with a solid colour at the given alpha and returns
            ' the same instance, so the caller's image is changed; a missing image returns
            ' Nothing.
            Dim overlay As New Bitmap(image.Width, image.Height)
            Dim imageGraphics As Graphics = Graphics.FromImage(image)
            Dim overlayGraphics As Graphics = Graphics.FromImage(overlay)
            ' alpha 128 with red, for example, blends about half red over every pixel; 0 leaves
            ' the image as it was and 255 covers it completely.
            overlayGraphics.[Clear](Drawing.Color.FromArgb(alpha, overlayColour))
            imageGraphics.DrawImage(overlay, 0, 0)
            imageGraphics.Dispose()
            overlayGraphics.Dispose()
            overlay.Dispose()
            Return image
        End Function

        ''' <summary>
        ''' Rotates the bitmap to the specified rotate type.
        ''' </summary>
        ''' <returns>The input bitmap rotated according to rotateType.</returns>
        ''' <remarks></remarks>
        Public Shared Function RotateBitmap(bitmap As Bitmap, rotateType As RotateFlipType) As Bitmap
            If bitmap Is Nothing Then
                Throw New ArgumentNullException("bitmap", String.Format("{0} is null (Nothing in Visual Basic).", "bitmap"))
            End If

            ' RotateFlip works in place, so the returned bitmap is the caller's own instance, now
            ' rotated or flipped.
            bitmap.RotateFlip(rotateType)

            Return bitmap
        End Function


        ''' <summary>
        ''' Creates a thumbnail image of the given source image of the given format and places it at the path specified.
        ''' </summary>
        ''' <param name="imageFilename"></param>
        ''' <param name="destinationFilename"></param>
        ''' <param name="width"></param>
        ''' <param name="height"></param>
        ''' <param name="format">Defaults to JPG.</param>
        ''' <param name="jpegQuality">JPEG quality if format is JPG.</param>
        ''' <param name="forceResize"></param>
        ''' <param name="discardAlphaInformation"></param>
        ''' <returns>If the thumbnail could not be created then return 
        ''' False, otherwise return true and the thumbnail is available 
        ''' on disk.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateThumbnailToDisk(imageFilename As String, destinationFilename As String, width As Integer, height As Integer, format As ThumbnailFormat, jpegQuality As Integer, forceResize As Boolean, discardAlphaInformation As Boolean) As Boolean

            ' The destination is deleted under the name as passed, before loading and before the
            ' extension is replaced below.
            File.Delete(destinationFilename)

            ' LoadImage returns Nothing on any error, and ScaleToFit turns that into
            ' RectangleF.Empty, which is caught just after as a bad image.
            Dim sourceImage As Drawing.Image = LoadImage(imageFilename)
            Dim rect As RectangleF = ScaleToFit(sourceImage, New RectangleF(0, 0, width, height), forceResize)

            'Bad image
            If rect.Equals(RectangleF.Empty) Then
                Return False
            End If

            ' The enum name becomes the extension, e.g. thumb.png with format JPG is written as
            ' thumb.JPG.
            destinationFilename = Path.ChangeExtension(destinationFilename, format.ToString())

            ' The thumbnail is exactly the fitted size; without forceResize a smaller source keeps
            ' its own size, so it is never enlarged.
            Dim Thumbnail As New Bitmap(CInt(rect.Width), CInt(rect.Height), If(discardAlphaInformation, PixelFormat.Format32bppRgb, PixelFormat.Format32bppPArgb))
            Dim thumbGraphics As Graphics
            thumbGraphics = Graphics.FromImage(Thumbnail)
            thumbGraphics.CompositingQuality = CompositingQuality.HighQuality
            thumbGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            thumbGraphics.SmoothingMode = SmoothingMode.HighQuality
            thumbGraphics.CompositingMode = CompositingMode.SourceOver

            If Not discardAlphaInformation Then
                thumbGraphics.[Clear](Drawing.Color.Transparent)
            End If

            Using attributes As New ImageAttributes()
                attributes.SetWrapMode(WrapMode.TileFlipXY)
                ' Sources larger than the box are drawn from -1,-1 with an extra pixel to push the
                ' resampled edges off the bitmap; smaller ones are drawn at their exact size.
                If (sourceImage.Width > width) OrElse (sourceImage.Height > height) Then
                    'larger Image than our Output-Image --> resize but preserve ratio
                    thumbGraphics.DrawImage(sourceImage, -1.0F, -1.0F, rect.Width + 1, rect.Height + 1)
                Else
                    'smaller Image as our Output-Image --> fill the thumbnail bitmap
                    thumbGraphics.DrawImage(sourceImage, 0.0F, 0.0F, rect.Width, rect.Height)
                End If
            End Using


            'save to file path
            Select Case format
                Case ThumbnailFormat.PNG
                    Try
                        Thumbnail.Save(destinationFilename)
                    Catch exception As Exception
                        thumbGraphics.Dispose()
                        sourceImage.Dispose()
                        Thumbnail.Dispose()
                        Return False
                    End Try
                Case ThumbnailFormat.GIF
                    Try
                        Thumbnail.Save(destinationFilename, ImageFormat.Gif)
                    Catch exception As Exception
                        thumbGraphics.Dispose()
                        sourceImage.Dispose()
                        Thumbnail.Dispose()
                        Return False
                    End Try
                Case ThumbnailFormat.JPG
                    Dim myImageCodecInfo As ImageCodecInfo()
                    Dim myEncoderParameters As EncoderParameters
                    Dim myEncoderParameter As EncoderParameter

                    ' Get the list of the available image encoders.
                    myImageCodecInfo = ImageCodecInfo.GetImageEncoders()
                    ' Create an EncoderParameters object.
                    ' An EncoderParameters object has an array of EncoderParameter
                    ' objects. In this case, there is only one
                    ' EncoderParameter object in the array.
                    myEncoderParameters = New EncoderParameters(1)


                    ' Save the image as a JPEG file with quality level.
                    myEncoderParameter = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CLng(jpegQuality))
                    ' jpegQuality is passed to the encoder as given, without the 0..100 correction
                    ' RenderAndEncode applies.
                    myEncoderParameters.Param(0) = myEncoderParameter

                    Try
                        ' Save the image using the second encoder of the list (JPEG).
                        Thumbnail.Save(destinationFilename, myImageCodecInfo(1), myEncoderParameters)
                    Catch exception As Exception
                        thumbGraphics.Dispose()
                        sourceImage.Dispose()
                        Thumbnail.Dispose()
                        Return False
                    End Try
            End Select

            'unlock the image file
            thumbGraphics.Dispose()
            ' On success everything is disposed here; each failing Save disposes the same three
            ' objects before returning False, so the source file is released either way.
            sourceImage.Dispose()
            Thumbnail.Dispose()

            'success
            Return True

        End Function
#Region " Enumerations "

        ''' <summary>
        ''' Output formats for CreateThumbnailToDisk; each name is also used as the file extension.
        ''' </summary>
        Public Enum ThumbnailFormat As Integer
            JPG
            PNG
            GIF
        End Enum

#End Region

#Region " Private Helper Functions "


        ''' <summary>
        ''' Returns where the source would sit in targetArea; a missing source gives
        ''' RectangleF.Empty, which CreateThumbnailToDisk reads as failure.
        ''' </summary>
        Friend Shared Function ScaleToFit(sourceImage As Drawing.Image, targetArea As RectangleF, forceScale As Boolean) As RectangleF
            If sourceImage Is Nothing Then
                Return RectangleF.Empty
            End If

            Dim returnRect As New RectangleF(targetArea.Location, targetArea.Size)

            ' Without forceScale an image that already fits keeps its size and is centred, e.g.
            ' 40x20 in 100x50 gives (30, 15, 40, 20); the centring uses only the target size.
            If Not forceScale AndAlso sourceImage.Width <= returnRect.Width AndAlso sourceImage.Height <= returnRect.Height Then
                'image is smaller in both dimensions than target area
                returnRect.X = Convert.ToSingle(targetArea.Width / 2 - sourceImage.Width / 2)
                returnRect.Y = Convert.ToSingle(targetArea.Height / 2 - sourceImage.Height / 2)
                returnRect.Width = sourceImage.Width
                returnRect.Height = sourceImage.Height
            Else
                ' Compares the ratios by cross-multiplying to avoid division. 200x100 into
                ' 100x100: 100*200 > 100*100, so height = CInt(100*100/200) = 50 and Y shifts down
                ' by 25, giving (0, 25, 100, 50).
                If returnRect.Height * sourceImage.Width > returnRect.Width * sourceImage.Height Then
                    'force height (because width has relatively more space available)
                    returnRect.Height = CInt(returnRect.Width * sourceImage.Height / sourceImage.Width)
                    returnRect.Y += CInt((targetArea.Height - returnRect.Height) / 2)
                Else
                    'force width
                    returnRect.Width = CInt(returnRect.Height * sourceImage.Width / sourceImage.Height)
                    returnRect.X += CInt((targetArea.Width - returnRect.Width) / 2)
                End If
            End If

            Return returnRect
        End Function

#End Region

        ''' <summary>
        ''' The amonut to lighten. The range is from 0 to 100 (no more no less)
        ''' </summary>
        ''' <param name="colorIn"></param>
        ''' <param name="percent">To lighten anout. Range: 0-100</param>
        ''' <returns>A lightened color</returns>
        ''' <remarks></remarks>
        Public Shared Function LightenColor(colorIn As Drawing.Color, percent As Integer) As Drawing.Color

            If percent < 0 OrElse percent > 100 Then
                Throw New ArgumentOutOfRangeException("percent", String.Format("{0} range is 0 - 100", "percent"))
            End If

            Dim alpha As Byte = colorIn.A
            ' Each channel moves percent of the way toward 255, e.g. R = 100 at 50% adds CInt(155
            ' / 100 * 50) = CInt(77.5) = 78 for 178; 100% always gives 255, and alpha is kept.
            Dim new_r = colorIn.R + CInt((255 - colorIn.R) / 100 * percent)
            Dim new_g = colorIn.G + CInt((255 - colorIn.G) / 100 * percent)
            Dim new_b = colorIn.B + CInt((255 - colorIn.B) / 100 * percent)
            Return Drawing.Color.FromArgb(alpha, new_r, new_g, new_b)

        End Function

        ''' <summary>
        ''' The amonut to darken. The range is from 0 to 100 (no more no less)
        ''' </summary>
        ''' <param name="colorIn"></param>
        ''' <param name="percent">To darken amount. Range: 0-100</param>
        ''' <returns>A darkened color</returns>
        ''' <remarks></remarks>
        Public Shared Function DarkenColor(colorIn As Drawing.Color, percent As Integer) As Drawing.Color

            If percent < 0 OrElse percent > 100 Then
                Throw New ArgumentOutOfRangeException("percent", String.Format("{0} range is 0 - 100", "percent"))
            End If

            Dim alpha As Byte = colorIn.A
            ' Each channel drops by percent of its own value, e.g. R = 200 at 25% loses 50 for
            ' 150; 100% gives 0, and alpha is kept.
            Dim new_r = colorIn.R - CInt(colorIn.R / 100 * percent)
            Dim new_g = colorIn.G - CInt(colorIn.G / 100 * percent)
            Dim new_b = colorIn.B - CInt(colorIn.B / 100 * percent)
            Return Drawing.Color.FromArgb(alpha, new_r, new_g, new_b)

        End Function

    End Class

End Namespace
