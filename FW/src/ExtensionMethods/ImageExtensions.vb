Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports FW.SafeNativeMethods

Imports Utility = FW.Utility

Namespace ExtensionMethods

    ''' <summary>
    ''' The XmlType string sets the XML type name used for serialization, separate from the
    ''' namespace. Changing it changes the serialized name.
    ''' </summary>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.ExtensionMethods.ImageExtensions")>
    Public Module ImageExtensions

#Region " System.Drawing.Image "

#Region " Clipboard "

        ''' <summary>
        ''' Adds an <see cref="Image"/> to the <see cref="Clipboard"/> usually with the <see cref="DataFormats.Bitmap"/> format.<para></para>
        ''' Returns a <see cref="ValueTuple"/> Item1 = True/False whether, or not the data could be copied to the <see cref="Clipboard"/>.<para></para>
        ''' Item2 would contain any error message should the copy process have failed.            
        ''' </summary>
        ''' <param name="value">The <see cref="Image"/> to copy to the <see cref="Clipboard"/>.</param>
        ''' <param name="copyAttempts">The number of attempts to make at respecting the <see cref="Clipboard"/> availability.</param>
        ''' <returns><see cref="Boolean"/> indicating whether, or not the data could be copied to the <see cref="Clipboard"/>.</returns>
        <DebuggerStepThrough()>
        <Extension()>
        Public Function ToClipboard(ByVal value As System.Drawing.Image, ByVal copyAttempts As Integer) As (Success As Boolean, ErrorMessage As String)
            ' The attempt count is passed through unchanged. Clipboard.SetImage alone decides what
            ' one attempt is and what error text the tuple carries.
            Return Clipboard.SetImage(value, copyAttempts)
        End Function

        ''' <summary>
        ''' Adds an <see cref="Image"/> to the <see cref="Clipboard"/> usually with the <see cref="DataFormats.Bitmap"/> format.<para></para>
        ''' Returns a <see cref="ValueTuple"/> Item1 = True/False whether, or not the data could be copied to the <see cref="Clipboard"/>.<para></para>
        ''' Item2 would contain any error message should the copy process have failed.            
        ''' </summary>
        ''' <param name="value">The <see cref="Image"/> to copy to the <see cref="Clipboard"/>.</param>
        ''' <returns><see cref="Boolean"/> indicating whether, or not the data could be copied to the <see cref="Clipboard"/>.</returns>
        <DebuggerStepThrough()>
        <Extension()>
        Public Function ToClipboard(ByVal value As System.Drawing.Image) As (Success As Boolean, ErrorMessage As String)
            ' Four attempts is the default for this overload and for the matching ToClipboardAsync
            ' overload.
            Return Clipboard.SetImage(value, 4)
        End Function

#End Region

        ''' <summary>
        ''' Alters the opacity of an <see cref="Image"/>, in percent.
        ''' </summary>
        ''' <param name="image">The original <see cref="Image"/> which will be altered.</param>
        ''' <param name="alpha">A <see cref="Single"/> value between 0.01-1.00 to indicate the percentage of the original image intensity.</param>
        ''' <returns>A new <see cref="Image"/> with modified intensity.</returns>
        <Extension()>
        Public Function Opacity(ByRef image As System.Drawing.Image, ByVal alpha As Single) As Image
            ' DirectCast works only for Bitmap instances, so a Metafile throws
            ' InvalidCastException here. The Bitmap overload of Opacity does the actual work.
            Return DirectCast(image, Bitmap).Opacity(alpha)
        End Function

        ''' <summary>
        ''' Alters the opacity of a <see cref="Bitmap"/>, in percent.
        ''' </summary>
        <Extension()>
        Public Function Opacity(ByVal bitmap As Bitmap, ByVal alpha As Single) As Image
            Return Global.FW.Utility.Image.SetAlpha(bitmap, alpha)
        End Function

        ''' <summary>
        ''' Converts an <see cref="Image"/> to a grayscale, "Disabled"-looking <see cref="Image"/> and returns a new <see cref="Image"/>.<para></para>
        ''' In contrast to <see cref="ToGrayscale"/> the <see cref="ToDisabled"/> also adds Alpha channel transparency.
        ''' </summary>
        ''' <param name="image">The original <see cref="Image"/> which will be altered.</param>
        ''' <returns>A new <see cref="Image"/> with modified intensity.</returns>
        <Extension()>
        Public Function ToDisabled(ByRef image As System.Drawing.Image) As Image
            ' The same Bitmap-only rule as Opacity applies. Any other Image subtype throws
            ' InvalidCastException before the Bitmap overload runs.
            Return DirectCast(image, Bitmap).ToDisabled()
        End Function

