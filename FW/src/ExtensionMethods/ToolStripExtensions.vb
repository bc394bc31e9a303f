' Rewrites the images of a ToolStrip's buttons through Utility.Image.SetBrightness, using one
' contrast and brightness pair throughout. Plain buttons change only their own image. Split
' buttons also change their direct menu-item children, and drop-down buttons go one level further,
' to the children of those menu items. Unmatched item types, and drop-down entries that are not
' ToolStripMenuItem, are left as they are.
Imports System.Windows.Forms

Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.ToolStripExtensions")>
    Public Module ToolStripExtensions

        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetupMetroImageContrast(ByVal toolStrip As ToolStrip, Optional ByVal contrast As Single = 0.5, Optional ByVal brightness As Single = 0)

            ' A null strip and a disposed strip are both reported as ArgumentNullException.
            If ControlExtensions.IsNotAvailable(toolStrip) Then Throw New ArgumentNullException(NameOf(toolStrip), "The toolstrip is either null (Nothing in Visual Basic) or disposed.")

            ' toolstripItem is untyped here, so each branch tests the runtime type before casting.
            For Each toolstripItem In toolStrip.Items

                If TypeOf toolstripItem Is ToolStripButton Then
                    Dim btn As ToolStripButton = DirectCast(toolstripItem, ToolStripButton)
                    ' The result replaces the item's image, so calling this method again works
                    ' from the already adjusted image.
                    btn.Image = Utility.Image.SetBrightness(btn.Image, contrast, brightness)

                ElseIf TypeOf toolstripItem Is ToolStripSplitButton Then

                    Dim ssBtn As ToolStripSplitButton = DirectCast(toolstripItem, ToolStripSplitButton)
                    ssBtn.Image = Utility.Image.SetBrightness(ssBtn.Image, contrast, brightness)

                    For Each t In ssBtn.DropDownItems
                        Dim tsmi As ToolStripMenuItem = TryCast(t, ToolStripMenuItem)
                        If tsmi IsNot Nothing Then
                            tsmi.Image = Utility.Image.SetBrightness(tsmi.Image, contrast, brightness)
                        End If
                    Next

                ElseIf TypeOf toolstripItem Is ToolStripDropDownButton Then

                    Dim ddButton As ToolStripDropDownButton = DirectCast(toolstripItem, ToolStripDropDownButton)
                    ddButton.Image = Utility.Image.SetBrightness(ddButton.Image, contrast, brightness)
                    For Each t In ddButton.DropDownItems
                        Dim tsmi As ToolStripMenuItem = TryCast(t, ToolStripMenuItem)
                        If tsmi IsNot Nothing Then
                            tsmi.Image = Utility.Image.SetBrightness(tsmi.Image, contrast, brightness)
                            ' Only this depth is reached: grandchildren of the drop-down's menu
                            ' items are changed, but their own sub-menus are not.
                            If tsmi.HasDropDownItems Then
                                For Each child In tsmi.DropDownItems
                                    Dim subItem As ToolStripMenuItem = TryCast(child, ToolStripMenuItem)
                                    If subItem IsNot Nothing Then subItem.Image = Utility.Image.SetBrightness(subItem.Image, contrast, brightness)
                                Next
                            End If
                        End If
                    Next
                End If
            Next
        End Sub


    End Module

End Namespace
