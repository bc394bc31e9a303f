Imports System.ComponentModel
Imports FW.Forms.Controls.PopupContainers

Namespace Forms.Controls

    ''' <summary>
    ''' A text box that records a hot key: pressing a key with any modifiers sets
    ''' <see cref="HotKey"/> and <see cref="HotKeyModifiers"/> and shows them as text (for example
    ''' "Ctrl + Shift + F5"). Backspace or Delete clears it; F4, Alt+Down or a double click opens a
    ''' drop-down to pick the key and modifiers instead.
    ''' </summary>
    <DefaultEvent("HotKeyChanged"), DefaultProperty("HotKey")>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.HotKeyTextBox")>
    Public Class HotKeyTextBox
        Inherits TextBox

        ''' <summary>
        ''' The recorded key code only. Modifier bits never stay here, because the HotKey setter
        ''' masks them off.
        ''' </summary>
        Private _hotKey As Keys = Keys.None
        Private _hotKeyModifiers As FW.Forms.Controls.HotKey.KeyModifiers = FW.Forms.Controls.HotKey.KeyModifiers.None
        ''' <summary>
        ''' False by default, so the Windows bit is removed from every modifier value until this is
        ''' turned on.
        ''' </summary>
        Private _allowWindowsKey As Boolean
        ''' <summary>
        ''' Holds the drop-down opened last. Each call to ShowDropDown replaces it, and Dispose
        ''' releases it.
        ''' </summary>
        Private _dropDownContainer As HotKeyTextBoxDropDownContainer

        Public Event HotKeyChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            ' Turning off the built-in text box shortcuts leaves every key press for
            ' ProcessCmdKey.
            ShortcutsEnabled = False
            BackColor = SystemColors.Window
            ' Shows "None" from the start, since both fields are empty.
            UpdateText()
        End Sub

        <Category("Behavior"), DefaultValue(GetType(Keys), "None"), Description("The key, without modifiers.")>
        Public Property HotKey As Keys
            Get
                Return _hotKey
            End Get
            Set(value As Keys)
                ' Masking with KeyCode drops any modifier flags in the value, so Keys.Control Or
                ' Keys.F5 is stored as F5. HotKeyChanged is raised on every assignment, even when
                ' the value is unchanged.
                _hotKey = value And Keys.KeyCode
                UpdateText()
                RaiseEvent HotKeyChanged(Me, EventArgs.Empty)
            End Set
        End Property

        <Category("Behavior"), DefaultValue(GetType(FW.Forms.Controls.HotKey.KeyModifiers), "None"), Description("")>
        Public Property HotKeyModifiers As FW.Forms.Controls.HotKey.KeyModifiers
            Get
                Return _hotKeyModifiers
            End Get
            Set(value As FW.Forms.Controls.HotKey.KeyModifiers)
                _hotKeyModifiers = value
                ' The Windows bit is removed after storing, so a value with Windows and Ctrl keeps
                ' only Ctrl while AllowWindowsKey is False.
                If Not _allowWindowsKey Then _hotKeyModifiers = _hotKeyModifiers And Not FW.Forms.Controls.HotKey.KeyModifiers.Windows
                UpdateText()
                RaiseEvent HotKeyChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Whether the Windows key may be part of the hot key.
        ''' </summary>
        <Category("Behavior"), DefaultValue(False), Description("")>
        Public Property AllowWindowsKey As Boolean
            Get
                Return _allowWindowsKey
            End Get
            Set(value As Boolean)
                _allowWindowsKey = value
                ' Assigning the field back through HotKeyModifiers lets that setter remove the
                ' Windows bit and raise HotKeyChanged. This happens only when the bit is actually
                ' set.
                If Not value AndAlso (_hotKeyModifiers And FW.Forms.Controls.HotKey.KeyModifiers.Windows) = FW.Forms.Controls.HotKey.KeyModifiers.Windows Then HotKeyModifiers = _hotKeyModifiers
            End Set
        End Property

        Private Sub UpdateText()
            Dim parts As New List(Of String)
            ' Parts are always added in the order Win, Ctrl, Alt, Shift, key. So Shift and Control
            ' with F5 gives "Ctrl + Shift + F5", and modifiers without a key give just "Ctrl +
            ' Shift".
            If (_hotKeyModifiers And FW.Forms.Controls.HotKey.KeyModifiers.Windows) = FW.Forms.Controls.HotKey.KeyModifiers.Windows Then parts.Add("Win")
            If (_hotKeyModifiers And FW.Forms.Controls.HotKey.KeyModifiers.Control) = FW.Forms.Controls.HotKey.KeyModifiers.Control Then parts.Add("Ctrl")
            If (_hotKeyModifiers And FW.Forms.Controls.HotKey.KeyModifiers.Alt) = FW.Forms.Controls.HotKey.KeyModifiers.Alt Then parts.Add("Alt")
            If (_hotKeyModifiers And FW.Forms.Controls.HotKey.KeyModifiers.Shift) = FW.Forms.Controls.HotKey.KeyModifiers.Shift Then parts.Add("Shift")
            If _hotKey <> Keys.None Then parts.Add(_hotKey.ToString())
            MyBase.Text = If(parts.Count = 0, Keys.None.ToString(), String.Join(" + ", parts))
            ' The caret is kept after the last character of the new text.
            SelectionStart = TextLength
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            ' Tab keeps moving the focus; every other key is taken as the hot key.
            Dim key As Keys = keyData And Keys.KeyCode
            ' Plain Tab and Shift+Tab still move the focus. Ctrl+Tab or Alt+Tab fall through and
            ' are recorded as the hot key.
            If key = Keys.Tab AndAlso (keyData And (Keys.Control Or Keys.Alt)) = Keys.None Then Return MyBase.ProcessCmdKey(msg, keyData)
            ' F4 with any modifiers, or Alt+Down, opens the picker. This means F4 can only be
            ' chosen from the drop-down, not typed.
            If key = Keys.F4 OrElse (key = Keys.Down AndAlso (keyData And Keys.Alt) = Keys.Alt) Then
                ShowDropDown()
                Return True
            End If
            Select Case key
                ' A modifier pressed on its own is swallowed. Otherwise pressing Ctrl before F5
                ' would record ControlKey as the key.
                Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu, Keys.LWin, Keys.RWin
                    Return True
                Case Keys.Back, Keys.Delete
                    ' With a modifier held, Back or Delete skip this branch and are recorded like
                    ' any other key, such as "Ctrl + Delete".
                    If (keyData And Keys.Modifiers) = Keys.None Then
                        ' The field is cleared directly, so only the HotKey setter below raises
                        ' HotKeyChanged, once.
                        _hotKeyModifiers = FW.Forms.Controls.HotKey.KeyModifiers.None
                        HotKey = Keys.None
                        Return True
                    End If
            End Select
            Dim modifiers As FW.Forms.Controls.HotKey.KeyModifiers = FW.Forms.Controls.HotKey.KeyModifiers.None
            If (keyData And Keys.Control) = Keys.Control Then modifiers = modifiers Or FW.Forms.Controls.HotKey.KeyModifiers.Control
            If (keyData And Keys.Alt) = Keys.Alt Then modifiers = modifiers Or FW.Forms.Controls.HotKey.KeyModifiers.Alt
            If (keyData And Keys.Shift) = Keys.Shift Then modifiers = modifiers Or FW.Forms.Controls.HotKey.KeyModifiers.Shift
            If _allowWindowsKey AndAlso (IsKeyDown(Keys.LWin) OrElse IsKeyDown(Keys.RWin)) Then modifiers = modifiers Or FW.Forms.Controls.HotKey.KeyModifiers.Windows
            ' The field is written without the property, so the HotKey assignment that follows
            ' refreshes the text and raises a single HotKeyChanged for the whole combination.
            _hotKeyModifiers = modifiers
            HotKey = key
            ' Returning True marks every remaining key as handled, so the base text box never acts
            ' on it.
            Return True
        End Function

        Private Shared Function IsKeyDown(key As Keys) As Boolean
            ' The second test makes Keys.None never count as down, because masking with None would
            ' otherwise always match.
            Return (Control.ModifierKeys And key) = key AndAlso key <> Keys.None
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            ' Nothing is typed into the box.
            e.Handled = True
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            ShowDropDown()
        End Sub

        ''' <summary>
        ''' Opens the drop-down with the modifier check boxes and the key list below the box.
        ''' </summary>
        Public Sub ShowDropDown()
            ' Any earlier container is disposed before a new one is built, so only one is held at
            ' a time.
            If _dropDownContainer IsNot Nothing Then _dropDownContainer.Dispose()
            _dropDownContainer = New HotKeyTextBoxDropDownContainer(Me)
            Dim p As New Popup(Me, _dropDownContainer)
            ' The popup is placed below this box, with the containing form passed as its owner.
            p.Show(FindForm(), Popup.PopupPosition.Bottom)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' The container is released only on an explicit Dispose, not from a finalizer.
            If disposing AndAlso _dropDownContainer IsNot Nothing Then
                _dropDownContainer.Dispose()
                _dropDownContainer = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
