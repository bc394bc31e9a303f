Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace ExtensionMethods

  ''' <summary>
  ''' The <see cref="ContextMenuStripExtensions"/> module contains extension methods for the <see cref="ContextMenuStrip"/> class.
  ''' </summary>
  ''' <remarks></remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.ExtensionMethods.ContextMenuStripExtensions")>
  Public Module ContextMenuStripExtensions

#Region " Methods "

    ''' <summary>
    ''' (Extension) Sets the optimal image contrast for the specified <see cref="ContextMenuStrip"/>
    ''' so that it retains its original appearance when the system theme or color scheme changes.
    ''' </summary>
    ''' <param name="menu">The <see cref="ContextMenuStrip"/> control.</param>
    ''' <param name="contrast">The contrast percentage value ranging from "-1.0F" to "+1.0F"
    ''' inclusive of which "-1.0F" indicates minimum contrast, "0" indicates no change, and "+1.0F" indicates maximum contrast.</param>
    ''' <param name="brightness">The brightness percentage value ranging from "-1.0F" to "+1.0F"
    ''' inclusive of which "-1.0F" indicates minimum brightness, "0" indicates no change, and "+1.0F" indicates maximum brightness.</param>
    ''' <remarks></remarks>
    <Extension>
    Public Sub SetupMetroImageContrast(menu As ContextMenuStrip, Optional contrast As Single = 0.5F, Optional brightness As Single = 0.0F)
      ' This throws InvalidOperationException, not ArgumentNullException, for a Nothing or
      ' disposed menu.
      If menu.IsNotAvailable Then
        Throw New InvalidOperationException(String.Format("{0} is null (Nothing in Visual Basic) or is disposed.", NameOf(menu)))
      End If

      ' itemCount holds the last index, so the For loop below, which includes its upper bound,
      ' covers every item. An empty menu runs zero iterations.
      Dim itemCount As Integer = menu.Items.Count - 1
      Dim menuItem As ToolStripItem
      For i As Integer = 0 To itemCount
        menuItem = menu.Items.Item(i)
        ' Separators and other non-menu items are skipped.
        If TypeOf menuItem IsNot ToolStripMenuItem Then Continue For
        ' The item's Image is replaced with the adjusted one. Calling the method again adjusts the
        ' already adjusted image a second time.
        DirectCast(menuItem, ToolStripMenuItem).Image = Utility.Image.SetBrightness(DirectCast(menuItem, ToolStripMenuItem).Image, contrast, brightness)
        ' Only one level of submenus is processed. Items nested deeper keep their images.
        If DirectCast(menuItem, ToolStripMenuItem).DropDownItems.Count > 0 Then
          For Each subMenuItem As Object In DirectCast(menuItem, ToolStripMenuItem).DropDownItems
            If TypeOf subMenuItem IsNot ToolStripMenuItem Then Continue For
            DirectCast(subMenuItem, ToolStripMenuItem).Image = Utility.Image.SetBrightness(DirectCast(subMenuItem, ToolStripMenuItem).Image, contrast, brightness)
          Next
        End If
      Next
    End Sub

#End Region

  End Module
End Namespace
