' Defines shared option enums for forms and controls: which sides of a rectangle apply, where
' content is placed, whether drawing favours speed or quality, and which border style to draw.
' They are nested in one class and carry XmlType names, so XML serialization uses fixed type
' names.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Forms.Common

    <XmlType("VellaZa.Framework.Forms.Common.Structures")>
    Public Class Structures

        ''' <summary>
        ''' Flags enum whose members are single bits that combine with Or, e.g. Top Or Left = 1 + 8
        ''' = 9, and All = 1 + 2 + 4 + 8 = 15.
        ''' </summary>
        <Flags, EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.Common.Structures.Sides")>
        Public Enum Sides
            None = 0
            Top = 1
            Right = 2
            Bottom = 4
            Left = 8
            All = Top Or Right Or Bottom Or Left
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Common.Structures.ContentAlignment")>
        Public Enum ContentAlignment
            ''' <summary>
            ''' These are plain consecutive integers, not flags, and Hide is the only negative
            ''' value.
            ''' </summary>
            Hide = -1
            None = 0
            TopLeft = 1
            TopCenter = 2
            TopRight = 3
            MiddleLeft = 4
            MiddleRight = 5
            MiddleCenter = 6
            BottomLeft = 7
            BottomCenter = 8
            BottomRight = 9
            Tile = 10
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Common.Structures.GraphicalBiases")>
        Public Enum GraphicalBiases
            [Default] = 0
            Speed = 1
            Quality = 2
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.Common.Structures.Borders")>
        Public Enum Borders
            None = 0
            SingleSolid = 1
            SingleDotted = 2
            SingleDash = 3
            DoubleSolid = 4
            Single3D = 5
        End Enum

    End Class

End Namespace
