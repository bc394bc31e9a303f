' Thin managed wrappers over GDI and a few User32 calls for measuring and drawing text, packing
' and unpacking 0x00BBGGRR colour integers, copying bitmaps with BitBlt, and capturing windows or
' the screen into bitmaps. Most wrappers follow the same order: take an HDC from a Graphics,
' select a font or bitmap while keeping the one it replaces, make the native call, reselect the
' old object, delete any GDI object created here, then release the HDC. FixStringWidth builds on
' MeasureString to shorten text to a pixel width. DesktopGraphics holds one screen DC for its
' whole lifetime, and can undo pixel writes through a stack.
Imports System.Drawing.Text
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports FW.Win32.Constants
Imports RECT = FW.Win32.Structures.RECT
Imports FW.Win32.User32

Namespace Win32

    ''' <summary>
    ''' Shared helpers only; UnsafeNativeMethods holds the raw declarations and the other members
    ''' convert managed types such as Rectangle, Color and Font before calling them.
    ''' </summary>
    Public Class Gdi32

        ''' <summary>
        ''' Result of FixStringWidth: the text to draw plus the sizes measured along the way, so
        ''' callers need not measure again.
        ''' </summary>
        Public Class FitStringArgs
            Public Text As String = ""
            Public OrigTextSize As Size
            Public ClippedTextSize As Size
            Public EllipsisSize As Size
        End Class

        ''' <summary>
        ''' Trims characters from the end of Text until the rest plus Ellipsis fits in Width pixels,
        ''' measured on HDC with HFONT selected. Example: Width 50, ellipsis 12 wide, text 80 wide;
        ''' characters are removed one by one, remeasuring each time, until the remainder is at most
        ''' 38 wide, and then the ellipsis is appended.
        ''' </summary>
        Public Shared Function FixStringWidth(ByVal Text As String, ByVal HDC As IntPtr, ByVal HFONT As IntPtr, ByVal Width As Integer, Optional ByVal Ellipsis As String = "...") As FitStringArgs
            Dim args As New FitStringArgs
            args.EllipsisSize = MeasureString(HDC, HFONT, Ellipsis)
            Dim origsize As Size = MeasureString(HDC, HFONT, Text)
            args.OrigTextSize = origsize
            ' Text that already fits is returned unchanged, and ClippedTextSize then equals
            ' OrigTextSize.
            If origsize.Width > Width Then
                ' The ellipsis must fit with some room left over; otherwise the result is the
                ' ellipsis alone.
                If Width > args.EllipsisSize.Width Then
                    ' Each pass remeasures the whole shortened string, so the cost grows with the
                    ' number of characters removed.
                    Do While (origsize.Width + args.EllipsisSize.Width > Width)
                        If Text.Length = 0 Then
                            Text = Ellipsis
                            Exit Do
                        End If
                        Text = Text.Substring(0, Text.Length - 1)
                        origsize = MeasureString(HDC, HFONT, Text)
                    Loop
                Else
                    Text = Ellipsis
                    GoTo Done
                End If
                ' Keeps the original line height in ClippedTextSize even when every character was
                ' removed.
                If Text.Length = 0 Then origsize = New Size(0, args.OrigTextSize.Height)
                ' ClippedTextSize is taken before this append, so it does not include the ellipsis
                ' width.
                Text += Ellipsis
            End If
