Namespace Forms.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ItemList
    Inherits UserControl

    '''<summary>
    ''' Required designer variable.
    '''</summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ItemList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ItemList"
        Me.ResumeLayout(False)

    End Sub

#Region "Destructor - required by the Windows.Forms Form Designer"
    '''<summary>
    ''' Dispose of the component object(s) used by this item.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                If (Me._highlightBrush IsNot Nothing) Then
                    Me._highlightBrush.Dispose()
                End If
                If (Me._highlightPen IsNot Nothing) Then
                    Me._highlightPen.Dispose()
                End If
                If (Me._highlightOutlinePen IsNot Nothing) Then
                    Me._highlightOutlinePen.Dispose()
                End If
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

End Class
End Namespace
