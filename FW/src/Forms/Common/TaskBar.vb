' Drives a form's taskbar button through a native COM interface, showing a progress bar (value,
' maximum, state) and an overlay icon with text. The constructor checks the OS version and, on
' first use, creates one COM object shared by every instance. Property setters store the new value
' and push it at once. Progress updates go through the UiSafe methods, which re-post themselves to
' the form's thread with BeginInvoke when called from another thread. EnableTaskProgress gates the
' progress and SetOverlay calls.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Forms.Common

    <XmlType("VellaZa.Framework.Forms.Common.TaskBar")>
    Partial Public Class TaskBar

        ''' <summary>
        ''' The numeric values are passed unchanged as the state argument of SetProgressState, so
        ''' changing them changes what the native call receives.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Common.TaskBar.ProgressState")>
        Public Enum ProgressState
            NoProgress = 0
            Indeterminate = 1
            Normal = 2
            [Error] = 4
            Paused = 8
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Common.TaskBar.Internals")>
        Partial Private Class Internals

            ''' <summary>
            ''' ComImport class with no members: calling New on it creates the COM object whose
            ''' class id is given in the Guid attribute.
            ''' </summary>
            <ComImport, Guid("56FDF344-FD6D-11d0-958A-006097C9A090"), ClassInterface(ClassInterfaceType.None), EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Common.TaskBar.Internals.TaskBarList")>
            Friend Class TaskBarList
            End Class

            ''' <summary>
            ''' Methods of a ComImport interface are bound by declaration order, not by name, so
            ''' this list must keep its order and count, even for methods the class never calls.
            ''' </summary>
            <ComImport, Guid("c43dc798-95d1-4bea-9030-bb99e2983a1a"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Common.TaskBar.Internals.ITaskBarList")>
            Friend Interface ITaskBarList4

                ''' <summary>
                ''' PreserveSig on a Sub drops the returned status code, so failures of these calls
                ''' pass silently. MarkFullscreenWindow lacks it, so a failure there is raised as an
                ''' exception.
                ''' </summary>
                <PreserveSig> Sub HrInit()
                <PreserveSig> Sub AddTab(hWnd As IntPtr)
                <PreserveSig> Sub DeleteTab(hWnd As IntPtr)
                <PreserveSig> Sub ActivateTab(hWnd As IntPtr)
                <PreserveSig> Sub SetActiveAlt(hWnd As IntPtr)
                Sub MarkFullscreenWindow(hWnd As IntPtr, <MarshalAs(UnmanagedType.Bool)> fFullscreen As Boolean)
                <PreserveSig> Sub SetProgressValue(hWnd As IntPtr, ullCompleted As ULong, ullTotal As ULong)
                <PreserveSig> Sub SetProgressState(hWnd As IntPtr, tbpFlags As ProgressState)
                <PreserveSig> Sub RegistarTab(hWndTab As IntPtr, hWndMDI As IntPtr)
                <PreserveSig> Sub UnregisterTab(hWndTab As IntPtr)
                <PreserveSig> Sub SetTabOrder(hWndTab As IntPtr, hWndInsertBefore As IntPtr)
                <PreserveSig> Sub SetTabActive(hWndTab As IntPtr, hWndInsertBefore As IntPtr, dwReserved As UInteger)
                <PreserveSig> Sub ThumbBarAddButtons(hWnd As IntPtr, cButtons As UInteger, pButtons As IntPtr)
                <PreserveSig> Sub ThumbBarUpdateButtons(hWnd As IntPtr, cButtons As UInteger, pButtons As IntPtr)
                <PreserveSig> Sub ThumbBarSetImageList(hWnd As IntPtr, himl As IntPtr)
                <PreserveSig> Sub SetOverlayIcon(hWnd As IntPtr, hIcon As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> pszDescription As String)

            End Interface

        End Class

        ''' <summary>
        ''' These parameterless delegates match the UiSafe methods, so each method can post itself
        ''' to the form's thread.
        ''' </summary>
        Private Delegate Sub SetProgressValueUiSafeDelegate()
        Private Delegate Sub SetProgressStateUiSafeDelegate()

        ''' <summary>
        ''' A single instance is shared by all TaskBar objects and is created once under syncLocker.
        ''' </summary>
        Private Shared taskbarList As Internals.ITaskBarList4
        Private _form As System.Windows.Forms.Form
        Private _isTaskProgressSupported As Boolean
        Private _enableTaskProgress As Boolean = True
        Private _overlayImage As Bitmap
        Private _overlayText As String = ""
        ''' <summary>
        ''' _maximum and _value are sent as the total and the completed amount, e.g. 25 of 100 shows
        ''' a quarter-full bar.
        ''' </summary>
        Private _maximum As Long = 100
        Private _value As Long
        Private _state As ProgressState = ProgressState.Normal
        Private Shared syncLocker As New Object

        Public Sub New(form As System.Windows.Forms.Form)

            If form Is Nothing Then Throw New ArgumentNullException("form", "The parent form parameter cannot be null (Nothing in Visual Basic).")
            _form = form
            ' Version 6.1 of Windows NT is Windows 7, the first version with taskbar progress.
            _isTaskProgressSupported = (Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version >= New Version(6, 1))

            ' Double-checked creation: the outer test skips the lock once the object exists, and
            ' the inner test stops two threads that both passed the outer test from creating it
            ' twice. HrInit runs once, right after creation.
            If _isTaskProgressSupported AndAlso taskbarList Is Nothing Then
                SyncLock syncLocker
                    If taskbarList Is Nothing Then
                        taskbarList = New Internals.TaskBarList
                        taskbarList.HrInit()
                    End If
                End SyncLock
            End If

        End Sub

        Public ReadOnly Property Form() As System.Windows.Forms.Form
            Get
                Return _form
            End Get
        End Property

        ''' <summary>
        ''' Only the constructor fills this from the OS check, and the update methods test
        ''' taskbarList instead, so setting it does not turn progress on or off.
        ''' </summary>
        Public Property IsTaskProgressSupported() As Boolean
            Get
                Return _isTaskProgressSupported
            End Get
            Set(value As Boolean)
                _isTaskProgressSupported = value
            End Set
        End Property

        <Category(""), Description(""), Browsable(True), DefaultValue(True)>
        Public Property EnableTaskProgress() As Boolean
            Get
                Return _enableTaskProgress
            End Get
            Set(value As Boolean)
                _enableTaskProgress = value
            End Set
        End Property

        <Category(""), Description(""), Browsable(False), DefaultValue(GetType(Bitmap), Nothing)>
        Public Property OverlayImage() As Bitmap
            Get
                Return _overlayImage
            End Get
            Set(value As Bitmap)
                _overlayImage = value
                If _overlayImage IsNot Nothing Then
                    ' GetHicon builds an icon handle from the bitmap, which Icon.FromHandle wraps.
                    ' The current OverlayText is sent with it because the native call takes both
                    ' together.
                    taskbarList.SetOverlayIcon(_form.Handle, System.Drawing.Icon.FromHandle(_overlayImage.GetHicon()).Handle, _overlayText)
                Else
                    ' Passing IntPtr.Zero as the icon removes the overlay.
                    taskbarList.SetOverlayIcon(_form.Handle, IntPtr.Zero, _overlayText)
                End If
            End Set
        End Property

        Public Property OverlayText() As String
            Get
                Return _overlayText
            End Get
            Set(value As String)
                _overlayText = value
                ' Text cannot be sent on its own, so the current image is sent again along with
                ' it.
                If _overlayImage IsNot Nothing Then
                    taskbarList.SetOverlayIcon(_form.Handle, System.Drawing.Icon.FromHandle(_overlayImage.GetHicon()).Handle, _overlayText)
                Else
                    taskbarList.SetOverlayIcon(_form.Handle, IntPtr.Zero, _overlayText)
                End If
            End Set
        End Property

        <Category(""), Description(""), Browsable(True), DefaultValue(100)>
        Public Property Maximum() As Long
            Get
                Return _maximum
            End Get
            Set(value As Long)
                _maximum = value
                SetProgressValueUiSafe()
            End Set
        End Property

        <Category(""), Description(""), Browsable(True), DefaultValue(0)>
        Public Property Value() As Long
            Get
                Return _value
            End Get
            Set(value As Long)
                _value = value
                SetProgressValueUiSafe()
            End Set
        End Property

        Public Property State() As ProgressState
            Get
                Return _state
            End Get
            Set(value As ProgressState)
                _state = value
                SetProgressStateUiSafe()
            End Set
        End Property

        ''' <summary>
        ''' Sets the image field directly, bypassing the OverlayImage setter, so the OverlayText
        ''' setter then makes one native call carrying both. Nothing changes while
        ''' EnableTaskProgress is False.
        ''' </summary>
        Public Sub SetOverlay(image As Bitmap, text As String)

            If _enableTaskProgress Then
                _overlayImage = image
                OverlayText = text
            End If

        End Sub

        Private Sub SetProgressValueUiSafe()

            If _enableTaskProgress AndAlso taskbarList IsNot Nothing Then
                ' Off the form's thread, once a handle exists, the method posts itself and
                ' returns. The posted call runs on the UI thread, where InvokeRequired is False,
                ' and reads the fields at that moment, so it sends the latest values.
                If _form.InvokeRequired AndAlso _form.IsHandleCreated Then
                    Me._form.BeginInvoke(New SetProgressValueUiSafeDelegate(AddressOf SetProgressValueUiSafe))
                Else
                    ' CULng throws OverflowException when _value or _maximum is negative.
                    taskbarList.SetProgressValue(_form.Handle, CULng(_value), CULng(_maximum))
                End If
            End If

        End Sub

        Private Sub SetProgressStateUiSafe()

            If _enableTaskProgress AndAlso taskbarList IsNot Nothing Then
                ' Uses the same marshalling as SetProgressValueUiSafe but sends only _state.
                If _form.InvokeRequired AndAlso _form.IsHandleCreated Then
                    Me._form.BeginInvoke(New SetProgressStateUiSafeDelegate(AddressOf SetProgressStateUiSafe))
                Else
                    taskbarList.SetProgressState(_form.Handle, _state)
                End If
            End If

        End Sub

    End Class

End Namespace
