' Shows key/description pairs in a ListView popup attached to either a TextBox or a ComboBox and
' writes the chosen key back into that control. Load moves the parent's caret to the end of its
' text and fills the list. With the Unique option, Load also subscribes to the parent's
' TextChanged, so the list is rebuilt without the keys already typed whenever the text changes,
' and Disposed unsubscribes. Double-click or Enter appends the selected key to a text box as a
' comma-separated entry, or replaces a combo box's text.
Option Explicit On 
Option Strict On

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Xml.Serialization

Imports FW.ExtensionMethods
Imports FW.Forms.Controls.PopupContainers.KeyValueContainer
Imports FW.Win32.Constants

Namespace Forms.Controls.PopupContainers

''' <summary>
''' Container for displaying Key/Description items in a ListView.
''' </summary>
<ToolboxItem(False),
XmlType("VellaZa.Framework.Forms.Controls.PopupContainers.KeyValueContainer")>
Partial Public Class KeyValueContainer

#Region "Fields/Properties"

#Region "Private"

  ''' <summary>
  ''' Source items, read again on every PopulateList; when Nothing, the list stays empty.
  ''' </summary>
  Private keyValues As List(Of KeyDescription)
  ''' <summary>
  ''' The constructors set only one of parentTextBox and parentComboBox, and PopulateList,
  ''' double-click and Delete use the combo box whenever the text box is Nothing.
  ''' </summary>
  Private parentTextBox As TextBox
  Private parentComboBox As ComboBox
  Private options As Popup.KeyDescriptionOptions = Popup.KeyDescriptionOptions.None

#End Region

#End Region

#Region "Constructor(s)"

  Public Sub New(keyValues As List(Of KeyDescription), parentTextBox As TextBox, Optional options As Popup.KeyDescriptionOptions = Popup.KeyDescriptionOptions.None)
    MyBase.New()
    InitializeComponent()
    Me.keyValues = keyValues
    Me.parentTextBox = parentTextBox
    Me.options = options
  End Sub

  Public Sub New(keyValues As List(Of KeyDescription), parentComboBox As ComboBox, Optional options As Popup.KeyDescriptionOptions = Popup.KeyDescriptionOptions.None)
    MyBase.New()
    InitializeComponent()
    Me.keyValues = keyValues
    Me.parentComboBox = parentComboBox
    Me.options = options
  End Sub

#End Region

