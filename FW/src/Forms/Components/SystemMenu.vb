Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace Forms.Controls

''' <summary>
''' Adds an "About..." entry, after a separator, to the window (system) menu of
''' <see cref="ParentForm"/> and raises <see cref="AboutClick"/> when the user chooses it.
''' </summary>
<DefaultEvent("AboutClick"),
 DefaultProperty("ParentForm"),
 Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.SystemMenu")>
Public Class SystemMenu
    Inherits Component

    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const MF_STRING As Integer = &H0
    Private Const MF_SEPARATOR As Integer = &H800
    ''' <summary>Command id of the About entry; system menu ids are multiples of 16 below &amp;HF000.</summary>
    Private Const ID_ABOUT As Integer = &H1F00

    Public Event AboutClick(ByVal sender As Object, ByVal e As EventArgs)

    Private WithEvents _parentForm As System.Windows.Forms.Form
    Private hook As SystemMenuWindow

    Sub New()
    End Sub

    Sub New(ByVal container As IContainer)
        Me.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    ''' <summary>
    ''' The form whose window menu gets the About entry. The entry is added once the form's
    ''' window exists.
    ''' </summary>
    <Category("Behavior"), Browsable(True), DefaultValue(GetType(System.Windows.Forms.Form), Nothing), Description("The form whose system menu gets the About entry.")>
    Public Property ParentForm As System.Windows.Forms.Form
        Get
            Return _parentForm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            ReleaseHook()
            _parentForm = value
            If _parentForm IsNot Nothing AndAlso _parentForm.IsHandleCreated AndAlso Not DesignMode Then Install()
        End Set
    End Property

    Private Sub _parentForm_HandleCreated(sender As Object, e As EventArgs) Handles _parentForm.HandleCreated
        If Not DesignMode Then Install()
    End Sub

    Private Sub _parentForm_HandleDestroyed(sender As Object, e As EventArgs) Handles _parentForm.HandleDestroyed
        ReleaseHook()
    End Sub

    Private Sub Install()
        ReleaseHook()
        Try
            Dim hMenu As IntPtr = NativeMethods.GetSystemMenu(_parentForm.Handle, False)
            If hMenu = IntPtr.Zero Then Return
            NativeMethods.AppendMenu(hMenu, MF_SEPARATOR, IntPtr.Zero, Nothing)
            NativeMethods.AppendMenu(hMenu, MF_STRING, New IntPtr(ID_ABOUT), "&About...")
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            ' No Windows window menu on this platform (e.g. Mono): nothing to add to.
            Return
        End Try
        hook = New SystemMenuWindow(Me)
        hook.AssignHandle(_parentForm.Handle)
    End Sub

    Private Sub ReleaseHook()
        If hook IsNot Nothing Then
            hook.ReleaseHandle()
            hook = Nothing
        End If
    End Sub

    Friend Sub RaiseEvent_AboutClick()
        RaiseEvent AboutClick(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then ReleaseHook()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Receives the parent form's messages and picks out the About command.
    ''' </summary>
    Private Class SystemMenuWindow
        Inherits System.Windows.Forms.NativeWindow

        Private ReadOnly owner As SystemMenu

        Sub New(ByVal owner As SystemMenu)
            Me.owner = owner
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' The low four bits of the command are used by the system.
            If m.Msg = WM_SYSCOMMAND AndAlso (m.WParam.ToInt64() And &HFFF0L) = ID_ABOUT Then
                owner.RaiseEvent_AboutClick()
                Return
            End If
            MyBase.WndProc(m)
        End Sub
    End Class

    Private NotInheritable Class NativeMethods
        <DllImport("user32.dll")>
        Friend Shared Function GetSystemMenu(ByVal hWnd As IntPtr, <MarshalAs(UnmanagedType.Bool)> ByVal bRevert As Boolean) As IntPtr
        End Function

        <DllImport("user32.dll", CharSet:=CharSet.Unicode)>
        Friend Shared Function AppendMenu(ByVal hMenu As IntPtr, ByVal uFlags As Integer, ByVal uIDNewItem As IntPtr, ByVal lpNewItem As String) As <MarshalAs(UnmanagedType.Bool)> Boolean
        End Function
    End Class

End Class
End Namespace
