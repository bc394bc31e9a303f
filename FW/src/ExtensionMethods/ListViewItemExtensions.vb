Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace ExtensionMethods

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.ExtensionMethods.ListViewItemExtensions")>
    Public Module ListViewItemExtensions

        ''' <summary>
        ''' Selects the specified <paramref name="item"/> in the <see cref="System.Windows.Forms.ListView"/> control.
        ''' </summary>
        ''' <param name="item">The <see cref="ListViewItem"/> to select and focus within the <see cref="System.Windows.Forms.ListView"/> control.</param>
        ''' <param name="doNotEnsureVisible">A <see cref="Boolean"/> value True/False indicating whether, or not the <paramref name="item"/> should be scrolled into view.</param>
        ''' <param name="clearPreselectedItems">A <see cref="Boolean"/> value True/False indicating whether, or not to clear any pre-selected items by the user.</param>
        ''' <returns>A reference to the <paramref name="item"/> selected.</returns>
        <DebuggerStepThrough()>
        <Extension()>
        Public Function [Select](ByVal item As ListViewItem, Optional ByVal doNotEnsureVisible As Boolean = False, Optional ByVal clearPreselectedItems As Boolean = True) As ListViewItem

            If item Is Nothing Then Throw New ArgumentNullException(paramName:=NameOf(item), message:=String.Format("The {0} parameter cannot be null (Nothing in Visual Basic).", NameOf(item)))

            If item.ListView.IsNotAvailable Then Throw New InvalidOperationException("Add the item to the ListView first before calling Select() upon it and ensure the ListView isn't disposed.")

            'Clear any selected items if the user wants to.
            If clearPreselectedItems AndAlso item.ListView.SelectedItems.Count > 0 Then item.ListView.SelectedItems.Clear()

            'Select and focus the item.
            item.Selected = True
            ' With clearPreselectedItems False, the item is added to the existing selection
            ' instead of replacing it.
            item.Focused = True

            ' doNotEnsureVisible is inverted: the default False scrolls the item into view.
            If Not doNotEnsureVisible Then item.EnsureVisible()

            ' Returning the item allows chained calls.
            Return item

        End Function

        ''' <summary>
        ''' Applies the<paramref name="backColor"/> to the  <see cref="ListViewItem.SubItems"/> of the <paramref name="item"/>.
        ''' </summary>
        ''' <param name="item">The <see cref="ListViewItem"/> whose <see cref="ListViewItem.SubItems"/> are to be set the <paramref name="backColor"/>.</param>
        ''' <param name="backColor">The <see cref="System.Drawing.Color"/> to apply to the <paramref name="item"/>.</param>
        <DebuggerStepThrough()>
        <Extension()>
        Public Sub SetItemBackColor(ByVal item As ListViewItem, ByVal backColor As System.Drawing.Color)

            If item Is Nothing Then Throw New ArgumentNullException(paramName:=NameOf(item), message:=String.Format("The {0} parameter cannot be null (Nothing in Visual Basic).", NameOf(item)))

            ' Index 0 is the item's own text column, so the item itself is coloured too. While
            ' UseItemStyleForSubItems is True (the default), the ListView draws every column with
            ' the first subitem's style, so only the index 0 colour shows.
            If item.SubItems.Count <> 0 Then
                For index As Integer = 0 To item.SubItems.Count - 1
                    item.SubItems.Item(index).BackColor = backColor
                Next
            End If

        End Sub

        ''' <summary>
        ''' Applies the <paramref name="foreColor"/> to the <see cref="ListViewItem.SubItems"/> of the <paramref name="item"/>.
        ''' </summary>
        ''' <param name="item">The <see cref="ListViewItem"/> whose <see cref="ListViewItem.SubItems"/> are to be set the <paramref name="foreColor"/>.</param>
        ''' <param name="foreColor">The <see cref="System.Drawing.Color"/> to apply to the <paramref name="item"/>.</param>
        <DebuggerStepThrough()>
        <Extension()>
        Public Sub SetItemForeColor(ByVal item As ListViewItem, ByVal foreColor As System.Drawing.Color)

            If item Is Nothing Then Throw New ArgumentNullException(paramName:=NameOf(item), message:=String.Format("The {0} parameter cannot be null (Nothing in Visual Basic).", NameOf(item)))

            ' The same rules as SetItemBackColor apply, including UseItemStyleForSubItems.
            If item.SubItems.Count <> 0 Then
                For index As Integer = 0 To item.SubItems.Count - 1
                    item.SubItems.Item(index).ForeColor = foreColor
                Next
            End If

        End Sub

        ''' <summary>
        ''' Applies the <paramref name="text"/> specified to the <see cref="ListViewItem.ListViewSubItemCollection"/> item found by the given <paramref name="key"/> value.
        ''' </summary>
        ''' <param name="subItemCollection">The <see cref="ListViewItem.ListViewSubItemCollection"/> to locate the particular key in.</param>
        ''' <param name="key">The key whose <paramref name="text"/> to apply should be set.</param>
        ''' <param name="text">The <paramref name="text"/> to apply to the key found by <paramref name="key"/> in the <see cref="ListViewItem.ListViewSubItemCollection"/>.</param>
        <DebuggerStepThrough()>
        <Extension()>
        Public Sub SetSubItemText(ByVal subItemCollection As ListViewItem.ListViewSubItemCollection, ByVal key As String, Optional ByVal text As String = "")

            If subItemCollection Is Nothing Then Throw New ArgumentNullException(paramName:=NameOf(subItemCollection), message:=String.Format("{0} cannot be null (Nothing in Visual Basic).", NameOf(subItemCollection)))

            ' Keys match subitem Name values. A missing key or an empty collection leaves
            ' everything unchanged without error.
            If subItemCollection.Count <> 0 AndAlso subItemCollection.ContainsKey(key) Then
                ' Normalising Nothing to "" lets an empty subitem compare equal, so the assignment
                ' is skipped.
                If text Is Nothing Then text = ""
                If subItemCollection.Item(key).Text <> text Then subItemCollection.Item(key).Text = text
            End If

        End Sub

        ''' <summary>
        ''' Delegate ensuring the safe call to the <see cref="ListView"/> control from a non-UI thread if necessary.
        ''' </summary>
        ''' <param name="listViewItem">The <see cref="ListViewItem"/> in the <see cref="ListView"/> to make visible.</param>
        Private Delegate Sub EnsureVisibleAsyncDelegate(ByVal listViewItem As ListViewItem)

        ''' <summary>
        ''' Scrolls the <see cref="ListView"/> if necessary, so the specified <paramref name="listViewItem"/> is visible within the control's display area.
        ''' </summary>
        ''' <param name="listViewItem">The <see cref="ListViewItem"/> in the <see cref="ListView"/> to make visible.</param>
        <Runtime.CompilerServices.Extension()>
        Public Sub EnsureVisibleAsync(ByVal listViewItem As ListViewItem)

            If listViewItem.ListView.IsNotAvailable Then Throw New InvalidOperationException("The ListViewItem hasn't been added to a ListView's Items collection.")

            ' Off the UI thread, the same method is posted back through BeginInvoke. On that
            ' second pass InvokeRequired is False, so EnsureVisible is called directly.
            If listViewItem.ListView.InvokeRequired Then
                ' A concrete delegate type is needed because BeginInvoke takes a Delegate and
                ' AddressOf has no type of its own to convert to.
                Dim d As New EnsureVisibleAsyncDelegate(AddressOf EnsureVisibleAsync)
                ' BeginInvoke returns without waiting, so the scroll happens later. Any exception
                ' from it surfaces on the UI thread, not to this caller.
                listViewItem.ListView.BeginInvoke(d, New Object() {listViewItem})
            Else
                listViewItem.EnsureVisible()
            End If

        End Sub

        ''' <summary>
        ''' Delegate ensuring the safe call to the <see cref="ListView"/> control from a non-UI thread if necessary.
        ''' </summary>
        ''' <param name="listViewItem">The <see cref="ListViewItem"/> in the <see cref="ListView"/> to apply <paramref name="text"/> to.</param>
        ''' <param name="text">The <paramref name="text"/> to apply to the <see cref="ListViewItem"/>.</param>
        Private Delegate Sub TextAsyncDelegate(ByVal listViewItem As ListViewItem, ByVal text As String)

        ''' <summary>
        ''' Sets the text of the specified <paramref name="listViewItem"/>, marshalling the call to the UI thread if necessary.
        ''' </summary>
        ''' <param name="listViewItem">The <see cref="ListViewItem"/> in the <see cref="ListView"/> to apply <paramref name="text"/> to.</param>
        ''' <param name="text">The <paramref name="text"/> to apply to the <see cref="ListViewItem"/>.</param>
        <Runtime.CompilerServices.Extension()>
        Public Sub TextAsync(ByVal listViewItem As ListViewItem, ByVal text As String)

            If listViewItem.ListView.IsNotAvailable Then Throw New InvalidOperationException("The ListViewItem hasn't been added to a ListView's Items collection.")

            ' This uses the same marshalling pattern as EnsureVisibleAsync. The text reference is
            ' captured in the argument array at call time.
            If listViewItem.ListView.InvokeRequired Then
                Dim d As New TextAsyncDelegate(AddressOf TextAsync)
                ' Queued calls run in posting order on the UI thread, so the last TextAsync call
                ' made from one thread sets the final text.
                listViewItem.ListView.BeginInvoke(d, New Object() {listViewItem, text})
            Else
                listViewItem.Text = text
            End If

        End Sub

    End Module

End Namespace