#Region " Icon "

        ''' <summary>
        ''' Creates an <see cref="Icon"/> from the given <see cref="Image"/>.
        ''' </summary>
        ''' <returns>An <see cref="Icon"/></returns>
        <DebuggerStepThrough()>
        <Extension()>
        Public Function ToIcon(ByVal image As Image) As Icon
            ' Nothing returns Nothing instead of throwing. Icon.FromHandle does not take ownership
            ' of the HICON that GetHicon creates, so a clone that owns its own handle is returned
            ' and the temporary HICON is released with DestroyIcon.
            If image Is Nothing Then Return Nothing
            Dim hIcon As IntPtr = CType(image, Bitmap).GetHicon
            Try
                Using tempIcon As Icon = Icon.FromHandle(hIcon)
                    Return CType(tempIcon.Clone(), Icon)
                End Using
            Finally
                Win32.Shell32.General.UnsafeNativeMethods.DestroyIcon(hIcon)
            End Try
        End Function

#End Region

#Region " HIcon "

        ''' <summary>
        ''' Creates an <see cref="IntPtr"/> Handle to the <see cref="Icon"/> from the given <see cref="Image"/>.
        ''' </summary>
        ''' <returns>An <see cref="IntPtr"/></returns>
        <DebuggerStepThrough()>
        <Extension()>
        Public Function ToHIcon(ByVal value As Image) As IntPtr
            ' Unlike ToIcon, Nothing throws here instead of yielding a result.
            If value Is Nothing Then Throw New ArgumentNullException(paramName:=NameOf(value), message:=String.Format("{0} cannot be null (Nothing in Visual Basic).", NameOf(value)))
            ' The caller owns the returned HICON and must release it with DestroyIcon.
            Return DirectCast(value, Bitmap).GetHicon
        End Function

#End Region

        <Extension()>
        Public Function SetupMetroImageContrast(ByVal image As Image, Optional ByVal contrast As Single = 0.5F, Optional ByVal brightness As Single = 0.0F) As Image
            Return Utility.Image.SetBrightness(image, contrast, brightness)
        End Function

        <Extension()>
        Public Function SetOpacitySaturationBrightness(ByVal image As Image, Optional opacity As Single = 1.0F, Optional saturation As Single = 1.0F, Optional brightness As Single = 1.0F) As Image
            Return FW.Utility.Image.SetOpacitySaturationBrightness(image, opacity, saturation, brightness)
        End Function

        ''' <summary>
        ''' Passing Nothing for a Color gives its default value, Color.Empty. That is what reaches
        ''' GetPixelColor when no default colour is supplied.
        ''' </summary>
        <Extension()>
        Public Function GetPixelColor(image As Image, Optional ByVal defaultColor As Color = Nothing, Optional ByVal pixelPosition As Utility.Image.PixelPosition = Utility.Image.PixelPosition.OneOne) As (ReturnColor As Color?, ErrorMessage As String)
            Return FW.Utility.Image.GetPixelColor(image, defaultColor, pixelPosition)
        End Function

        <Extension()>
        Public Sub DrawBorder(ByVal gfx As Graphics, ByVal borderStyle As Forms.Common.General.BorderStyles, ByVal sides As Forms.Common.Structures.Sides, ByVal color As Color)

            ' BorderStyles.None draws nothing, and no Pen is created for it.
            If borderStyle <> Forms.Common.General.BorderStyles.None Then
                Using pen As New Pen(color)
                    ' Only Sides.All draws anything. Any other combination of sides leaves the
                    ' surface untouched.
                    If sides = Forms.Common.Structures.Sides.All Then
                        Select Case borderStyle
                            Case Forms.Common.General.BorderStyles.Flat
                                ' Width and Height are reduced by 1 because a one-pixel pen draws
                                ' the right and bottom edges at Left + Width and Top + Height. For
                                ' a 100 x 50 clip, the lines land on columns 0 and 99 and rows 0
                                ' and 49, inside the visible area.
                                gfx.DrawRectangle(pen, gfx.VisibleClipBounds.Left, gfx.VisibleClipBounds.Top, gfx.VisibleClipBounds.Width - 1, gfx.VisibleClipBounds.Height - 1)
                            Case Forms.Common.General.BorderStyles.Raised
                        End Select
                    End If
                End Using
            End If

        End Sub

#End Region