#Region "Event Handlers"

  Private Sub KeyValueContainer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    'Move cursor to end of source control's text.
    If parentTextBox IsNot Nothing Then
      ' With the caret at the end, the SelectedText assignment on double-click appends rather than
      ' overwrites.
      parentTextBox.SelectionStart = parentTextBox.TextLength
    ElseIf parentComboBox IsNot Nothing Then
      parentComboBox.SelectionStart = parentComboBox.Text.Length
    End If

    ' Unique is tested as a bit flag, so it can be combined with other options.
    If (options And FW.Forms.Controls.Popup.KeyDescriptionOptions.Unique) = FW.Forms.Controls.Popup.KeyDescriptionOptions.Unique Then
      If parentTextBox IsNot Nothing Then
        AddHandler parentTextBox.TextChanged, AddressOf parentTextBox_TextChanged
      ElseIf parentComboBox IsNot Nothing Then
        AddHandler parentComboBox.TextChanged, AddressOf parentComboBox_TextChanged
      End If
    End If

    PopulateList()
  End Sub

  Private Sub KeyValueContainer_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
    If parentTextBox IsNot Nothing Then
      ' RemoveHandler for a delegate that was never added does nothing, so this runs whether or
      ' not Unique was set.
      RemoveHandler parentTextBox.TextChanged, AddressOf parentTextBox_TextChanged
    ElseIf parentComboBox IsNot Nothing Then
      RemoveHandler parentComboBox.TextChanged, AddressOf parentComboBox_TextChanged
    End If
  End Sub

  ''' <summary>
  ''' Handles the DoubleClick event of the lvwItems control.
  ''' </summary>
  ''' <param name="sender">The source of the event.</param>
  ''' <param name="e">The <see cref="MouseEventArgs"/> instance containing the event data.</param>
  Private Sub lvwItems_DoubleClick(sender As Object, e As EventArgs) Handles lvwItems.DoubleClick
    If lvwItems.SelectedItems.Count = 0 Then Return

    If parentTextBox IsNot Nothing Then
      ' A comma goes before the key only when the text is non-empty and does not already end in
      ' one, e.g. "A" becomes "A,B" while "A," also becomes "A,B".
      parentTextBox.SelectedText = If(parentTextBox.TextLength > 0 AndAlso Not parentTextBox.Text.EndsWith(",", StringComparison.OrdinalIgnoreCase), ",", "") & lvwItems.SelectedItems(0).Text
    Else
      parentComboBox.Text = lvwItems.SelectedItems(0).Text
    End If
  End Sub

  Private Sub lvwItems_KeyUp(sender As Object, e As KeyEventArgs) Handles lvwItems.KeyUp
    Select Case e.KeyCode
      Case Keys.Enter, Keys.Return
        ' Enter reuses the double-click handler, which ignores its arguments.
        lvwItems_DoubleClick(Nothing, Nothing)

      Case Keys.Escape
        Me.Close()

      Case Keys.F5,
           Keys.BrowserRefresh
        PopulateList()

      Case Keys.Delete
        If parentTextBox IsNot Nothing Then
          ' With Unique set, clearing non-empty text raises TextChanged and the full list comes
          ' back.
          parentTextBox.Clear()
        Else
          parentComboBox.Text = ""
        End If

    End Select

  End Sub

#Region "Unique args"
  Private Sub parentTextBox_TextChanged(sender As Object, e As EventArgs)
    PopulateList()
  End Sub

  Private Sub parentComboBox_TextChanged(sender As Object, e As EventArgs)
    PopulateList()
  End Sub
#End Region

#End Region

#Region "Methods"

  Private Sub PopulateList()
    If keyValues Is Nothing Then Return
    ' The parent's text is split on commas without trimming, so "A, B" yields "A" and " B", and "
    ' B" does not match the key "B".
    Dim existingItems() As String = (If(parentTextBox IsNot Nothing, parentTextBox.Text, parentComboBox.Text)).Split(","c)

    lvwItems.BeginUpdate()
    lvwItems.Items.Clear()

    For Each kv As KeyDescription In keyValues
      'If a unique condition is set, continue if any item for Key is found in existing items
      If (options And FW.Forms.Controls.Popup.KeyDescriptionOptions.Unique) = FW.Forms.Controls.Popup.KeyDescriptionOptions.Unique Then
        ' Keys are compared without regard to case by upper-casing both sides in the current UI
        ' culture.
        If existingItems.Any(Function(existing) existing.ToUpper(Globalization.CultureInfo.CurrentUICulture) = kv.Key.ToUpper(Globalization.CultureInfo.CurrentUICulture)) Then
          Continue For
        End If
      End If

      ' Tag keeps the whole KeyDescription with its row.
      Dim item As New ListViewItem(kv.Key) With {.Tag = kv}

      If kv.Group.IsNotEmpty Then
        item.Group = lvwItems.GetOrCreateGroup(kv.Group)
      End If

      item.SubItems.Add(kv.Description)

      lvwItems.Items.Add(item)
    Next
    lvwItems.EndUpdate()

    If lvwItems.Groups.Count > 0 Then
      ' Groups are made collapsible only when at least one item was given a group.
      lvwItems.SetGroupState(ListViewGroupState.Collapsible)
    End If
  End Sub

#End Region


  ''' <summary>
  ''' Basic class for presenting a simple key/description set.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced),
  XmlType("VellaZa.Framework.Forms.Controls.PopupContainers.KeyValueContainer.KeyDescription")>
  Public Class KeyDescription

#Region "Constructors(s)"

    Public Sub New(key As String, description As String, Optional group As String = Nothing)
      _Key = key
      _Description = description
      _Group = group
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Key of this item.
    ''' </summary>
    Public ReadOnly Property Key As String = ""

    ''' <summary>
    ''' Description of this item.
    ''' </summary>
    Public ReadOnly Property Description As String = ""

    ''' <summary>
    ''' Group which Key/Description belongs to.
    ''' </summary>
    Public ReadOnly Property [Group] As String = ""

#End Region

    Public Overrides Function ToString() As String
      ' An empty key falls back to the default ToString; otherwise the text is "Key
      ' (Description)", e.g. "F1 (Help)".
      If Key.IsEmpty(True) Then
        Return MyBase.ToString()
      End If
      Return String.Format("{0} ({1})", Key, Description)
    End Function

  End Class

End Class

End Namespace
