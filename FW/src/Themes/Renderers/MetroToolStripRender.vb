Namespace Themes.Renderers
    ''' <summary>
    ''' Tool strip renderer that draws with a <see cref="MetroColorTable"/> built from a theme.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Themes.Renderers.MetroToolStripRender")>
    Public Class MetroToolStripRender
        Inherits ToolStripProfessionalRenderer

        ''' <summary>
        ''' The table takes the theme's colours now; <see cref="UpdateColors"/> takes them again.
        ''' </summary>
        Public Sub New(ByVal theme As BaseTheme, ByVal roundedEdges As Boolean)
            MyBase.New(New MetroColorTable(theme))
            Me.RoundedEdges = roundedEdges
        End Sub

        Private ReadOnly Property MetroColorTable As MetroColorTable
            Get
                Return CType(ColorTable, MetroColorTable)
            End Get
        End Property

        Public Sub UpdateColors()
            MetroColorTable.UpdateColors()
        End Sub

    End Class
End Namespace
