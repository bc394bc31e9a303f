Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Contains useful routines that are OS version specific.
''' </summary>
<System.Xml.Serialization.XmlType("VellaZa.Framework.OperatingSystem")>
Public NotInheritable Class OperatingSystem

#Region "Operating system detection"

    ''' <summary>
    ''' Each flag is Nothing until its first read and then keeps that result for the rest of the
    ''' process. Two threads reading at once may both compute it; they store the same value.
    ''' </summary>
    Private Shared _isWindows2000 As Boolean?
    Private Shared _isWindowsXp As Boolean?
    Private Shared _isWindows2003 As Boolean?
    Private Shared _isWindowsVista As Boolean?
    Private Shared _isWindows7 As Boolean?
    Private Shared _isWindows8 As Boolean?
    Private Shared _isWindows81 As Boolean?
    Private Shared _isWindows10 As Boolean?

    Private Shared _isWindowsXpOrAbove As Boolean?
    Private Shared _isWindowsVistaOrAbove As Boolean?
    Private Shared _isWindows7orAbove As Boolean?
    Private Shared _isWindows8orAbove As Boolean?
    Private Shared _isWindows81orAbove As Boolean?
    Private Shared _isWindows10orAbove As Boolean?

    ''' <summary>
    ''' Gets a value indicating whether the current OS is Windows 2000.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows2000() As Boolean?
        Get
            If (Not _isWindows2000.HasValue) Then
                ' Version 5.0 is Windows 2000. Major and minor alone do not tell client editions
                ' from server editions, so the matching server releases give the same answers
                ' throughout this class.
                _isWindows2000 = (Environment.OSVersion.Version.Major = 5 AndAlso Environment.OSVersion.Version.Minor = 0)
            End If
            Return _isWindows2000
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS is Windows XP.
    ''' </summary>
    Public Shared ReadOnly Property IsWindowsXp() As Boolean?
        Get
            If (Not _isWindowsXp.HasValue) Then
                _isWindowsXp = (Environment.OSVersion.Version.Major = 5 AndAlso Environment.OSVersion.Version.Minor = 1)
            End If
            Return _isWindowsXp
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS is Windows 2003.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows2003() As Boolean?
        Get
            If (Not _isWindows2003.HasValue) Then
                ' 64-bit XP also reports 5.2, so it reads as 2003 here rather than as XP.
                _isWindows2003 = (Environment.OSVersion.Version.Major = 5 AndAlso _
                    Environment.OSVersion.Version.Minor = 2)
            End If
            Return _isWindows2003

        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS is Windows Vista.
    ''' </summary>
    Public Shared ReadOnly Property IsWindowsVista() As Boolean?
        Get
            If (Not _isWindowsVista.HasValue) Then
                _isWindowsVista = (Environment.OSVersion.Version.Major = 6 AndAlso _
                    Environment.OSVersion.Version.Minor = 0)
            End If
            Return _isWindowsVista
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS is Windows 7.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows7() As Boolean?
        Get
            If (Not _isWindows7.HasValue) Then
                _isWindows7 = (Environment.OSVersion.Version.Major = 6 AndAlso _
                    Environment.OSVersion.Version.Minor = 1)
            End If
            Return _isWindows7
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS is Windows 8.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows8() As Boolean?
        Get
            If (Not _isWindows8.HasValue) Then
                _isWindows8 = (Environment.OSVersion.Version.Major = 6 AndAlso _
                    Environment.OSVersion.Version.Minor = 2)
            End If
            Return _isWindows8
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS is Windows 8.1.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows81() As Boolean?
        Get
            ' On .NET Framework, Environment.OSVersion reports 6.2 on 8.1 and later unless the
            ' application manifest declares support for them. Without that entry this stays False,
            ' and IsWindows8 is True instead.
            If (Not _isWindows81.HasValue) Then
                _isWindows81 = (Environment.OSVersion.Version.Major = 6 AndAlso _
                    Environment.OSVersion.Version.Minor = 3)
            End If
            Return _isWindows81
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS is Windows 10.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows10() As Boolean?
        Get
            If (Not _isWindows10.HasValue) Then
                ' The same manifest rule applies here. Windows 11 also reports 10.0, so it matches
                ' here too.
                _isWindows10 = (Environment.OSVersion.Version.Major = 10 AndAlso _
                    Environment.OSVersion.Version.Minor = 0)
            End If
            Return _isWindows10
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the current OS has any version of Windows XP.
    ''' </summary>
    Public Shared ReadOnly Property IsWindowsXpOrAbove() As Boolean?
        Get
            If (Not _isWindowsXpOrAbove.HasValue) Then
                ' Under major 5, only XP (5.1) and later count. Any major above 5 counts without
                ' looking at the minor.
                If Environment.OSVersion.Version.Major = 5 Then
                    _isWindowsXpOrAbove = (Environment.OSVersion.Version.Minor >= 1)
                Else
                    _isWindowsXpOrAbove = (Environment.OSVersion.Version.Major > 5)
                End If
            End If
            Return CType(_isWindowsXpOrAbove, Boolean)
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS has any version of Windows Vista.
    ''' </summary>
    Public Shared ReadOnly Property IsWindowsVistaOrAbove() As Boolean?
        Get
            If (Not _isWindowsVistaOrAbove.HasValue) Then
                ' Any major of 6 or more counts, which covers Vista through 10.
                _isWindowsVistaOrAbove = (Environment.OSVersion.Version.Major >= 6)
            End If
            Return CType(_isWindowsVistaOrAbove, Boolean)
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS has any version of Windows 7.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows7orAbove() As Boolean?
        Get
            If (Not _isWindows7orAbove.HasValue) Then
                If Environment.OSVersion.Version.Major < 6 Then
                    _isWindows7orAbove = False
                ElseIf Environment.OSVersion.Version.Major = 6 Then
                    ' Within major 6, minor 1 and up are 7, 8 and 8.1. Any major above 6 is
                    ' treated as newer.
                    _isWindows7orAbove = (Environment.OSVersion.Version.Minor >= 1)
                ElseIf Environment.OSVersion.Version.Major > 6 Then
                    _isWindows7orAbove = True
                End If
            End If
            Return CType(_isWindows7orAbove, Boolean)
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS has any version of Windows 8.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows8orAbove() As Boolean?
        Get
            If (Not _isWindows8orAbove.HasValue) Then
                If Environment.OSVersion.Version.Major < 6 Then
                    _isWindows8orAbove = False
                ElseIf Environment.OSVersion.Version.Major = 6 Then
                    ' Under major 6, minor 2 is 8 and minor 3 is 8.1.
                    _isWindows8orAbove = (Environment.OSVersion.Version.Minor >= 2)
                ElseIf Environment.OSVersion.Version.Major > 6 Then
                    _isWindows8orAbove = True
                End If
            End If
            Return CType(_isWindows8orAbove, Boolean)
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS has any version of Windows 8.1.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows81orAbove() As Boolean?
        Get
            If (Not _isWindows81orAbove.HasValue) Then
                If Environment.OSVersion.Version.Major < 6 Then
                    _isWindows81orAbove = False
                ElseIf Environment.OSVersion.Version.Major = 6 Then
                    _isWindows81orAbove = (Environment.OSVersion.Version.Minor >= 3)
                ElseIf Environment.OSVersion.Version.Major > 6 Then
                    _isWindows81orAbove = True
                End If
            End If
            Return CType(_isWindows81orAbove, Boolean)
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating whether the current OS has any version of Windows 10.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows10orAbove() As Boolean?
        Get
            If (Not _isWindows10orAbove.HasValue) Then
                ' Only major 10 and up qualifies, and the manifest rule above can hide that.
                _isWindows10orAbove = (Environment.OSVersion.Version.Major >= 10)
            End If
            Return CType(_isWindows10orAbove, Boolean)
        End Get
    End Property

#End Region

#Region "Further version-specific routines"

    Private Shared _isThemingEnabled As Boolean?

    ''' <summary>
    ''' Gets a value indicating whether Windows themes are enabled or not. Always returns False on OSes previous to XP.
    ''' </summary>
    Public Shared ReadOnly Property IsThemingEnabled() As Boolean?
        Get
            If Not IsWindowsXpOrAbove Then
                Return False
            Else
                If (Not _isThemingEnabled.HasValue) Then
                    ' RenderWithVisualStyles is True only when the application has called
                    ' Application.EnableVisualStyles and the system has visual styles on. The
                    ' first result is kept, so a read made before EnableVisualStyles, or before a
                    ' theme switch, keeps that answer for the whole process.
                    _isThemingEnabled = Application.RenderWithVisualStyles
                End If
                Return CType(_isThemingEnabled, Boolean)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Indicates whether XP and theming are both available or not.
    ''' </summary>
    Public Shared ReadOnly Property IsWindowsXpAndThemingBothAvailable() As Boolean
        Get
            ' Each of these properties pairs one version check with the theming check and returns
            ' False when the version does not match.
            If (IsWindowsXp) Then
                Return IsThemingEnabled()
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Indicates whether Vista and theming are both available or not.
    ''' </summary>
    Public Shared ReadOnly Property IsWindowsVistaAndThemingBothAvailable() As Boolean
        Get
            If (IsWindowsVista) Then
                Return IsThemingEnabled()
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Indicates whether XP/Vista/7/8/8.1 and theming are both available or not.
    ''' </summary>
    Public Shared ReadOnly Property IsWindowsXpOrAboveAndThemingBothAvailable() As Boolean
        Get
            If (IsWindowsXpOrAbove) Then
                Return IsThemingEnabled()
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Indicates whether Vista/7/8/8.1+ and theming are both available or not.
    ''' </summary>
    Public Shared ReadOnly Property IsWindowsVistaOrAboveAndThemingBothAvailable() As Boolean
        Get
            If (IsWindowsVistaOrAbove) Then
                Return IsThemingEnabled()
            Else
                Return False
            End If
        End Get
    End Property


    ''' <summary>
    ''' Indicates whether Windows 8+ and theming are both available or not.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows8orAboveAndThemingBothAvailable() As Boolean
        Get
            If (IsWindows8orAbove) Then
                Return IsThemingEnabled()
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Indicates whether Windows 8.1+ and theming are both available or not.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows81orAboveAndThemingBothAvailable() As Boolean
        Get
            If (IsWindows81orAbove) Then
                Return IsThemingEnabled()
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Indicates whether Windows 10+ and theming are both available or not.
    ''' </summary>
    Public Shared ReadOnly Property IsWindows10orAboveAndThemingBothAvailable() As Boolean
        Get
            If (IsWindows10orAbove) Then
                Return IsThemingEnabled()
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' This is cached like the version flags.
    ''' </summary>
    Private Shared _windowsProductName As ProductName?
    ''' <summary>
    ''' Represents the name of this OS.
    ''' </summary>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.OperatingSystem.ProductName")>
    Public Enum ProductName
        ''' <summary>
        ''' Members take their values from their order, starting at 0, so inserting or reordering
        ''' members changes the stored numbers.
        ''' </summary>
        Windows2000
        WindowsXP
        Windows2003
        WindowsVista
        Windows7
        Windows8
        Windows81
        Windows10
    End Enum
    ''' <summary>
    ''' Gets the name of this OS.
    ''' </summary>
    Public Shared ReadOnly Property WindowsProductName() As ProductName?
        Get
            'Cache information
            If (Not _windowsProductName.HasValue) Then
                ' The exact-version checks do not overlap, so the order only decides how many
                ' checks run before one matches.
                If IsWindows2000 Then
                    _windowsProductName = ProductName.Windows2000
                    Return _windowsProductName
                End If
                If IsWindowsXp Then
                    _windowsProductName = ProductName.WindowsXP
                    Return _windowsProductName
                End If
                If IsWindows2003 Then
                    _windowsProductName = ProductName.Windows2003
                    Return _windowsProductName
                End If
                If IsWindowsVista Then
                    _windowsProductName = ProductName.WindowsVista
                    Return _windowsProductName
                End If
                If IsWindows7 Then
                    _windowsProductName = ProductName.Windows7
                    Return _windowsProductName
                End If
                If IsWindows8 Then
                    _windowsProductName = ProductName.Windows8
                    Return _windowsProductName
                End If
                If IsWindows81 Then
                    _windowsProductName = ProductName.Windows81
                    Return _windowsProductName
                End If
                If IsWindows10 Then
                    _windowsProductName = ProductName.Windows10
                    Return _windowsProductName
                End If

            End If
            ' When no version matches, nothing is cached, so every read repeats all eight checks
            ' and returns Nothing.
            Return _windowsProductName
        End Get
    End Property

#End Region

End Class
