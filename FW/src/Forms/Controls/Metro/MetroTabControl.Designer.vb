Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles

Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MetroTabControl
    Inherits TabControl

    Private WithEvents tmrAnimateTab As Timer
    Friend WithEvents Subscription As MetroBackend.Subscription

    'Control overrides dispose to clean up the component list.
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        SuspendLayout()
        ' 
        ' MetroTabControl
        ' 
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, 0)
        Size = New Size(382, 264)
        ResumeLayout(False)
    End Sub

End Class
End Namespace
