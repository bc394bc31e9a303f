' Runs Utility.Image.SetBrightness over the images of a ToolStrip's buttons and their menus,
' replacing each image with the adjusted result. Plain buttons are adjusted alone. Split buttons
' also get their first-level menu items, and drop-down buttons get first- and second-level menu
' items. Other item types, such as labels or separators, and any deeper menu levels keep their
' images.
Option Explicit On
Option Strict On

Imports System.Runtime.CompilerServices
Imports System.Security
Imports System.Windows.Forms

Namespace ExtensionMethods

    Public Module ToolStripExtensions

        <Extension()>
        Public Sub SetupMetroImageContrast(ByVal toolStrip As ToolStrip,
                                           Optional ByVal contrast As Single = 0.5F,
                                           Optional ByVal brightness As Single = 0.0F)

            ' Items are typed as Object and sorted by TypeOf tests. A ToolStripMenuItem placed
            ' directly on the strip matches none of the branches and is left as is.
            For Each item As Object In toolStrip.Items

                If TypeOf item Is ToolStripButton Then

                    Dim toolStripButton = DirectCast(item, ToolStripButton)
                    ' There is no null check here, so items without an image still pass Nothing to
                    ' SetBrightness.
                    toolStripButton.Image = Utility.Image.SetBrightness(toolStripButton.Image, contrast, brightness)

                ElseIf TypeOf item Is ToolStripSplitButton Then

                    Dim toolStripButton = DirectCast(item, ToolStripSplitButton)
                    toolStripButton.Image = Utility.Image.SetBrightness(toolStripButton.Image, contrast, brightness)

                    ' Only one menu level is visited for split buttons, so submenus of these items
                    ' keep their images.
                    For Each dropDownItem As Object In toolStripButton.DropDownItems

                        If TypeOf dropDownItem Is ToolStripMenuItem Then

                            Dim menuItem = DirectCast(dropDownItem, ToolStripMenuItem)
                            menuItem.Image = Utility.Image.SetBrightness(menuItem.Image, contrast, brightness)

                        End If

                    Next

                ElseIf TypeOf item Is ToolStripDropDownButton Then

                    Dim toolStripButton = DirectCast(item, ToolStripDropDownButton)
                    toolStripButton.Image = Utility.Image.SetBrightness(toolStripButton.Image, contrast, brightness)

                    For Each dropDownItem As Object In toolStripButton.DropDownItems

                        If TypeOf dropDownItem Is ToolStripMenuItem Then

                            Dim menuItem = DirectCast(dropDownItem, ToolStripMenuItem)
                            menuItem.Image = Utility.Image.SetBrightness(menuItem.Image, contrast, brightness)

                            ' Drop-down buttons are handled one level deeper than split buttons.
                            If menuItem.HasDropDownItems Then

                                For Each subMenuItem As Object In menuItem.DropDownItems
                                    ' Separators and other non-menu entries of a nested submenu
                                    ' are skipped by the type test.
                                    If TypeOf subMenuItem Is ToolStripMenuItem Then
                                        Dim nestedMenuItem = DirectCast(subMenuItem, ToolStripMenuItem)
                                        nestedMenuItem.Image = Utility.Image.SetBrightness(nestedMenuItem.Image, contrast, brightness)
                                    End If
                                Next

                            End If

                        End If

                    Next

                End If

            Next

        End Sub

    End Module

End Namespace
