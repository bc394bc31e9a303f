' Supplies a single lazily built context menu with clipboard, undo, selection, open-address and
' web-search commands for rich text boxes, and a most-recently-used list that mirrors its entries
' as numbered items under a parent menu item. The rich text menu is shared by every box that uses
' it: the Opening handler enables commands from the box's state, and each click handler finds its
' target through the menu's SourceControl. The recent-files list keeps its Items list and the
' parent's drop-down in step on every add and remove, then renumbers the drop-down entries and
' reassigns their shortcuts. The parent menu is not serialized, so it must be assigned, through
' the constructor, Load or ParentMenu, before items are added or the menu is populated.
Imports System.ComponentModel
Imports FW.IO
Imports Newtonsoft.Json
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.Diagnostics
Imports FW.ExtensionMethods.StringExtensions
Namespace Forms.Common
    <XmlType("VellaZa.Framework.Forms.Common.Menu")>
    Public Class Menu
        ''' <summary>
        ''' Backing field for the shared menu. The Opening handler reads items from this field, so
        ''' it only works on the menu built through RichTextBoxContextMenu.
        ''' </summary>
        Private Shared _richTextBoxContextMenu As ContextMenuStrip
        ''' <summary>
        ''' Builds the menu on first access and returns that same instance afterwards, so one menu
        ''' object serves all rich text boxes it is attached to.
        ''' </summary>
        Public Shared ReadOnly Property RichTextBoxContextMenu As ContextMenuStrip
            Get
                If _richTextBoxContextMenu Is Nothing Then
                    _richTextBoxContextMenu = CreateRichTextBoxContextMenu()
                End If
                Return _richTextBoxContextMenu
            End Get
        End Property
        ''' <summary>
        ''' Every item gets a Name because the Opening handler looks items up by these names to
        ''' enable or disable them.
        ''' </summary>
        Private Shared Function CreateRichTextBoxContextMenu() As ContextMenuStrip
            Dim ctxMenu As New ContextMenuStrip()
            ctxMenu.Items.AddRange(New ToolStripItem() {
                        New ToolStripMenuItem("&Undo", My.Resources.undo, AddressOf RichTextBoxContextMenu_Undo_Click) With {
                                          .Name = "rtbUndo"
                                          },
                        New ToolStripSeparator,
                        New ToolStripMenuItem("C&ut", My.Resources.cut, AddressOf RichTextBoxContextMenu_Cut_Click) With {
                                          .Name = "rtbCut"
                                          },
                        New ToolStripMenuItem("&Copy", My.Resources.copy, AddressOf RichTextBoxContextMenu_Copy_Click) With {
                                          .Name = "rtbCopy"
                                          },
                        New ToolStripMenuItem("&Paste", My.Resources.paste, AddressOf RichTextBoxContextMenu_Paste_Click) With {
                                          .Name = "rtbPaste"
                                          },
                        New ToolStripSeparator,
                        New ToolStripMenuItem("Go to Address...", Nothing, AddressOf RichTextBoxContextMenu_GoTo_Click) With {
                                          .Name = "rtbGoToAddress"
                                          },
                        New ToolStripMenuItem("Search Google...", Nothing, AddressOf RichTextBoxContextMenu_Search_Click) With {
                                          .Name = "rtbSearchGoogle"
                                          },
                        New ToolStripSeparator,
                        New ToolStripMenuItem("Select &All", Nothing, AddressOf RichTextBoxContextMenu_SelectAll_Click) With {
                                          .Name = "rtbSelectAll"
                                          },
                        New ToolStripMenuItem("&Delete", Nothing, AddressOf RichTextBoxContextMenu_Delete_Click) With {
                                          .Name = "rtbDelete"
                                          }
                        })
            ' Item states are recomputed each time the menu opens, not when it is built, because
            ' one menu serves boxes whose states differ.
            AddHandler ctxMenu.Opening, AddressOf RichTextBoxContextMenu_Opening
            Return ctxMenu
        End Function
        ''' <summary>
        ''' SourceControl is the box the menu was opened on, so the same shared menu reflects
        ''' whichever box was right-clicked.
        ''' </summary>
        Private Shared Sub RichTextBoxContextMenu_Opening(sender As Object, e As CancelEventArgs)
            Dim rtb As RichTextBox = DirectCast(DirectCast(sender, ContextMenuStrip).SourceControl, RichTextBox)
            If rtb IsNot Nothing Then
                _richTextBoxContextMenu.Items("rtbUndo").Enabled = rtb.CanUndo
                _richTextBoxContextMenu.Items("rtbCut").Enabled = Not rtb.ReadOnly
                ' Copy stays enabled whenever there is any text, because the Copy handler copies
                ' everything when nothing is selected.
                _richTextBoxContextMenu.Items("rtbCopy").Enabled = rtb.TextLength > 0
                _richTextBoxContextMenu.Items("rtbPaste").Enabled = Not rtb.ReadOnly
                _richTextBoxContextMenu.Items("rtbSelectAll").Enabled = rtb.TextLength > 0
                _richTextBoxContextMenu.Items("rtbDelete").Enabled = Not rtb.ReadOnly
                _richTextBoxContextMenu.Items("rtbGoToAddress").Enabled = rtb.SelectedText.Length > 0 AndAlso
            (rtb.SelectedText.ToLower().StartsWith("http://") OrElse rtb.SelectedText.ToLower().StartsWith("https://") OrElse rtb.SelectedText.ToLower().StartsWith("www."))
                _richTextBoxContextMenu.Items("rtbSearchGoogle").Enabled = rtb.SelectedText.Length > 0
            End If
        End Sub
        ''' <summary>
        ''' Each click handler resolves its box through GetRtbOwner and does nothing if none is
        ''' found.
        ''' </summary>
        Private Shared Sub RichTextBoxContextMenu_Undo_Click(sender As Object, e As EventArgs)
            Dim rtb As RichTextBox = GetRtbOwner(sender)
            If rtb IsNot Nothing Then rtb.Undo()
        End Sub
        Private Shared Sub RichTextBoxContextMenu_Cut_Click(sender As Object, e As EventArgs)
            Dim rtb As RichTextBox = GetRtbOwner(sender)
            If rtb IsNot Nothing Then rtb.Cut()
        End Sub
        Private Shared Sub RichTextBoxContextMenu_Copy_Click(sender As Object, e As EventArgs)
            Dim rtb As RichTextBox = GetRtbOwner(sender)
            If rtb IsNot Nothing Then
                ' With an empty selection the whole text is selected first, so Copy copies
                ' everything; DeselectAll afterwards clears any selection, including one the user
                ' made.
                If rtb.SelectedText.Length = 0 Then rtb.SelectAll()
                rtb.Copy()
                rtb.DeselectAll()
            End If
        End Sub
        Private Shared Sub RichTextBoxContextMenu_Paste_Click(sender As Object, e As EventArgs)
            Dim rtb As RichTextBox = GetRtbOwner(sender)
            If rtb IsNot Nothing Then rtb.Paste()
        End Sub
        Private Shared Sub RichTextBoxContextMenu_SelectAll_Click(sender As Object, e As EventArgs)
            Dim rtb As RichTextBox = GetRtbOwner(sender)
            If rtb IsNot Nothing Then rtb.SelectAll()
        End Sub
        Private Shared Sub RichTextBoxContextMenu_Delete_Click(sender As Object, e As EventArgs)
            Dim rtb As RichTextBox = GetRtbOwner(sender)
            ' Assigning an empty string to SelectedText removes the selected text.
            If rtb IsNot Nothing Then rtb.SelectedText = ""
        End Sub
        Private Shared Sub RichTextBoxContextMenu_GoTo_Click(sender As Object, e As EventArgs)
            Dim rtb As RichTextBox = GetRtbOwner(sender)
            If rtb IsNot Nothing Then
                Dim gotoStr As String = rtb.SelectedText.Trim
                If gotoStr.IsEmpty(True) Then
                    Return
                Else
                    Try
                        ' Process.Start hands the string to the shell, which opens it with the
                        ' system's associated program; failures are reported in a message box
                        ' rather than thrown.
                        Process.Start(gotoStr)
                    Catch ex As Exception
                        MessageBox.Show("There was an error attempting to launch the system's default web-browser." &
                                    vbNewLine & vbNewLine &
                                    "    Error: " & ex.Message, "Goto Address Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        End Sub
        Private Shared Sub RichTextBoxContextMenu_Search_Click(sender As Object, e As EventArgs)
            Dim rtb As RichTextBox = GetRtbOwner(sender)
            If rtb IsNot Nothing Then
                Dim searchStr As String = rtb.SelectedText.Trim
                If searchStr.IsEmpty(True) Then
                    Return
                Else
                    Try
                        ' The selection is percent-encoded with Uri.EscapeDataString before being
                        ' appended as the Google query, so spaces and symbols such as & stay
                        ' inside the search term.
                        Process.Start("https://www.google.co.uk/search?q=" & Uri.EscapeDataString(searchStr))
                    Catch ex As Exception
                        MessageBox.Show("There was an error attempting to launch a web-browser." &
                                    vbNewLine & vbNewLine &
                                    "    Error: " & ex.Message, "Search Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        End Sub
        ''' <summary>
        ''' Walks from the clicked item to its owning ContextMenuStrip and returns that menu's
        ''' SourceControl; a sender that is not a ToolStripItem yields Nothing.
        ''' </summary>
        Private Shared Function GetRtbOwner(sender As Object) As RichTextBox
            If TypeOf sender Is ToolStripItem Then
                Dim ctxMenu As ContextMenuStrip = DirectCast(DirectCast(sender, ToolStripItem).Owner, ContextMenuStrip)
                If ctxMenu IsNot Nothing Then
                    Return DirectCast(ctxMenu.SourceControl, RichTextBox)
                End If
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Recent-file list that can be saved to and loaded from XML and drives numbered entries in
        ''' a parent menu item's drop-down.
        ''' </summary>
        <XmlType("VellaZa.Framework.Forms.Common.Menu.MostRecentlyUsed")>
        Public Class MostRecentlyUsed
            Implements IDisposable
            ''' <summary>
            ''' Raised when a recent entry is clicked, carrying both the menu entry and the Item
            ''' stored in its Tag.
            ''' </summary>
            Public Event ItemClick(sender As Object, e As ItemClickEventArgs)
            ''' <summary>
            ''' Modifier keys combined with digit keys for entry shortcuts; a new value only affects
            ''' entries the next time they are renumbered.
            ''' </summary>
            Private _shortcutQualifiers As Keys = Keys.Control
            <Category("")>
            <DefaultValue(GetType(Keys), "Control")>
            <Description("")>
            <Browsable(True)>
            Public Property ShortcutQualifiers As Keys
                Get
                    Return _shortcutQualifiers
                End Get
                Set(value As Keys)
                    _shortcutQualifiers = value
                End Set
            End Property
            ''' <summary>
            ''' Not serialized, so a loaded instance has no parent until Load or the caller assigns
            ''' one.
            ''' </summary>
            Private _parentMenu As ToolStripMenuItem
            <Category("")>
            <DefaultValue(GetType(ToolStripMenuItem), Nothing)>
            <Description("")>
            <Browsable(True)>
            <XmlIgnore>
            <JsonIgnore>
            Public Property ParentMenu As ToolStripMenuItem
                Get
                    Return _parentMenu
                End Get
                Set(value As ToolStripMenuItem)
                    _parentMenu = value
                End Set
            End Property
            ''' <summary>
            ''' Items are kept newest first, in the same order as the entries at the top of the
            ''' parent drop-down.
            ''' </summary>
            Private _items As List(Of Item)
            Public ReadOnly Property Items As List(Of Item)
                Get
                    Return _items
                End Get
            End Property
            Public Sub New(parentMenu As ToolStripMenuItem)
                _parentMenu = parentMenu
                _items = New List(Of Item)
            End Sub
            ''' <summary>
            ''' Leaves ParentMenu unset; XML deserialization needs a parameterless constructor, and
            ''' a parent must be assigned before any menu work.
            ''' </summary>
            Public Sub New()
                _items = New List(Of Item)
            End Sub
            Public Sub AddItem(file As String)
                AddItem(New Item(file))
            End Sub
            ''' <summary>
            ''' Entries are identified by File alone, so re-adding an existing file removes its old
            ''' entry and moves it to the top, both in Items and in the drop-down.
            ''' </summary>
            Public Sub AddItem(item As Item)
                Dim existsItem As Item = GetItemByFile(item)
                If existsItem IsNot Nothing Then RemoveItem(item)
                _items.Insert(0, item)
                _parentMenu.DropDownItems.Insert(0, New ToolStripMenuItem(item.Name, Nothing, AddressOf DoItemClick) With {.Tag = item})
                RecalculateItems()
            End Sub
            ''' <summary>
            ''' Looks up the stored entry by File and removes it and the drop-down entry whose
            ''' tagged Item has the same File, detaching the click handler first.
            ''' </summary>
            Public Sub RemoveItem(item As Item)
                Dim existsItem As Item = GetItemByFile(item)
                If existsItem IsNot Nothing Then
                    _items.Remove(existsItem)
                    For Each i As ToolStripItem In _parentMenu.DropDownItems
                        If DirectCast(i.Tag, Item).File = item.File Then
                            RemoveHandler i.Click, AddressOf DoItemClick
                            _parentMenu.DropDownItems.Remove(i)
                            RecalculateItems()
                            ' Leaving the loop right after the removal avoids continuing to
                            ' enumerate a collection that has just changed.
                            Exit For
                        End If
                    Next
                End If
            End Sub
            ''' <summary>
            ''' Walks backwards because RemoveItem shrinks _items on each call.
            ''' </summary>
            Public Sub ClearItems()
                If _items IsNot Nothing AndAlso _items.Count > 0 Then
                    For i As Integer = _items.Count - 1 To 0 Step -1
                        RemoveItem(_items(i))
                    Next
                End If
            End Sub
            Public Function GetItemByFile(item As Item) As Item
                For Each i As Item In _items
                    If i.File = item.File Then
                        Return i
                    End If
                Next
                Return Nothing
            End Function
            ''' <summary>
            ''' Only entries that look like paths, containing a slash or backslash, are checked on
            ''' disk; entries without a separator are kept, and the first element of the File.Exists
            ''' result decides.
            ''' </summary>
            Public Sub RemoveInvalidEntries()
                If _items.Count > 0 Then
                    For i As Integer = _items.Count - 1 To 0 Step -1
                        Dim fileInfo As Item = _items(i)
                        If Not fileInfo.File.IsEmpty(True) AndAlso
                            (fileInfo.File.Contains("\") OrElse fileInfo.File.Contains("/")) AndAlso
                            Not File.Exists(fileInfo.File).Item1 Then
                            RemoveItem(fileInfo)
                        End If
                    Next
                End If
            End Sub
            ''' <summary>
            ''' Falls back to an empty list bound to parentMenu when the XML load yields Nothing.
            ''' The loaded items are not added to the menu here; PopulateMenu must be called for
            ''' that.
            ''' </summary>
            Public Shared Function Load(parentMenu As ToolStripMenuItem, fileName As String) As MostRecentlyUsed
                Dim instance As MostRecentlyUsed = File.Xml.Load(Of MostRecentlyUsed)(fileName)
                If instance Is Nothing Then Return New MostRecentlyUsed(parentMenu)
                instance.ParentMenu = parentMenu
                Return instance
            End Function
            Public Function Save(fileName As String) As Boolean
                ' Returns True only when the value returned by File.Xml.Save is empty.
                Return File.Xml.Save(Me, fileName).IsEmpty(True)
            End Function
            Private Sub DoItemClick(sender As Object, e As EventArgs)
                Dim mruItem As Item = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, Item)
                RaiseEvent ItemClick(sender, New ItemClickEventArgs(DirectCast(sender, ToolStripMenuItem), mruItem))
            End Sub
            Public Sub PopulateMenu()
                If _items IsNot Nothing AndAlso _items.Count > 0 Then
                    ' Inserting from last to first at index 0 leaves the entries in list order:
                    ' for [A, B, C] the inserts are C, then B, then A, giving A, B, C at the top.
                    For idx As Integer = _items.Count - 1 To 0 Step -1
                        Dim i As Item = _items(idx)
                        _parentMenu.DropDownItems.Insert(0, New ToolStripMenuItem(i.Name, Nothing, AddressOf DoItemClick) With {.Tag = i})
                    Next
                    RecalculateItems()
                End If
            End Sub
            ''' <summary>
            ''' Numbers every ToolStripMenuItem in the drop-down in display order, starting at 1,
            ''' and prefixes its text with that number.
            ''' </summary>
            Private Sub RecalculateItems()
                Dim mnuItem As ToolStripMenuItem
                Dim mruItem As Item, number As Integer
                For Each i As ToolStripItem In _parentMenu.DropDownItems
                    If TypeOf i Is ToolStripMenuItem Then
                        mnuItem = DirectCast(i, ToolStripMenuItem)
                        mruItem = DirectCast(mnuItem.Tag, Item)
                        number += 1
                        mnuItem.Text = number.ToString & ". " & mruItem.Name
                        ' Shortcuts are changed only when the qualifiers include Control, Shift or
                        ' Alt; otherwise existing ShortcutKeys are left as they are.
                        If _shortcutQualifiers.HasFlag(Keys.Control) OrElse _shortcutQualifiers.HasFlag(Keys.Shift) OrElse _shortcutQualifiers.HasFlag(Keys.Alt) Then
                            If number < 10 Then
                                ' Keys.D0 through Keys.D9 share the character codes of "0" to "9",
                                ' so entry 3 gets code 48 + 3 = 51, which is Keys.D3, combined
                                ' with the qualifiers.
                                mnuItem.ShortcutKeys = _shortcutQualifiers Or CType(Asc("0") + number, Keys)
                            ElseIf number = 10 Then
                                ' The tenth entry takes the 0 key, and entries from eleven onwards
                                ' get no shortcut.
                                mnuItem.ShortcutKeys = _shortcutQualifiers Or Keys.D0
                            Else
                                mnuItem.ShortcutKeys = Keys.None
                            End If
                        End If
                    End If
                Next
            End Sub
            Private disposedValue As Boolean
            ''' <summary>
            ''' Disposing empties the list, which also removes the entries from the parent menu and
            ''' detaches their click handlers.
            ''' </summary>
            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ClearItems()
                    End If
                End If
                Me.disposedValue = True
            End Sub
            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
            ''' <summary>
            ''' One recent entry: a stored file or value plus the display name shown in the menu.
            ''' </summary>
            <XmlType("VellaZa.Framework.Forms.Common.Menu.MostRecentlyUsed.Item")>
            Public Class Item
                ''' <summary>
                ''' Assigns the fields directly, bypassing the File setter, so the given name is
                ''' kept rather than derived.
                ''' </summary>
                Public Sub New(name As String, file As String)
                    _file = file
                    _name = name
                End Sub
                Public Sub New(file As String)
                    Me.File = file
                End Sub
                Public Sub New()
                End Sub
                Private _name As String = ""
                <Category("")>
                <DefaultValue("")>
                <Description("")>
                <Browsable(True)>
                <XmlAttribute>
                Public Property Name As String
                    Get
                        Return _name
                    End Get
                    Set(value As String)
                        _name = value
                    End Set
                End Property
                Private _file As String = ""
                <Category("")>
                <DefaultValue("")>
                <Description("")>
                <Browsable(True)>
                <XmlAttribute>
                Public Property File As String
                    Get
                        Return _file
                    End Get
                    Set(value As String)
                        _file = value
                        ' Name is derived from File: "C:\docs\a.txt" gives "a.txt", a
                        ' three-character value is used as its own name, any other value leaves
                        ' Name unchanged, and an empty value clears it.
                        If _file.IsNotEmpty Then
                            If _file.Contains("\") OrElse _file.Contains("/") Then
                                _name = System.IO.Path.GetFileName(_file)
                            ElseIf _file.Length = 3 Then
                                _name = _file
                            End If
                        Else
                            _name = ""
                        End If
                    End Set
                End Property
                ''' <summary>
                ''' Caller-owned data that is excluded from XML and JSON, so it is lost after a save
                ''' and load.
                ''' </summary>
                Private _tag As Object
                <Category("")>
                <DefaultValue(GetType(Object), Nothing)>
                <Description("")>
                <Browsable(True)>
                <XmlIgnore>
                <JsonIgnore>
                Public Property Tag As Object
                    Get
                        Return _tag
                    End Get
                    Set(value As Object)
                        _tag = value
                    End Set
                End Property
            End Class
            <XmlType("VellaZa.Framework.Forms.Common.Menu.MostRecentlyUsed.ItemClickEventArgs")>
            Public Class ItemClickEventArgs
                Inherits EventArgs
                Public Sub New(menuItem As ToolStripMenuItem, item As Item)
                    _menuItem = menuItem
                    _item = item
                End Sub
                Private _menuItem As ToolStripMenuItem
                Public ReadOnly Property MenuItem As ToolStripMenuItem
                    Get
                        Return _menuItem
                    End Get
                End Property
                Private _item As Item
                Public ReadOnly Property Item As Item
                    Get
                        Return _item
                    End Get
                End Property
            End Class
        End Class
    End Class
End Namespace