Done:
            args.Text = Text
            args.ClippedTextSize = origsize
            Return args
        End Function

        ''' <summary>
        ''' Maps a managed Rectangle onto the left, top, right, bottom coordinates that the native
        ''' call takes; the caller owns the region handle returned.
        ''' </summary>
        Public Shared Function CreateRectRgn(ByVal Rect As Rectangle) As IntPtr
            Return UnsafeNativeMethods.CreateRectRgn(Rect.Left, Rect.Top, Rect.Right, Rect.Bottom)
        End Function

        ''' <summary>
        ''' Raw P/Invoke declarations; the wrappers in the outer class are the intended callers.
        ''' </summary>
        <XmlType("VellaZa.Framework.Win32.Gdi32.UnsafeNativeMethods")>
        Public Class UnsafeNativeMethods

            <DllImport("gdi32.dll")> _
               Public Shared Function BitBlt(ByVal hdc As IntPtr, ByVal nXDest As Integer, _
                   ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal _
                   nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal _
                   nXSrc As Integer, ByVal nYSrc As Integer, _
                  ByVal dwRop As TernaryRasterOperation) As Boolean
            End Function

            <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)> _
         Public Shared Function CreateCompatibleDC(ByVal hDC As IntPtr) As IntPtr
            End Function

            <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)> _
          Public Shared Function DeleteDC(ByVal hDC As IntPtr) As Boolean
            End Function

            <DllImport("gdi32.dll", ExactSpelling:=True)> _
           Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
            End Function

            <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)> _
         Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
            End Function

            ''' <summary>
            ''' This overload passes the spacing array ByRef as a single Integer and the options as
            ''' ETOConsts; the one further down takes an IntPtr, so IntPtr.Zero can mean default
            ''' spacing.
            ''' </summary>
            <DllImport("gdi32.dll", CharSet:=CharSet.Unicode)> _
           Public Shared Function ExtTextOut(ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal fuOptions As ETOConsts, ByRef lprc As RECT, <MarshalAs(UnmanagedType.LPWStr)> ByVal lpString As String, ByVal cbCount As Integer, ByRef lpDx As Integer) As Boolean
            End Function

            <DllImport("gdi32.dll")> _
              Public Shared Function SetBkMode(hdc As IntPtr, mode As Integer) As Integer
            End Function

            <DllImport("gdi32.dll")> _
              Public Shared Function SetTextColor(hdc As IntPtr, color As Integer) As Integer
            End Function

            ''' <summary>
            ''' Declared Unicode so len counts UTF-16 characters, which is why callers pass
            ''' str.Length.
            ''' </summary>
            <DllImport("gdi32.dll", CharSet:=CharSet.Unicode)> _
              Public Shared Function GetTextExtentPoint32(hdc As IntPtr, _
             str As String, len As Integer, ByRef siz As Structures.Size) As Integer
            End Function

            <DllImport("gdi32.dll", CharSet:=CharSet.Unicode)> _
              Public Shared Function ExtTextOut(hdc As IntPtr, x As Integer, y As Integer, options As Integer, _
             ByRef clip As RECT, str As String, len As Integer, spacings As IntPtr) As Integer
            End Function

            ''' <summary>
            ''' Lives in user32 rather than gdi32; lpRect is ByRef so the native call can write back
            ''' into the caller's RECT.
            ''' </summary>
            <DllImport("user32.dll", CharSet:=CharSet.Unicode)> _
              Public Shared Function DrawText(hDC As IntPtr, lpString As String, nCount As Integer, ByRef lpRect As RECT, uFormat As DrawTextFormatFlags) As Integer
            End Function

            <DllImport("gdi32.dll")> _
              Public Shared Function AddFontResource(lpszFilename As String) As Integer
            End Function

            <DllImport("gdi32.dll")> _
              Public Shared Function RemoveFontResource(lpszFilename As String) As Integer
            End Function

            <DllImport("gdi32.dll")>
            Public Shared Function SetPixel(hdc As IntPtr, x As Integer, y As Integer, col As Integer) As Integer
            End Function


            <DllImport("gdi32.dll")>
            Public Shared Function GetPixel(hdc As IntPtr, x As Integer, y As Integer) As Integer
            End Function

            <DllImport("gdi32.dll")>
            Public Shared Function CreateSolidBrush(crColor As Integer) As IntPtr
            End Function

            <DllImport("gdi32.dll")>
            Public Shared Function FillRgn(hdc As IntPtr, hrgn As IntPtr, hbr As IntPtr) As Boolean
            End Function

            <DllImport("gdi32.dll")>
            Public Shared Function CreateRectRgn(nLeftRect As Integer, nTopRect As Integer, nRightRect As Integer, nBottomRect As Integer) As IntPtr
            End Function

            <DllImport("gdi32.dll")>
            Public Shared Function SelectClipRgn(hdc As IntPtr, hrgn As IntPtr) As Integer
            End Function

        End Class

        ''' <summary>
        ''' Packs blue into bits 16 to 23, green into 8 to 15 and red into 0 to 7. Example: Color (R
        ''' 255, G 128, B 0) gives &amp;H0080FF.
        ''' </summary>
        Public Shared Sub SetPixel(ByVal hdc As IntPtr, x As Integer, y As Integer, color As Color)
            Dim colorRef As Integer = CInt(color.B) << 16 Or CInt(color.G) << 8 Or color.R
            UnsafeNativeMethods.SetPixel(hdc, x, y, colorRef)
        End Sub

        Public Shared Function GetPixel(ByVal hdc As IntPtr, x As Integer, y As Integer) As Color
            Return ToColor(UnsafeNativeMethods.GetPixel(hdc, x, y))
        End Function

        ''' <summary>
        ''' Little-endian bytes {r, g, b, 0} read as an Int32 give the same 0x00BBGGRR layout as the
        ''' shifts in SetPixel. Each argument must be 0 to 255, since converting a larger value to
        ''' Byte throws OverflowException.
        ''' </summary>
        Public Shared Function RGB(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer) As Integer
            Return (BitConverter.ToInt32(New Byte() {r, g, b, 0}, 0))
        End Function

        Public Shared Function RGB(col As Color) As Integer
            Return (BitConverter.ToInt32(New Byte() {col.R, col.G, col.B, 0}, 0))
        End Function

        ''' <summary>
        ''' Inverse of RGB: the low three bytes become red, green and blue. Color.FromArgb with
        ''' three arguments sets alpha to 255, and the high byte is ignored.
        ''' </summary>
        Public Shared Function ToColor(COLORREF As Integer) As Color
            Dim ColorBytes() As Byte = BitConverter.GetBytes(COLORREF)
            Return Color.FromArgb(ColorBytes(0), ColorBytes(1), ColorBytes(2))
        End Function

        ''' <summary>
        ''' Sizes the bitmap to the control's full Width and Height and has PrintWindow paint the
        ''' window into it through a temporary HDC.
        ''' </summary>
        Public Shared Function WindowToImageXP(ByVal ctl As Control, Optional ByVal ClientOnly As Boolean = False) As Image
            Dim img As New Bitmap(ctl.Width, ctl.Height)

            Dim g As Graphics = Graphics.FromImage(img)


            Dim hdc As IntPtr = g.GetHdc()
            ' The HDC must be released before the Graphics is disposed and before the bitmap is
            ' used, or GDI+ may not have the pixels yet.
            FW.Win32.User32.UnsafeNativeMethods.PrintWindow(ctl.Handle, hdc, 0)
            g.ReleaseHdc(hdc)
            g.Dispose()


            Return img

        End Function

        ''' <summary>
        ''' Asks the control to paint itself into the bitmap's HDC by sending WM_PRINT, with Flags
        ''' passed as the lParam.
        ''' </summary>
        Public Shared Function WindowToImage(ByVal ctl As Control, Optional ByVal Flags As Integer = 4) As Image
            Dim img As New Bitmap(ctl.Width, ctl.Height)

            Dim g As Graphics = Graphics.FromImage(img)


            Dim hdc As IntPtr = g.GetHdc()
            ' SendMessage returns only after the window procedure has handled the message, so the
            ' bitmap is complete when the HDC is released.
            User32.UnsafeNativeMethods.Message.SendMessage(ctl.Handle, WM_PRINT, hdc, Flags)
            g.ReleaseHdc(hdc)
            g.Dispose()


            Return img

        End Function

        Public Shared Function SetTextColor(hdc As IntPtr, color As Color) As Integer
            Dim colorRef As Integer = RGB(color.R, color.G, color.B)
            Return UnsafeNativeMethods.SetTextColor(hdc, colorRef)
        End Function

        ''' <summary>
        ''' Measures with whatever font is currently selected into hdc; the MeasureString overloads
        ''' select the font first.
        ''' </summary>
        Public Shared Function GetTextExtent(hdc As IntPtr, str As String) As Size
            Dim siz As New Structures.Size
            UnsafeNativeMethods.GetTextExtentPoint32(hdc, str, str.Length, siz)
            Return New System.Drawing.Size(siz.cx, siz.cy)
        End Function

        Public Shared Function DeleteObject(ByVal hgdiobj As IntPtr) As Integer
            Return UnsafeNativeMethods.DeleteObject(hgdiobj)
        End Function

        ''' <summary>
        ''' Copies the clip Rectangle into a native RECT and passes IntPtr.Zero for the spacing
        ''' array, so glyphs use their default advances. Whether the rectangle clips or fills
        ''' depends on the flags in options.
        ''' </summary>
        Public Shared Function ExtTextOut(hdc As IntPtr, x As Integer, y As Integer, options As ETOConsts, clip As Rectangle, str As String) As Integer
            Dim rc As RECT
            rc.top = clip.Top
            rc.left = clip.Left
            rc.bottom = clip.Bottom
            rc.right = clip.Right
            Return UnsafeNativeMethods.ExtTextOut(hdc, x, y, CInt(options), rc, str, str.Length, IntPtr.Zero)
        End Function

        ''' <summary>
        ''' Creates a temporary HFONT from fon and owns it; the old font is reselected before
        ''' DeleteObject because the new one must not stay selected when it is deleted.
        ''' </summary>
        Public Shared Function MeasureString(gfx As Graphics, fon As Font, str As String) As Size
            'prepare for measuring
            Dim hdc As IntPtr = gfx.GetHdc
            Dim hfont As IntPtr = fon.ToHfont, _
                oldfont As IntPtr

            UnsafeNativeMethods.SetBkMode(hdc, 1)
            ' SelectObject returns the previously selected font; the cleanup below puts it back so
            ' the DC is left as it was found.
            oldfont = UnsafeNativeMethods.SelectObject(hdc, hfont)

            'Measure
            Dim siz As Size = GetTextExtent(hdc, str)

            'Cleanup
            UnsafeNativeMethods.SelectObject(hdc, oldfont)
            ' Deleted only after the old font is back in the DC.
            UnsafeNativeMethods.DeleteObject(hfont)
            gfx.ReleaseHdc(hdc)

            Return siz
        End Function

        ''' <summary>
        ''' The caller supplies and keeps ownership of the HDC; only the HFONT made from fon is
        ''' created and deleted here.
        ''' </summary>
        Public Shared Function MeasureString(gfx_hdc As IntPtr, fon As Font, str As String) As Size
            'prepare for measuring
            Dim hfont As IntPtr = fon.ToHfont(), _
                oldfont As IntPtr

            UnsafeNativeMethods.SetBkMode(gfx_hdc, 1)
            oldfont = UnsafeNativeMethods.SelectObject(gfx_hdc, hfont)

            'Measure
            Dim siz As Size = GetTextExtent(gfx_hdc, str)

            'Cleanup
            UnsafeNativeMethods.SelectObject(gfx_hdc, oldfont)
            UnsafeNativeMethods.DeleteObject(hfont)
            Return siz

        End Function

        ''' <summary>
        ''' Both handles belong to the caller; nothing is created or deleted, and the DC gets its
        ''' original font back. FixStringWidth relies on this overload.
        ''' </summary>
        Public Shared Function MeasureString(gfx_hdc As IntPtr, hfont As IntPtr, str As String) As Size
            Dim oldfont As IntPtr

            UnsafeNativeMethods.SetBkMode(gfx_hdc, 1)
            oldfont = UnsafeNativeMethods.SelectObject(gfx_hdc, hfont)

            'Measure
            Dim siz As Size = GetTextExtent(gfx_hdc, str)

            'Cleanup
            UnsafeNativeMethods.SelectObject(gfx_hdc, oldfont)
            Return siz

        End Function

        ''' <summary>
        ''' Takes the HDC from gfx and releases it; the caller keeps ownership of hfont and must
        ''' delete it.
        ''' </summary>
        Public Shared Function MeasureString(gfx As Graphics, hfont As IntPtr, str As String) As Size
            'prepare for measuring
            Dim hdc As IntPtr = gfx.GetHdc, _
                oldfont As IntPtr

            UnsafeNativeMethods.SetBkMode(hdc, 1)
            oldfont = UnsafeNativeMethods.SelectObject(hdc, hfont)

            'Measure
            Dim siz As Size = GetTextExtent(hdc, str)

            'Cleanup
            UnsafeNativeMethods.SelectObject(hdc, oldfont)
            gfx.ReleaseHdc(hdc)
            Return siz

        End Function


        ''' <summary>
        ''' Full cycle on a Graphics: a temporary HFONT, text colour and font swapped in, ExtTextOut
        ''' with the clip rectangle, then colour and font restored before the font is deleted and
        ''' the HDC released.
        ''' </summary>
        Public Shared Sub DrawString(gfx As Graphics, fon As Font, color As Color, str As String, x As Integer, y As Integer, opts As ETOConsts, clipping As Rectangle)
            Dim hdc As IntPtr = gfx.GetHdc
            Dim oldcolor As Integer, oldfont, newfont As IntPtr

            'Prepare for drawing
            newfont = fon.ToHfont
            UnsafeNativeMethods.SetBkMode(hdc, 1)
            oldcolor = SetTextColor(hdc, color)
            oldfont = UnsafeNativeMethods.SelectObject(hdc, newfont)

            'Draw
            ExtTextOut(hdc, x, y, opts, clipping, str)

            'Cleanup
            UnsafeNativeMethods.SelectObject(hdc, oldfont)
            UnsafeNativeMethods.SetTextColor(hdc, oldcolor)
            UnsafeNativeMethods.DeleteObject(newfont)
            gfx.ReleaseHdc(hdc)

        End Sub

        ''' <summary>
        ''' Same as the overload above, but with no rectangle argument; ExtTextOut receives a RECT
        ''' left at its default values, and opts decides whether it is read.
        ''' </summary>
        Public Shared Sub DrawString(gfx As Graphics, fon As Font, color As Color, str As String, x As Integer, y As Integer, opts As ETOConsts)
            Dim hdc As IntPtr = gfx.GetHdc
            Dim oldcolor As Integer, oldfont, newfont As IntPtr

            'Prepare for drawing
            newfont = fon.ToHfont
            UnsafeNativeMethods.SetBkMode(hdc, 1)
            ' Declared without initialisation, so every field is zero.
            Dim rc As RECT
            oldcolor = SetTextColor(hdc, color)
            oldfont = UnsafeNativeMethods.SelectObject(hdc, newfont)

            'Draw
            UnsafeNativeMethods.ExtTextOut(hdc, x, y, CInt(opts), rc, str, str.Length, IntPtr.Zero)

            'Cleanup
            UnsafeNativeMethods.SelectObject(hdc, oldfont)
            UnsafeNativeMethods.SetTextColor(hdc, oldcolor)
            UnsafeNativeMethods.DeleteObject(newfont)
            gfx.ReleaseHdc(hdc)

        End Sub

        ''' <summary>
        ''' Draws a string within the specified rectangle using DrawText, which supports word-wrap.
        ''' </summary>
        Public Shared Sub DrawString(gfx_hdc As IntPtr, hfont As IntPtr, color As Color, str As String, clippingrect As Rectangle, flags As DrawTextFormatFlags)
            ' Copied into a native RECT because DrawText takes it ByRef and may write back into
            ' it; the caller's Rectangle is left unchanged.
            Dim rc As New RECT
            rc.bottom = clippingrect.Bottom
            rc.left = clippingrect.Left
            rc.right = clippingrect.Right
            rc.top = clippingrect.Top

            UnsafeNativeMethods.SetBkMode(gfx_hdc, 1)
            Dim oldcolor As Integer = SetTextColor(gfx_hdc, color)
            Dim oldfont As IntPtr = UnsafeNativeMethods.SelectObject(gfx_hdc, hfont)

            UnsafeNativeMethods.DrawText(gfx_hdc, str, str.Length, rc, flags)

            UnsafeNativeMethods.SelectObject(gfx_hdc, oldfont)
            UnsafeNativeMethods.SetTextColor(gfx_hdc, oldcolor)
        End Sub

        ''' <summary>
        ''' Draws a string within the specified rectangle using DrawText, which supports word-wrap.
        ''' </summary>
        Public Shared Sub DrawString(Graphics As Graphics, Font As Font, color As Color, str As String, clippingrect As Rectangle, flags As DrawTextFormatFlags)
            ' Owns both the HDC and the temporary HFONT; the font is deleted after the HDC
            ' overload has reselected the old font, and the HDC is released last.
            Dim gfx_hdc As IntPtr = Graphics.GetHdc
            Dim hFont As IntPtr = Font.ToHfont
            DrawString(gfx_hdc, hFont, color, str, clippingrect, flags)
            UnsafeNativeMethods.DeleteObject(hFont)

            Graphics.ReleaseHdc(gfx_hdc)
        End Sub

        ''' <summary>
        ''' Takes a ready-made COLORREF Integer and calls the native SetTextColor directly, without
        ''' converting a Color; the previous colour is restored afterwards.
        ''' </summary>
        Public Shared Sub DrawString(gfx_hdc As IntPtr, hfont As IntPtr, color As Integer, str As String, x As Integer, y As Integer, opts As ETOConsts)
            'Prepare for drawing
            UnsafeNativeMethods.SetBkMode(gfx_hdc, 1)
            Dim oldcolor As Integer, oldfont As IntPtr

            Dim rc As New RECT
            oldcolor = UnsafeNativeMethods.SetTextColor(gfx_hdc, color)
            oldfont = UnsafeNativeMethods.SelectObject(gfx_hdc, hfont)

            'Draw
            UnsafeNativeMethods.ExtTextOut(gfx_hdc, x, y, CInt(opts), rc, str, str.Length, IntPtr.Zero)

            'Cleanup
            UnsafeNativeMethods.SelectObject(gfx_hdc, oldfont)
            UnsafeNativeMethods.SetTextColor(gfx_hdc, oldcolor)
        End Sub

        ''' <summary>
        ''' Like the Integer overload, but converts the Color through the managed SetTextColor
        ''' wrapper; the caller owns both handles.
        ''' </summary>
        Public Shared Sub DrawString(gfx_hdc As IntPtr, hfont As IntPtr, color As Color, str As String, x As Integer, y As Integer, opts As ETOConsts)
            'Prepare for drawing
            UnsafeNativeMethods.SetBkMode(gfx_hdc, 1)
            Dim oldcolor As Integer, oldfont As IntPtr

            Dim rc As New RECT
            oldcolor = SetTextColor(gfx_hdc, color)
            oldfont = UnsafeNativeMethods.SelectObject(gfx_hdc, hfont)

            'Draw
            UnsafeNativeMethods.ExtTextOut(gfx_hdc, x, y, CInt(opts), rc, str, str.Length, IntPtr.Zero)

            'Cleanup
            UnsafeNativeMethods.SelectObject(gfx_hdc, oldfont)
            UnsafeNativeMethods.SetTextColor(gfx_hdc, oldcolor)
        End Sub

        ''' <summary>
        ''' Clipped variant on a caller-owned DC and font; the Rectangle is converted by the
        ''' ExtTextOut wrapper.
        ''' </summary>
        Public Shared Sub DrawString(gfx_hdc As IntPtr, hfont As IntPtr, color As Color, str As String, x As Integer, y As Integer, opts As ETOConsts, clipping As Rectangle)
            'Prepare for drawing
            UnsafeNativeMethods.SetBkMode(gfx_hdc, 1)
            Dim oldcolor As Integer, oldfont As IntPtr
            oldcolor = SetTextColor(gfx_hdc, color)
            oldfont = UnsafeNativeMethods.SelectObject(gfx_hdc, hfont)

            'Draw
            ExtTextOut(gfx_hdc, x, y, opts, clipping, str)

            'Cleanup
            UnsafeNativeMethods.SelectObject(gfx_hdc, oldfont)
            UnsafeNativeMethods.SetTextColor(gfx_hdc, oldcolor)
        End Sub

        ''' <summary>
        ''' Copies the whole source bitmap, starting at its top-left corner, onto destination with
        ''' the given raster operation. No scaling is done: a destination larger than the bitmap
        ''' leaves the extra area filled from the memory DC.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub DrawBitBlt(g As Graphics, source As Bitmap, destination As Rectangle, Optional operation As TernaryRasterOperation = TernaryRasterOperation.SRCCOPY)
            Dim g_hdc As IntPtr = g.GetHdc
            Dim hdc As IntPtr = UnsafeNativeMethods.CreateCompatibleDC(g_hdc)
            ' GetHbitmap creates a new GDI bitmap that this method owns and must delete.
            Dim hbmp As IntPtr = source.GetHbitmap()
            Dim previous As IntPtr = UnsafeNativeMethods.SelectObject(hdc, hbmp)
            UnsafeNativeMethods.BitBlt(g_hdc, destination.X, destination.Y, destination.Width, destination.Height, hdc, 0, 0, operation)
            ' The previous bitmap is reselected before the HBITMAP and the memory DC are deleted,
            ' so neither object is deleted while the other still holds it.
            UnsafeNativeMethods.SelectObject(hdc, previous)
            UnsafeNativeMethods.DeleteObject(hbmp)
            UnsafeNativeMethods.DeleteDC(hdc)
            g.ReleaseHdc(g_hdc)
        End Sub

        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub DrawBitBlt(g As Graphics, source As Bitmap, x As Integer, y As Integer, width As Integer, height As Integer, Optional operation As TernaryRasterOperation = TernaryRasterOperation.SRCCOPY)
            Dim g_hdc As IntPtr = g.GetHdc
            Dim hdc As IntPtr = UnsafeNativeMethods.CreateCompatibleDC(g_hdc)
            Dim hbmp As IntPtr = source.GetHbitmap()
            Dim previous As IntPtr = UnsafeNativeMethods.SelectObject(hdc, hbmp)
            UnsafeNativeMethods.BitBlt(g_hdc, x, y, width, height, hdc, 0, 0, operation)
            UnsafeNativeMethods.SelectObject(hdc, previous)
            UnsafeNativeMethods.DeleteObject(hbmp)
            UnsafeNativeMethods.DeleteDC(hdc)
            g.ReleaseHdc(g_hdc)
        End Sub

        ''' <summary>
        ''' Wraps the screen DC from GetDC(Zero), and keeps it until Dispose. Reads and writes go
        ''' straight to the screen, and anything a window repaints over them is lost.
        ''' </summary>
        Public Class DesktopGraphics
            Implements IDisposable

            Private _deskGraphics As Graphics
            Private _originalHDC As IntPtr
            Private _originalHWND As IntPtr
            ''' <summary>
            ''' History for BufferedSetPixel: each entry holds a pixel's colour from before the
            ''' write, so that Unbuffer can restore it.
            ''' </summary>
            Private _buffer As New Stack
            Private Const SRCCOPY As Integer = &HCC0020

            ''' <summary>
            ''' GetDC with a zero handle returns a DC for the whole screen; the Graphics wraps that
            ''' same DC.
            ''' </summary>
            Public Sub New()
                _originalHWND = User32.UnsafeNativeMethods.GetDesktopWindow
                _originalHDC = User32.UnsafeNativeMethods.GetDC(System.IntPtr.Zero)
                _deskGraphics = Graphics.FromHdc(_originalHDC)
            End Sub

            ''' <summary>
            ''' Copies the screen pixels inside the window's rectangle, so it captures whatever is
            ''' visible there, including any windows that cover it.
            ''' </summary>
            Public Function GetWindowImage(Handle As IntPtr) As Image
                Dim Rect As Rectangle = User32.GetWindowRect(Handle)
                Dim img As New Bitmap(Rect.Width, Rect.Height)

                Dim g As Graphics = Graphics.FromImage(img)
                Dim hdc As IntPtr = g.GetHdc()

                ' The source point is the rectangle's screen position, and the destination is the
                ' bitmap's origin.
                UnsafeNativeMethods.BitBlt(hdc, 0, 0, Rect.Width, Rect.Height, _originalHDC, Rect.X, Rect.Y, TernaryRasterOperation.SRCCOPY)
                g.ReleaseHdc(hdc)
                g.Dispose()
                Return img
            End Function

            Public Function GetDesktopImage(Rectangle As Rectangle) As Image
                Dim img As New Bitmap(Rectangle.Width, Rectangle.Height)

                Dim g As Graphics = Graphics.FromImage(img)
                Dim hdc As IntPtr = g.GetHdc()

                UnsafeNativeMethods.BitBlt(hdc, 0, 0, Rectangle.Width, Rectangle.Height, _originalHDC, Rectangle.X, Rectangle.Y, TernaryRasterOperation.SRCCOPY)
                g.ReleaseHdc(hdc)
                g.Dispose()
                Return img
            End Function

            Public Sub SetPixel(x As Integer, y As Integer, col As Color)
                UnsafeNativeMethods.SetPixel(_originalHDC, x, y, Gdi32.RGB(col))
            End Sub

            Public Function GetPixel(x As Integer, y As Integer) As Color
                Return Gdi32.ToColor(UnsafeNativeMethods.GetPixel(_originalHDC, x, y))
            End Function

            Private Class Pixel
                Public X As Integer
                Public Y As Integer
                Public Col As Color
            End Class

            ''' <summary>
            ''' Saves the current screen colour before overwriting it, so the write can be undone
            ''' later.
            ''' </summary>
            Public Sub BufferedSetPixel(x As Integer, y As Integer, col As Color)
                Dim pix As New Pixel
                ' Must run before SetPixel, or the stack would record the new colour instead of
                ' the old one.
                pix.Col = GetPixel(x, y)
                pix.X = x
                pix.Y = y
                _buffer.Push(pix)
                SetPixel(x, y, col)
            End Sub

            ''' <summary>
            ''' Discards the history without restoring anything; pixels already written stay on
            ''' screen.
            ''' </summary>
            Public Sub FlushBuffer()
                _buffer = New Stack
            End Sub

            ''' <summary>
            ''' Pops in reverse order, so a pixel written more than once ends up with its oldest
            ''' saved colour. Example: (5,5) set to red, then to blue; the stack holds the original
            ''' colour and then red, so red is restored first and the original colour last.
            ''' </summary>
            Public Sub Unbuffer()
                Do While _buffer.Count > 0
                    Dim pix As Pixel = _buffer.Pop
                    SetPixel(pix.X, pix.Y, pix.Col)
                Loop
            End Sub

            Public ReadOnly Property Graphics As Graphics
                Get
                    Return _deskGraphics
                End Get
            End Property

            ''' <summary>
            ''' The Graphics is disposed before ReleaseDC because it wraps the DC being released.
            ''' </summary>
            Public Sub Dispose() Implements System.IDisposable.Dispose
                _deskGraphics.Dispose()
                User32.UnsafeNativeMethods.ReleaseDC(System.IntPtr.Zero, _originalHDC)
            End Sub

            ''' <summary>
            ''' Passes a zero handle and False to InvalidateRect so the screen gets repainted,
            ''' erasing direct pixel writes.
            ''' </summary>
            Public Sub Refresh()
                User32.UnsafeNativeMethods.InvalidateRect(0, False)
            End Sub

        End Class

    End Class

End Namespace