#Region " System.Drawing.Bitmap "

        ''' <summary>
        ''' The rotate.
        ''' </summary>
        ''' <param name="bitmap">The input<see cref="Bitmap"/>.</param>
        ''' <param name="degrees">The degrees<see cref="Single"/> to rotate the <paramref name="bitmap"/> by.</param>
        ''' <param name="compositingQuality">The compositingQuality<see cref="Drawing2D.CompositingQuality"/>.</param>
        ''' <param name="interpolationMode">The interpolationMode<see cref="Drawing2D.InterpolationMode"/>.</param>
        ''' <param name="smoothingMode">The smoothingMode<see cref="Drawing2D.SmoothingMode"/>.</param>
        ''' <returns>A new rotated <see cref="Bitmap"/>.</returns>
        <Runtime.CompilerServices.Extension()>
        Public Function Rotate(ByVal bitmap As Bitmap, ByVal degrees As Single, Optional ByVal compositingQuality As Drawing2D.CompositingQuality = Drawing2D.CompositingQuality.HighQuality, Optional ByVal interpolationMode As Drawing2D.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic, Optional ByVal smoothingMode As Drawing2D.SmoothingMode = Drawing2D.SmoothingMode.HighQuality) As Bitmap

            If bitmap Is Nothing Then Throw New ArgumentNullException(NameOf(bitmap), String.Format("{0} is null (Nothing in Visual Basic).", NameOf(bitmap)))

            ' The result keeps the source size, not the rotated bounding box. Angles that are not
            ' multiples of 90 cut off corners of the picture, and so do 90 and 270 on a non-square
            ' image. Uncovered areas stay transparent.
            Dim result As New Bitmap(bitmap.Width, bitmap.Height)

            Using graphics As Graphics = Graphics.FromImage(image:=result)
                With graphics
                    .CompositingQuality = compositingQuality
                    .InterpolationMode = interpolationMode
                    .SmoothingMode = smoothingMode
                    Using rotationMatrix As New Drawing2D.Matrix()
                    ' Rotating about the centre keeps the picture centred. For a 100 x 60 bitmap
                    ' the pivot is (50, 30).
                    rotationMatrix.RotateAt(angle:=degrees, point:=New PointF(x:=bitmap.Width / 2.0F, y:=bitmap.Height / 2.0F))
                    ' The transform must be set before DrawImage, because only later drawing calls
                    ' are rotated.
                    .Transform = rotationMatrix
                    ' Passing width and height draws the source at its pixel size. DrawImage with
                    ' only a position would scale by the image's DPI relative to the target.
                    .DrawImage(image:=bitmap, x:=0, y:=0, width:=bitmap.Width, height:=bitmap.Height)
                    End Using
                End With
            End Using

            Return result

        End Function

#End Region

#Region " Async "

        ''' <summary>
        ''' Adds an <see cref="Image"/> to the <see cref="Clipboard"/> usually with the <see cref="DataFormats.Bitmap"/> format.<para></para>
        ''' Returns a <see cref="ValueTuple"/> Item1 = True/False whether, or not the data could be copied to the <see cref="Clipboard"/>.<para></para>
        ''' Item2 would contain any error message should the copy process have failed.            
        ''' </summary>
        ''' <param name="value">The <see cref="Image"/> to copy to the <see cref="Clipboard"/>.</param>
        ''' <param name="copyAttempts">The number of attempts to make at respecting the <see cref="Clipboard"/> availability.</param>
        ''' <returns><see cref="Boolean"/> indicating whether, or not the data could be copied to the <see cref="Clipboard"/>.</returns>
        <DebuggerStepThrough()>
        <Extension()>
        Public Async Function ToClipboardAsync(ByVal value As System.Drawing.Image, ByVal copyAttempts As Integer) As System.Threading.Tasks.Task(Of (Success As Boolean, ErrorMessage As String))
            ' Task.Run moves the copy off the calling thread. ConfigureAwait(True) resumes on the
            ' captured context, so a UI caller continues on the UI thread.
            Return Await Task.Run(Function() Clipboard.SetImage(value, copyAttempts)) _
            .ConfigureAwait(continueOnCapturedContext:=True)
        End Function

        ''' <summary>
        ''' Adds an <see cref="Image"/> to the <see cref="Clipboard"/> usually with the <see cref="DataFormats.Bitmap"/> format.<para></para>
        ''' Returns a <see cref="ValueTuple"/> Item1 = True/False whether, or not the data could be copied to the <see cref="Clipboard"/>.<para></para>
        ''' Item2 would contain any error message should the copy process have failed.            
        ''' </summary>
        ''' <param name="value">The <see cref="Image"/> to copy to the <see cref="Clipboard"/>.</param>
        ''' <returns><see cref="Boolean"/> indicating whether, or not the data could be copied to the <see cref="Clipboard"/>.</returns>
        <DebuggerStepThrough()>
        <Extension()>
        Public Async Function ToClipboardAsync(ByVal value As System.Drawing.Image) As System.Threading.Tasks.Task(Of (Success As Boolean, ErrorMessage As String))
            ' Threading works as in the overload above, with the four-attempt default.
            Return Await Task.Run(Function() Clipboard.SetImage(value, 4)) _
            .ConfigureAwait(continueOnCapturedContext:=True)
        End Function

#End Region

    End Module

End Namespace
