Namespace Forms.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ItemGrid
    Inherits Panel

#Region "Designer"

    '''<summary>
    '''Required designer variable.
    '''</summary>
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'ItemGrid
        '
        Me.Name = "ItemGrid"
        Me.Size = New System.Drawing.Size(289, 335)
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "Destructor - required by the Windows.Forms Form Designer"
    '''<summary>
    ''' Dispose of the component object(s) used by this item.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (Me.backBuffer Is Nothing) Then
                    backBuffer.Dispose()
                End If
                If _gridColorPen IsNot Nothing AndAlso _gridColorPen IsNot SystemPens.ScrollBar Then
                    _gridColorPen.Dispose()
                End If
                If (Me._highlightBrush IsNot Nothing) Then
                    Me._highlightBrush.Dispose()
                End If

                If components IsNot Nothing Then components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

End Class
End Namespace
