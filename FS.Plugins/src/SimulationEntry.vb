' Wraps an Item in a WinForms tree node so a simulated result can appear in a TreeView. Files
' keeps child entries in its own list, apart from the node's Nodes collection.
Imports System.Diagnostics

<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.SimulationEntry")>
<System.Diagnostics.DebuggerDisplay("{Me.Item.NewFile.DestinationPathAndFileName}")>
Public Class SimulationEntry
    Inherits System.Windows.Forms.TreeNode

#Region "Properties"

    Private _item As Item

    Public Property Item() As Item
        Get
            Return _item
        End Get
        Protected Friend Set(ByVal value As Item)
            _item = value
        End Set
    End Property

    Public Files As New List(Of SimulationEntry)

#End Region

#Region "Constructors"

    Public Sub New(item As Item)
        Me.Item = item
    End Sub

    Sub New()
    End Sub

#End Region

End Class
