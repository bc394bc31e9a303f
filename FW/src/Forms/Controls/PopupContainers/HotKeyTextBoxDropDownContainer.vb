' Lets the user edit a HotKeyTextBox's hot key from a drop-down. Four check boxes map to the Alt,
' Control, Shift and Windows modifier flags, and a combo box lists every Keys value. Load copies
' the owner's current modifiers and key into these controls and then sets userFired. Only after
' that do the change handlers write each edit straight back to the owner's HotKeyModifiers or
' HotKey. Without an owner, Load fills the key list with Keys.None selected and every handler
' returns early.
Option Explicit On 
Option Strict On

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization

Imports FW.Forms.Popup
Imports System

Namespace Forms.Controls.PopupContainers

<ToolboxItem(False),
XmlType("VellaZa.Framework.Forms.Controls.PopupContainers.HotKeyTextBoxDropDownContainer")> _
Public Partial Class HotKeyTextBoxDropDownContainer
    Inherits BaseContainer

  'Note  userFired is necessary to prevent cross-talk during freeing of the container by the parent HotKeyTextBox.Dispose()
#Region "Fields"

  ''' <summary>
  ''' Owner whose HotKeyModifiers, HotKey and AllowWindowsKey are read on load and written by the
  ''' handlers; it is Nothing only after the parameterless constructor.
  ''' </summary>
  Private parentHotKeyTextBox As HotKeyTextBox
  ''' <summary>
  ''' Stays False until Load has finished putting the owner's values into the controls, so the
  ''' change events raised by that loading are not sent back to the owner.
  ''' </summary>
  Private userFired As Boolean

#End Region

  Public Sub New(parentHotKeyTextBox As HotKeyTextBox)
    MyBase.New()

    InitializeComponent()

    Me.parentHotKeyTextBox = parentHotKeyTextBox

    ' The owner is stored before it is checked, so a Nothing argument raises ArgumentNullException
    ' after InitializeComponent has already run.
    If Me.parentHotKeyTextBox Is Nothing Then
      Throw New ArgumentNullException(NameOf(parentHotKeyTextBox), "Parameter must specify the HotKeyTextBox owner of this popup.")
    End If
  End Sub

  Public Sub New()
    MyBase.New()

    InitializeComponent()
  End Sub

  Private Sub HotKeyTextBoxDropDownContainer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If parentHotKeyTextBox IsNot Nothing Then
      ' Each box is checked when its flag is set in the owner's mask, e.g. Alt Or Control checks
      ' Alt and Control and leaves Shift and Windows clear.
      chkModifier_Alt.Checked = (parentHotKeyTextBox.HotKeyModifiers And HotKey.KeyModifiers.Alt) = HotKey.KeyModifiers.Alt
      chkModifier_Control.Checked = (parentHotKeyTextBox.HotKeyModifiers And HotKey.KeyModifiers.Control) = HotKey.KeyModifiers.Control
      chkModifier_Shift.Checked = (parentHotKeyTextBox.HotKeyModifiers And HotKey.KeyModifiers.Shift) = HotKey.KeyModifiers.Shift
      chkModifier_Windows.Checked = (parentHotKeyTextBox.HotKeyModifiers And HotKey.KeyModifiers.Windows) = HotKey.KeyModifiers.Windows
      ' The Windows box is disabled when the owner does not allow the Windows key, and its handler
      ' also refuses the change in that case.
      chkModifier_Windows.Enabled = parentHotKeyTextBox.AllowWindowsKey
    End If

    PopulateKeys()

    ' Set last so that only later edits reach the owner.
    userFired = True
  End Sub

  Private Sub HotKeyTextBoxDropDownContainer_PopupClosing(sender As Object, e As EventArgs) Handles MyBase.PopupClosing

  End Sub

