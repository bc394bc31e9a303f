Imports System.ComponentModel

Namespace Win32.Constants
#Region "Shell"

    ''' <summary>
    ''' The dwMessage values of SHAppBarMessage.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ABMsg As Integer
        ABM_NEW = 0
        ABM_REMOVE = 1
        ABM_QUERYPOS = 2
        ABM_SETPOS = 3
        ABM_GETSTATE = 4
        ABM_GETTASKBARPOS = 5
        ABM_ACTIVATE = 6
        ABM_GETAUTOHIDEBAR = 7
        ABM_SETAUTOHIDEBAR = 8
        ABM_WINDOWPOSCHANGED = 9
        ABM_SETSTATE = 10
    End Enum

    ''' <summary>
    ''' The screen edge of an application bar (APPBARDATA.uEdge).
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ABEdge As Integer
        ABE_LEFT = 0
        ABE_TOP = 1
        ABE_RIGHT = 2
        ABE_BOTTOM = 3
    End Enum

    ''' <summary>
    ''' The dwFlags of SHEmptyRecycleBin.
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum SERB_FLAGS As Integer
        ''' <summary>
        ''' No dialog box confirming the deletion is shown.
        ''' </summary>
        NoConfirmation = &H1
        ''' <summary>
        ''' No dialog box indicating the progress is shown.
        ''' </summary>
        NoProgressUI = &H2
        ''' <summary>
        ''' No sound is played when the operation is complete.
        ''' </summary>
        NoSound = &H4
    End Enum

    ''' <summary>
    ''' Storage access mode flags (IPersistFile.Load dwMode).
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum STGM As Integer
        DIRECT = &H0
        READ = &H0
        WRITE = &H1
        READWRITE = &H2
        SHARE_DENY_NONE = &H40
        SHARE_DENY_WRITE = &H20
        SHARE_EXCLUSIVE = &H10
    End Enum

    ''' <summary>
    ''' The COM result codes the shell interfaces return (PreserveSig).
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum HRESULT As Integer
        S_OK = 0
        S_FALSE = 1
        E_NOTIMPL = &H80004001
        E_NOINTERFACE = &H80004002
        E_POINTER = &H80004003
        E_FAIL = &H80004005
        E_ACCESSDENIED = &H80070005
        E_OUTOFMEMORY = &H8007000E
        E_INVALIDARG = &H80070057
    End Enum

#End Region
End Namespace
