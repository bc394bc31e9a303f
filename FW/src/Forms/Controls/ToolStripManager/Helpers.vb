' Scoped changes to Graphics state, meant for Using blocks. Each constructor saves one setting,
' applies a new one, and Dispose restores the saved value. UseAntiAlias switches smoothing,
' UseClearTypeGridFit switches text hinting, and UseClipping narrows the clip to where the current
' clip meets a path or region. Nested blocks restore correctly only when disposed in reverse
' order, which nested Using blocks do.
Namespace Forms.Controls.ToolStripManager
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToolStripManager.Helpers")>
Public Class Helpers
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToolStripManager.Helpers.UseAntiAlias")>
    Public Class UseAntiAlias
        Implements IDisposable

        Private _g As Graphics
        Private _old As Drawing2D.SmoothingMode

        Public Sub New(g As Graphics)
            _g = g
            ' The old value must be read before it is overwritten, or Dispose would have nothing
            ' to restore.
            _old = _g.SmoothingMode
            _g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _g.SmoothingMode = _old
        End Sub
    End Class

    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToolStripManager.Helpers.UseClearTypeGridFit")>
    Public Class UseClearTypeGridFit
        Implements IDisposable

        Private _g As Graphics
        Private _old As Drawing.Text.TextRenderingHint

        Public Sub New(g As Graphics)
            _g = g
            _old = _g.TextRenderingHint
            _g.TextRenderingHint = (Drawing.Text.TextRenderingHint.ClearTypeGridFit)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _g.TextRenderingHint = _old
        End Sub
    End Class

    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToolStripManager.Helpers.UseClipping")>
    Public Class UseClipping
        Implements IDisposable

        Private _g As Graphics
        Private _old As Region

        Public Sub New(g As Graphics, path As Drawing2D.GraphicsPath)
            _g = g
            ' The Clip getter returns a new Region, so this object owns _old and disposes it in
            ' Dispose.
            _old = g.Clip

            ' Modify current clip area
            Dim current As Region = _old.Clone()
            ' Intersecting a clone leaves _old untouched. For example, a 100x100 clip and a 40x40
            ' circle path limit drawing to the circle.
            current.Intersect(path)
            _g.Clip = current
            ' Setting Clip copies the region, so the working copy can be released here.
            current.Dispose()
        End Sub

        Public Sub New(g As Graphics, region As Region)
            _g = g
            _old = g.Clip

            ' Modify current clip area
            Dim current As Region = _old.Clone()
            ' Same steps as the path overload, intersecting with a region instead.
            current.Intersect(region)
            _g.Clip = current
            current.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _g.Clip = _old
            ' _old is released after it is restored, so the object must not be disposed twice or
            ' reused.
            _old.Dispose()
        End Sub
    End Class

End Class
End Namespace
