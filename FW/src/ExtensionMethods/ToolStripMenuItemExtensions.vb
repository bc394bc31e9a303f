' Enables or checks the drop-down items of a ToolStripMenuItem. EnableChildren walks the whole
' sub-menu tree. Both CheckmarkChildren overloads look only at direct children, skip any in the
' ignore set, and return the items whose Checked state they actually changed. The two overloads
' differ only in how the ignore set is passed: a ParamArray or an optional List.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.ToolStripMenuItemExtensions")>
    Public Module ToolStripMenuItemExtensions

        <Extension>
        Public Sub EnableChildren(ByVal toolStripMenuItem As ToolStripMenuItem, ByVal enable As Boolean)

            ' Unlike the other methods here, a null or disposed item is ignored silently instead
            ' of throwing.
            If ToolStripItemExtensions.IsNotAvailable(toolStripMenuItem) OrElse toolStripMenuItem.DropDownItems.Count = 0 Then Exit Sub

            For Each t As Object In toolStripMenuItem.DropDownItems
                Dim tsmi As ToolStripItem = DirectCast(t, ToolStripItem)
                ' Separators and other non-menu entries fail this type test and are left
                ' untouched.
                If TypeOf tsmi Is ToolStripMenuItem Then
                    ' Only leaf menu items are enabled or disabled. An item with its own sub-items
                    ' is recursed into but keeps its own Enabled value, so its children can change
                    ' while it stays as it was.
                    If DirectCast(tsmi, ToolStripMenuItem).DropDownItems.Count > 0 Then
                        EnableChildren(DirectCast(tsmi, ToolStripMenuItem), enable)
                    Else
                        tsmi.Enabled = enable
                    End If
                End If
            Next
        End Sub

        <Extension()>
        Public Function CheckmarkChildren(ByVal toolStripMenuItem As ToolStripMenuItem, ByVal [checked] As Boolean, ByVal ParamArray ignoreItems() As ToolStripMenuItem) As List(Of ToolStripMenuItem)

            If ToolStripItemExtensions.IsNotAvailable(toolStripMenuItem) Then Throw New ArgumentNullException(NameOf(toolStripMenuItem), $"{NameOf(toolStripMenuItem)} is null (Nothing in Visual Basic) or disposed.")
            ' With no children the result is Nothing, not an empty list, so callers must check for
            ' it.
            If toolStripMenuItem.DropDownItems.Count = 0 Then Return Nothing

            Dim _list As New List(Of ToolStripMenuItem)(toolStripMenuItem.DropDownItems.Count)

            For Each t As Object In toolStripMenuItem.DropDownItems

                Dim tsi As ToolStripItem = DirectCast(t, ToolStripItem)

                If TypeOf tsi Is ToolStripMenuItem Then

                    Dim ignoreItem As Boolean
                    ' Matching is by reference, so only the very instances in ignoreItems are
                    ' skipped.
                    For Each ti As ToolStripMenuItem In ignoreItems
                        If tsi Is ti Then
                            ignoreItem = True
                            Exit For
                        End If
                    Next

                    If ignoreItem Then
                        ' This is reset by hand because a variable declared without an initializer
                        ' inside a loop body keeps its value across iterations in Visual Basic.
                        ignoreItem = False
                    Else

                        Dim tsmi As ToolStripMenuItem = DirectCast(tsi, ToolStripMenuItem)
                        ' Items already in the requested state are neither touched nor reported;
                        ' for example, three children with one already checked and checked True
                        ' give a list of two.
                        If tsmi.Checked <> [checked] Then

                            tsmi.Checked = [checked]
                            _list.Add(tsmi)

                        End If
                    End If
                End If
            Next

            Return _list

        End Function

        <Extension>
        Public Function CheckmarkChildren(ByVal toolStripMenuItem As ToolStripMenuItem, ByVal [checked] As Boolean, Optional ByVal ignoreItems As List(Of ToolStripMenuItem) = Nothing) As List(Of ToolStripMenuItem)

            If ToolStripItemExtensions.IsNotAvailable(toolStripMenuItem) Then Throw New ArgumentNullException(NameOf(toolStripMenuItem), $"{NameOf(toolStripMenuItem)} is null (Nothing in Visual Basic) or disposed.")
            If toolStripMenuItem.DropDownItems.Count = 0 Then Return Nothing

            Dim _list As New List(Of ToolStripMenuItem)(toolStripMenuItem.DropDownItems.Count)

            For Each t As Object In toolStripMenuItem.DropDownItems

                Dim tsi As ToolStripItem = DirectCast(t, ToolStripItem)

                If TypeOf tsi Is ToolStripMenuItem Then

                    Dim ignoreItem As Boolean
                    ' A Nothing ignore list means no item is skipped.
                    If ignoreItems IsNot Nothing Then
                        For Each ti As ToolStripMenuItem In ignoreItems
                            If tsi Is ti Then
                                ignoreItem = True
                                Exit For
                            End If
                        Next
                    End If

                    If ignoreItem Then
                        ignoreItem = False
                    Else

                        Dim tsmi As ToolStripMenuItem = DirectCast(tsi, ToolStripMenuItem)
                        If tsmi.Checked <> [checked] Then
                            tsmi.Checked = [checked]
                            _list.Add(tsmi)
                        End If
                    End If
                End If
            Next

            Return _list

        End Function

    End Module

End Namespace
