' Draws a circle outline onto a caller-supplied Graphics by fitting an ellipse into a square box.
Imports System.Xml.Serialization
Imports System.Drawing

Namespace Utility
''' <summary>
''' Provides utility functions to draw shapes easily.
''' </summary>
<XmlType("Utility.Shapes")> NotInheritable Public Class Shapes
    Public Shared Sub DrawCircle(graphics As Graphics, color As System.Drawing.Color, x As Integer, y As Integer, radius As Integer)
        If graphics Is Nothing Then Throw New ArgumentNullException("graphics", "graphics is null (Nothing in Visual Basic).")

        ' (x, y) is the box's top-left corner, not the centre: radius 10 at (5, 5) spans 5 to 25
        ' on both axes.
        Dim rectangle As Rectangle = 
            New Rectangle With {.X = x, .Y = y, .Width = radius * 2, .Height = radius * 2}

        Dim pen As New Pen(color)
        graphics.DrawEllipse(pen, rectangle)
        pen.Dispose()
    End Sub
End Class
End Namespace
