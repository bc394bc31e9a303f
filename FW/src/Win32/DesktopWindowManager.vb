Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports FW.Win32.Structures

''' <summary>
''' The Desktop Window Manager (DWM) of Windows Vista and later: glass composition, the
''' colorization colour and the frame shadow of borderless forms.
''' </summary>
Public NotInheritable Class DesktopWindowManager

    ''' <summary>
    ''' True when DWM composition (Aero) is on. DWM exists only on Windows NT 6.0 and later, so
    ''' any other system gives False without calling it.
    ''' </summary>
    Public Shared Function AeroEnabled() As Boolean
        If Not IsDwmAvailable() Then Return False
        Dim enabled As Boolean
        Return UnsafeNativeMethods.DwmIsCompositionEnabled(enabled) = 0 AndAlso enabled
    End Function

    ''' <summary>
    ''' The colour of window frames as DWM gives it, alpha included. Where there is no DWM, or
    ''' the query fails, the system highlight colour is used.
    ''' </summary>
    Public Shared ReadOnly Property ColorizationColor As Color
        Get
            If IsDwmAvailable() Then
                Dim colorization As UInteger
                Dim opaqueBlend As Boolean
                If UnsafeNativeMethods.DwmGetColorizationColor(colorization, opaqueBlend) = 0 Then
                    Return Color.FromArgb(BitConverter.ToInt32(BitConverter.GetBytes(colorization), 0))
                End If
            End If
            Return SystemColors.Highlight
        End Get
    End Property

    ''' <summary>
    ''' Gives a borderless form the DWM frame shadow: non-client rendering is enabled and the frame
    ''' is extended one pixel into the client area. Returns True when both calls succeed.
    ''' </summary>
    Public Shared Function DropShadow(ByVal form As Form) As Boolean
        If form Is Nothing OrElse Not IsDwmAvailable() Then Return False
        Dim policy As Integer = DWMNCRP_ENABLED
        If UnsafeNativeMethods.DwmSetWindowAttribute(form.Handle, DWMWA_NCRENDERING_POLICY, policy, 4) <> 0 Then Return False
        Dim margins As New MARGINS With {.Left = 1, .Right = 1, .Top = 1, .Bottom = 1}
        Return UnsafeNativeMethods.DwmExtendFrameIntoClientArea(form.Handle, margins) = 0
    End Function

    Private Const DWMWA_NCRENDERING_POLICY As Integer = 2
    Private Const DWMNCRP_ENABLED As Integer = 2

    Private Shared Function IsDwmAvailable() As Boolean
        Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6
    End Function

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public NotInheritable Class UnsafeNativeMethods

        <DllImport("dwmapi.dll", PreserveSig:=True)>
        Public Shared Function DwmIsCompositionEnabled(<MarshalAs(UnmanagedType.Bool)> ByRef pfEnabled As Boolean) As Integer
        End Function

        <DllImport("dwmapi.dll", PreserveSig:=True)>
        Public Shared Function DwmGetColorizationColor(ByRef pcrColorization As UInteger, <MarshalAs(UnmanagedType.Bool)> ByRef pfOpaqueBlend As Boolean) As Integer
        End Function

        <DllImport("dwmapi.dll", PreserveSig:=True)>
        Public Shared Function DwmSetWindowAttribute(ByVal hwnd As IntPtr, ByVal dwAttribute As Integer, ByRef pvAttribute As Integer, ByVal cbAttribute As Integer) As Integer
        End Function

        <DllImport("dwmapi.dll", PreserveSig:=True)>
        Public Shared Function DwmExtendFrameIntoClientArea(ByVal hwnd As IntPtr, ByRef pMarInset As MARGINS) As Integer
        End Function

    End Class

End Class
