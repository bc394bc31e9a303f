' Null-or-disposed checks for ToolStripItem, used by the other ToolStrip helpers, plus a Visible
' setter that runs on the owning ToolStrip's UI thread.
Imports System.Windows.Forms

Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.ToolStripItemExtensions")>
    Public Module ToolStripItemExtensions

        <System.Runtime.CompilerServices.Extension()>
        Public Function IsAvailable(ByVal control As ToolStripItem) As Boolean
            Return control IsNot Nothing AndAlso Not control.IsDisposed
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function IsNotAvailable(ByVal control As ToolStripItem) As Boolean
            Return control Is Nothing OrElse control.IsDisposed
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Sub VisibleAsync(ByVal item As ToolStripItem, ByVal visible As Boolean, Optional ByVal parentToolStrip As ToolStrip = Nothing)

            If IsNotAvailable(item) Then Throw New ArgumentNullException(NameOf(item), $"{NameOf(item)} is null or disposed.")
            ' ToolStripItem has no InvokeRequired of its own, so the owning ToolStrip is used for
            ' marshalling. When none is passed, it comes from GetCurrentParent, which gives
            ' Nothing for an item not currently placed on a strip.
            If parentToolStrip Is Nothing Then parentToolStrip = item.GetCurrentParent()
            If parentToolStrip Is Nothing OrElse parentToolStrip.IsDisposed() Then Throw New ArgumentNullException("item.Parent", $"Parent ToolStrip is null or disposed. Pass in the parent ToolStrip using the {NameOf(parentToolStrip)} parameter.")

            If parentToolStrip.InvokeRequired Then
                ' Invoke blocks until the UI thread has set Visible, so despite the name the
                ' caller waits for the change.
                parentToolStrip.Invoke(Sub()
                                           item.Visible = visible
                                       End Sub)
            Else
                item.Visible = visible
            End If

        End Sub

    End Module

End Namespace