#Region "Event Handlers"

  Private Sub chkModifier_Alt_CheckedChanged(sender As Object, e As EventArgs) Handles chkModifier_Alt.CheckedChanged
    'Prevent premature propagation of HotKeyModifiers (cross-talk) when freeing popup * * *
    If Not userFired Then Return

    If parentHotKeyTextBox Is Nothing Then Return

    ' Checking ORs the Alt flag in, and unchecking applies Xor to the set flag, e.g. Alt Or
    ' Control becomes Control.
    parentHotKeyTextBox.HotKeyModifiers = If(chkModifier_Alt.Checked, parentHotKeyTextBox.HotKeyModifiers Or HotKey.KeyModifiers.Alt, parentHotKeyTextBox.HotKeyModifiers Xor HotKey.KeyModifiers.Alt)
  End Sub

  Private Sub chkModifier_Shift_CheckedChanged(sender As Object, e As EventArgs) Handles chkModifier_Shift.CheckedChanged
    'Prevent premature propagation of HotKeyModifiers (cross-talk) when freeing popup * * *
    If Not userFired Then Return

    If parentHotKeyTextBox Is Nothing Then Return

    parentHotKeyTextBox.HotKeyModifiers = If(chkModifier_Shift.Checked, parentHotKeyTextBox.HotKeyModifiers Or HotKey.KeyModifiers.Shift, parentHotKeyTextBox.HotKeyModifiers Xor HotKey.KeyModifiers.Shift)
  End Sub

  Private Sub chkModifier_Control_CheckedChanged(sender As Object, e As EventArgs) Handles chkModifier_Control.CheckedChanged
    'Prevent premature propagation of HotKeyModifiers (cross-talk) when freeing popup * * *
    If Not userFired Then Return

    If parentHotKeyTextBox Is Nothing Then Return

    parentHotKeyTextBox.HotKeyModifiers = If(chkModifier_Control.Checked, parentHotKeyTextBox.HotKeyModifiers Or HotKey.KeyModifiers.Control, parentHotKeyTextBox.HotKeyModifiers Xor HotKey.KeyModifiers.Control)
  End Sub

  Private Sub chkModifier_Windows_CheckedChanged(sender As Object, e As EventArgs) Handles chkModifier_Windows.CheckedChanged
    'Prevent premature propagation of HotKeyModifiers (cross-talk) when freeing popup * * *
    If Not userFired Then Return

    If parentHotKeyTextBox Is Nothing OrElse Not parentHotKeyTextBox.AllowWindowsKey Then Return

    parentHotKeyTextBox.HotKeyModifiers = If(chkModifier_Windows.Checked, parentHotKeyTextBox.HotKeyModifiers Or HotKey.KeyModifiers.Windows, parentHotKeyTextBox.HotKeyModifiers Xor HotKey.KeyModifiers.Windows)
  End Sub

  Private Sub cboKeys_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboKeys.SelectedIndexChanged
    'Prevent premature propagation of Key (cross-talk) when freeing popup * * *
    If Not userFired Then Return

    If parentHotKeyTextBox Is Nothing Then Return

    ' The item's Key, not its displayed text, is what goes to the owner.
    Dim selectedKey As KeyItem = CType(cboKeys.SelectedItem, KeyItem)
    parentHotKeyTextBox.HotKey = selectedKey.Key
  End Sub

#End Region

  Private Sub PopulateKeys()
    cboKeys.BeginUpdate()

    ' Keys has several names for some values, such as Enter and Return, so the list can hold more
    ' than one entry per value, and the last matching entry ends up selected.
    Dim allKeys As Array = [Enum].GetValues(GetType(Keys))
    For Each key As Object In allKeys
      Dim item As New KeyItem(CType(key, Keys))
      cboKeys.Items.Add(item)

      If parentHotKeyTextBox IsNot Nothing AndAlso item.Key = parentHotKeyTextBox.HotKey Then
        cboKeys.SelectedItem = item
      End If
    Next

    ' When no entry matches the owner's key, or there is no owner, the Keys.None entry is selected
    ' instead.
    If cboKeys.SelectedItem Is Nothing Then cboKeys.SelectedItem = cboKeys.Items.OfType(Of KeyItem)().FirstOrDefault(Function(i) i.Key = Keys.None)

    cboKeys.EndUpdate()
  End Sub

  <EditorBrowsable(EditorBrowsableState.Advanced),
  XmlType("VellaZa.Framework.Forms.Controls.PopupContainers.HotKeyTextBoxDropDownContainer.KeyItem")> _
  Private Class KeyItem

    ''' <summary>
    ''' Wraps one Keys value so the combo box shows its enum name through ToString.
    ''' </summary>
    Public Sub New(key As Keys)
      _Key = key
    End Sub

    Public ReadOnly Property Key As Keys = Keys.None

    Public Overrides Function ToString() As String
      Return _Key.ToString
    End Function

  End Class

End Class

End Namespace
