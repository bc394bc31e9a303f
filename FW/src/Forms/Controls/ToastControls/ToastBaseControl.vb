Imports System.ComponentModel

Namespace Forms.Controls.ToastControls

    ''' <summary>
    ''' Base of the controls shown inside a <see cref="ToastForm"/>. The form takes its size from the
    ''' control, and a click anywhere on it closes the toast.
    ''' </summary>
    <ToolboxItem(False)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToastControls.ToastBaseControl")>
    Public Class ToastBaseControl
        Inherits UserControl

        ''' <summary>
        ''' Raised when the user clicks the toast or one of its child controls.
        ''' </summary>
        Public Event ToastClicked(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            AddHandler e.Control.Click, AddressOf Child_Click
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            RemoveHandler e.Control.Click, AddressOf Child_Click
        End Sub

        Private Sub Child_Click(sender As Object, e As EventArgs)
            RaiseEvent ToastClicked(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ToastClicked(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
