' Lets a Windows Forms app register system-wide key combinations against a form's window handle
' and raises Pressed when one fires. ParentForm must be set first: its setter hooks the form's
' window with a private subclass that intercepts window messages. Register then hands each
' KeyCombination in Keys to the operating system with an id counted up from 1. Incoming messages
' come back through Event_Pressed, which finds the combination by that id and raises Pressed with
' it. Unregister and UnregisterKey release registrations against the handle captured at
' registration time.
Imports FW.Utility, FW.Win32, System.Windows.Forms, System.ComponentModel, Newtonsoft.Json, System.Xml.Serialization, System.Collections.ObjectModel

Namespace Forms.Controls

''' <summary>
''' Pressed and Keys are marked as the designer's default event and property, so double-clicking the
''' component in the designer wires up Pressed.
''' </summary>
<DefaultEvent("Pressed"), DefaultProperty("Keys"), XmlType("VellaZa.Framework.Forms.Controls.HotKey")>
 Public Class HotKey
    Inherits System.ComponentModel.Component

#Region " Component Designer generated code "
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub
#End Region

    ''' <summary>
    ''' Holds the message hook on the parent form's window. It is created lazily by the ParentForm
    ''' setter and reused when the form changes.
    ''' </summary>
    Private WithEvents hookedWindow As FW.Utility.NativeWindow

    Public Event Pressed As PressedEventHandler

    ''' <summary>
    ''' Handlers receive this component as sender and the matched KeyCombination inside
    ''' PressedEventArgs.
    ''' </summary>
    Public Delegate Sub PressedEventHandler(sender As Object, e As PressedEventArgs)

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        Me.New()
        ' Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
        Me._keys = New List(Of KeyCombination)()
    End Sub
    ''' <summary>
    ''' Assigning through the ParentForm property rather than the field makes construction hook the
    ''' form's window immediately.
    ''' </summary>
    Public Sub New(ByVal parentForm As Form)
        Me.InitializeComponent()
        Me._keys = New List(Of KeyCombination)()
        Me.ParentForm = parentForm
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows.Forms Component Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        ' Requires Windows.Forms Class Composition Designer!
        Me._keys = New List(Of KeyCombination)()
    End Sub

    Private _parentForm As Form

    <Category("Behavior")>
    <DefaultValue(GetType(Form), Nothing)>
    <Description("The form that is considered the owner of the hotkeys and will consequently recieve HotKey events.")>
    <Browsable(True)>
    Public Property ParentForm() As Form
        Get
            Return Me._parentForm
        End Get
        Set
            ' The form is stored before the design-mode check, so at design time the value is kept
            ' but no window is hooked.
            Me._parentForm = value

            ' Don't bother with it at design time...
            If Me.DesignMode Then Return

            ' An existing hook is detached from the old window first. It is then reattached to the
            ' new form's handle, or left detached when the new form is Nothing.
            If Not (Me.hookedWindow Is Nothing) Then
                Me.hookedWindow.ReleaseHandle()

                If Not (Me._parentForm Is Nothing) Then
                    Me.hookedWindow.AssignHandle(Me._parentForm.Handle)
                End If
            Else
                ' The first non-null form creates the hook subclass, which routes the form's
                ' messages back to Event_Pressed.
                If Not (Me._parentForm Is Nothing) Then
                    Me.hookedWindow = New NativeWindowHotKey(Me._parentForm, Me)
                End If
            End If
        End Set
    End Property

    Private _keys As List(Of KeyCombination)
    <Category("Behavior")>
    <DefaultValue(GetType(ReadOnlyCollection(Of KeyCombination)), Nothing)>
    <Description("")>
    <Browsable(False)>
    <XmlIgnore(), JsonIgnore(), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Keys As List(Of KeyCombination)
        Get
            Return Me._keys
        End Get
    End Property

    ''' <summary>
    ''' A master switch read only by Event_Pressed. Turning it off silences events but leaves every
    ''' hotkey registered with the operating system.
    ''' </summary>
    Private _enabled As Boolean = True

    <Category("Behavior")>
    <DefaultValue(True)>
    <Description("Determines if HotKey events should be raised.")>
    <Browsable(True)>
    Public Property Enabled() As Boolean

        Get
            Return Me._enabled
        End Get
        Set

            Me._enabled = value
        End Set

    End Property

    ''' <summary>
    ''' Unregistering uses this handle, not the current ParentForm, because each hotkey is tied to
    ''' the window it was registered against.
    ''' </summary>
    Private _registeredHandle As IntPtr

    ''' <summary>
    ''' Both checks throw before any registration happens, so a failure here leaves every key
    ''' untouched.
    ''' </summary>
    Public Sub Register()
        If (Me._parentForm Is Nothing) Then
            Throw New InvalidOperationException("The ParentForm property needs to be set to the form that will receive the hotkey events.")
        End If

        If Me._keys.Count = 0 Then
            Throw New InvalidOperationException("The Keys property needs to have at least one KeyCombination hotkey defined.")
        End If

        ' Ids follow list order: with three keys they are 1, 2 and 3. Event_Pressed matches
        ' incoming messages by these numbers.
        Dim id As Integer = 1
        Me._registeredHandle = Me._parentForm.Handle

        For Each key In Me._keys
            ' The operating system's success result is stored. A key that fails still receives an
            ' id, but IsRegistered stays False.
            key._isRegistered = User32.UnsafeNativeMethods.RegisterHotKey(Me._parentForm.Handle, id, CUInt(key.Modifiers), CUInt(key.Keys))
            key._keyId = id
            id = id + 1
        Next

    End Sub

    Public Sub Unregister()
        For Each key In Me._keys

            If key.IsRegistered Then
                ' The flag becomes the inverse of the success result, so a successful release
                ' clears IsRegistered. The id is reset to 0.
                key._isRegistered = Not User32.UnsafeNativeMethods.UnregisterHotKey(Me._registeredHandle, key.KeyId)
                key._keyId = Nothing
            End If

        Next

    End Sub

    ''' <summary>
    ''' Releases a single combination against the captured handle without touching the others. The
    ''' key stays in Keys, and a later Register gives it a fresh id.
    ''' </summary>
    Public Sub UnregisterKey(key As KeyCombination)
        If key.IsRegistered Then
            key._isRegistered = Not User32.UnsafeNativeMethods.UnregisterHotKey(Me._registeredHandle, key.KeyId)
            key._keyId = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The first enabled key whose id matches raises Pressed and ends the scan. A disabled or
    ''' unmatched id raises nothing.
    ''' </summary>
    Friend Sub Event_Pressed(keyId As Integer)
        If Not Me._enabled Then Return

        For Each key In Me._keys

            If key.KeyId = keyId AndAlso key.Enabled Then
                RaiseEvent Pressed(Me, New PressedEventArgs(key))
                Return
            End If

        Next
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then

                If Not (components Is Nothing) Then
                    components.Dispose()
                    ' Unregistering comes before disposing the hook, so the registrations are
                    ' released while the window handle is still attached.
                    Me.Unregister()

                    If Not (Me.hookedWindow Is Nothing) Then
                        Me.hookedWindow.Dispose()
                    End If

                End If

            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.HotKey.NativeWindowHotKey")>
    Private Class NativeWindowHotKey
        Inherits FW.Utility.NativeWindow

        Private hotKey As HotKey

        Public Sub New(parentForm As Form, hotKey As HotKey)
            MyBase.New(parentForm)
            Me.hotKey = hotKey
        End Sub

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            If m.Msg = 786 Then
                ' WParam is narrowed to Short and then widened, producing the integer id compared
                ' against KeyId.
                Me.hotKey.Event_Pressed(CShort(CInt(m.WParam)))
            Else
                MyBase.WndProc(m)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Describes one key plus modifiers and carries the registration state that the outer class
    ''' writes through the Protected Friend fields.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.HotKey.KeyCombination")>
    Public Class KeyCombination

        Private _keys As Keys = Keys.None

        <Category("Behavior")>
        <DefaultValue(GetType(Keys), "None")>
        <Description("The key(s) to be used for the hotkey. Do not specify modifiers; use Modifiers instead.")>
        <Browsable(True)>
        Public Property Keys As Keys

            Get
                Return Me._keys
            End Get
            Set

                ' Keys and Modifiers are locked while registered. Changing them would leave the
                ' operating system holding a combination that no longer matches this object.
                If Me._isRegistered Then
                    Throw New InvalidOperationException("The Keys property cannot be changed while the KeyCombination is currently active and registered with the operating system (IsRegistered is True).")
                End If

                Me._keys = Value

            End Set

        End Property

        Private _modifiers As KeyModifiers

        <Category("Behavior")>
        <DefaultValue(GetType(KeyModifiers), Nothing)>
        <Description("The modifier key(s) to be applied in addition to Keys.")>
        <Browsable(True)>
        Public Property Modifiers() As KeyModifiers

            Get
                Return Me._modifiers
            End Get
            Set

                If Me._isRegistered Then
                    Throw New InvalidOperationException("The Modifiers property cannot be changed while the KeyCombination is currently active and registered with the operating system (IsRegistered is True).")
                End If

                Me._modifiers = Value

            End Set

        End Property

        Private _Data As Object
        ''' <summary>
        ''' An arbitrary payload that registration never reads. Pressed handlers can reach it
        ''' through PressedEventArgs to tell combinations apart.
        ''' </summary>
        Public Property Data() As Object

            Get
                Return Me._Data
            End Get
            Set

                Me._Data = Value

            End Set

        End Property

        ''' <summary>
        ''' Written only by the outer class: set by Register and reset to 0 on unregister.
        ''' </summary>
        Protected Friend _keyId As Integer
        <Category("Behavior")>
        <DefaultValue(0)>
        <Description("The value identifier that identifies the KeyCombination for the application to the operating system.")>
        <Browsable(False)>
        <XmlIgnore(), JsonIgnore(), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property KeyId As Integer
            Get
                Return Me._keyId
            End Get
        End Property

        Protected Friend _isRegistered As Boolean
        <Category("Behavior")>
        <DefaultValue(False)>
        <Description("Gets a value determining if the KeyCombination is currently registered and active on the operating system.")>
        <Browsable(False)>
        <XmlIgnore(), JsonIgnore(), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property IsRegistered As Boolean
            Get
                Return Me._isRegistered
            End Get
        End Property

        ''' <summary>
        ''' A per-key switch checked in Event_Pressed alongside the component-wide Enabled flag.
        ''' </summary>
        Private _Enabled As Boolean = True
        <Category("Behavior")>
        <DefaultValue(True)>
        <Description("Gets or sets a value determining if the KeyCombination is to continue to raise events. Setting this to False does not unregister the hotkey.")>
        <Browsable(True)>
        Public Property Enabled As Boolean
            Get
                Return Me._Enabled
            End Get
            Set(value As Boolean)
                Me._Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' Values pass through the property setters. A fresh instance is never registered, so the
        ''' registration guards cannot throw here.
        ''' </summary>
        Public Sub New(keys As Keys, modifiers As KeyModifiers, data As Object)
            Me.Keys = keys
            Me.Modifiers = modifiers
            Me.Data = data
        End Sub
        Public Sub New(keys As Keys, modifiers As KeyModifiers)
            Me.Keys = keys
            Me.Modifiers = modifiers
        End Sub
        Public Sub New(keys As Keys)
            Me.Keys = keys
        End Sub
        Public Sub New()
            'Do nothing
        End Sub

    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.HotKey.PressedEventArgs")>
    Public Class PressedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Exposes the KeyCombination whose id matched the incoming message.
        ''' </summary>
        Protected Friend _keyCombination As KeyCombination

        Public ReadOnly Property KeyCombination As KeyCombination
            Get
                Return Me._keyCombination
            End Get
        End Property

        Public Sub New(keyCombination As KeyCombination)
            Me._keyCombination = keyCombination
        End Sub
        Public Sub New()
            'Do nothing
        End Sub

    End Class

    <Flags, EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.HotKey.KeyModifiers")>
    Public Enum KeyModifiers As UInteger
        None = 0
        Alt = 1
        Control = 2
        Shift = 4
        Windows = 8
        NoRepeat = 16384
    End Enum

End Class

End Namespace
