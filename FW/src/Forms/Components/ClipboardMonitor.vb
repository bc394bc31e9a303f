' This component watches the clipboard through a form's window and re-raises each update as a
' ClipboardChanged event. A private NativeWindow subclass is attached to the parent form's handle
' and forwards WM_CLIPBOARDUPDATE messages to RaiseEvent_ClipboardChanged. Enabled registers or
' unregisters that handle as a clipboard format listener. ParentForm switches listening off, moves
' the hook to the new form and then restores the earlier Enabled value. A Pulse with an interval
' of 100 drops notifications that arrive before it reports a timeout since the previous Beat.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Security.Permissions
Imports FW.Forms.Controls
Imports FW.Utility

Namespace Forms.Components

<DefaultEvent("ClipboardChanged"), _
 DefaultProperty("ParentForm"), _
 Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ClipboardMonitor"), _
 ToolboxBitmap(GetType(SystemMenu), "SysteMenu.bmp")> _
Public Class ClipboardMonitor
    Inherits Component

    <EditorBrowsable(EditorBrowsableState.Advanced), Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ClipboardMonitor.ClipboardChangedEventArgs")>
    Public Class ClipboardChangedEventArgs
        Inherits EventArgs
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced), Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ClipboardMonitor.EnabledChangedEventArgs")>
    Public Class EnabledChangedEventArgs
        Inherits EventArgs
        Property Enabled As Boolean
        Sub New(ByVal enabled As Boolean)
            Me.Enabled = enabled
        End Sub
        Sub New()
        End Sub
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced), Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ClipboardMonitor.NativeWindowClipboardMonitor")> _
    Private Class NativeWindowClipboardMonitor
        Inherits FW.Utility.NativeWindow

        ''' <summary>
        ''' Owning component whose event is raised; fixed at construction.
        ''' </summary>
        Private ReadOnly parentMonitor As ClipboardMonitor

        Sub New(ByVal parentForm As Form, ByVal monitor As ClipboardMonitor)
            MyBase.New(parentForm)
            Me.parentMonitor = monitor
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' Clipboard update messages are consumed here and not passed on, while every other
            ' message goes to the base WndProc so the form keeps its normal handling.
            If m.Msg = FW.Win32.Constants.WinMessages.WM_CLIPBOARDUPDATE Then
                parentMonitor.RaiseEvent_ClipboardChanged(Me, New ClipboardChangedEventArgs)
            Else
                MyBase.WndProc(m)
            End If
        End Sub

    End Class

    Public Delegate Sub ClipboardChangedEventHandler(ByVal sender As Object, ByVal e As ClipboardChangedEventArgs)
    Public Event ClipboardChanged As ClipboardChangedEventHandler
    Public Delegate Sub EnabledChangedEventHandler(ByVal sender As Object, ByVal e As EnabledChangedEventArgs)
    Public Event EnabledChanged As EnabledChangedEventHandler

    Private components As System.ComponentModel.IContainer

    Private duplicatePulse As Pulse

    Private WithEvents hookedWindow As NativeWindowClipboardMonitor

    Private _parentForm As Form

    Private _enabled As Boolean

    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New Container
    End Sub


    Sub New(ByVal parentForm As Form, ByVal enabled As Boolean)
        InitializeComponent()
        duplicatePulse = New Pulse With
            {
                .Interval = 100
            }
        ' ParentForm is set before Enabled so that a handle exists when Enabled tries to register;
        ' if parentForm is Nothing, Enabled only stores the value.
        Me.ParentForm = parentForm
        Me.Enabled = enabled
    End Sub

    Sub New(ByVal container As IContainer)
        Me.New()
        If container IsNot Nothing Then container.Add(Me)
        ' The pulse is created again here if it is still missing, checked after the component has
        ' been added to the container.
        If (Not DesignMode) AndAlso duplicatePulse Is Nothing Then
            duplicatePulse = New Pulse With
            {
                .Interval = 100
            }
        End If
    End Sub

    Sub New()
        InitializeComponent()
        If (Not DesignMode) Then
            duplicatePulse = New Pulse With
            {
                .Interval = 100
            }
        End If
    End Sub

    <Category("Behavior"), Browsable(True), DefaultValue(GetType(Form), Nothing), Description("The form that is considered the owner of the ClipboardMonitor. Currently, this must be set manually.")> _
    Public Property ParentForm As Form
        Get
            Return Me._parentForm
        End Get
        Set(ByVal value As Form)
            ' The old state is captured and listening is turned off before _parentForm changes, so
            ' the listener is removed from the old form's handle rather than the new one.
            Dim wasEnabled As Boolean = Me._enabled
            If Not DesignMode Then Me.Enabled = False
            Me._parentForm = value
            If Not DesignMode Then
                If hookedWindow IsNot Nothing Then
                    ' The hook is detached from the old window before it is attached to the new
                    ' one; if the new form is Nothing, it stays detached.
                    hookedWindow.ReleaseHandle()
                    If Me._parentForm IsNot Nothing Then
                        hookedWindow.AssignHandle(Me._parentForm.Handle)
                    End If
                ElseIf Me._parentForm IsNot Nothing Then
                    hookedWindow = New NativeWindowClipboardMonitor(Me._parentForm, Me)
                End If
                ' For example, enabled with form A and then set to form B: A is unregistered, the
                ' hook moves to B, and restoring True registers B.
                Me.Enabled = wasEnabled
            End If
        End Set
    End Property

    <Category("Behavior"), Browsable(True), DefaultValue(False), Description("")> _
    Public Property Enabled As Boolean
        Get
            Return Me._enabled
        End Get
        Set(ByVal value As Boolean)
            ' Without a parent form there is no handle to register, so the value is kept and
            ' applied when ParentForm is set.
            If Me._parentForm IsNot Nothing Then
                If value Then
                    If Not Me._enabled Then
                        ' _enabled takes the API result, so a failed registration leaves it False,
                        ' and EnabledChanged reports that actual state.
                        Me._enabled = FW.Win32.User32.UnsafeNativeMethods.Clipboard.AddClipboardFormatListener(Me._parentForm.Handle)
                        RaiseEvent EnabledChanged(Me, New EnabledChangedEventArgs(Me._enabled))
                    End If
                Else
                    If Me._enabled Then
                        ' The result is inverted: a successful removal gives False, while a failed
                        ' one keeps _enabled True.
                        Me._enabled = Not FW.Win32.User32.UnsafeNativeMethods.Clipboard.RemoveClipboardFormatListener(Me._parentForm.Handle)
                        RaiseEvent EnabledChanged(Me, New EnabledChangedEventArgs(Me._enabled))
                    End If
                End If
            Else
                Me._enabled = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Used to bubble the ClipboardChanged event up from the Implementation class through this class out to the consumer.
    ''' </summary>
    Friend Sub RaiseEvent_ClipboardChanged(ByVal sender As Object, ByVal e As ClipboardChangedEventArgs)
        If (Not DesignMode) Then
            ' In design mode there is no pulse, so every notification passes. Otherwise, a
            ' notification within the interval after the last Beat is dropped.
            If (Not duplicatePulse.IsTimedOut) Then Return
            duplicatePulse.Beat()
        End If
        ' The sender is always this component, not the native window that passed the message on.
        RaiseEvent ClipboardChanged(Me, e)
    End Sub

    Friend Sub RaiseEvent_EnabledChanged(ByVal sender As Object, ByVal e As EnabledChangedEventArgs)
        RaiseEvent EnabledChanged(Me, e)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If (disposing AndAlso (components IsNot Nothing)) Then
                ' The listener is removed whenever a parent form exists, whatever the current
                ' Enabled value.
                If Me._parentForm IsNot Nothing Then FW.Win32.User32.UnsafeNativeMethods.Clipboard.RemoveClipboardFormatListener(Me._parentForm.Handle)
                If Me.hookedWindow IsNot Nothing Then Me.hookedWindow.ReleaseHandle()
                If Me.duplicatePulse IsNot Nothing Then Me.duplicatePulse.Dispose()
                Me.components.Dispose()
            End If
        Finally
            ' The base Dispose runs even if the cleanup above throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
