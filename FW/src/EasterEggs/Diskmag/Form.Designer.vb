Namespace EasterEggs.Diskmag
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.panelMenu = New System.Windows.Forms.Panel()
        Me.labQuit = New System.Windows.Forms.Label()
        Me.labUpdate = New System.Windows.Forms.Label()
        Me.labIndex = New System.Windows.Forms.Label()
        Me.panelContent = New System.Windows.Forms.Panel()
        Me.panelMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMenu
        '
        Me.panelMenu.BackColor = System.Drawing.Color.Transparent
        Me.panelMenu.Controls.Add(Me.labQuit)
        Me.panelMenu.Controls.Add(Me.labUpdate)
        Me.panelMenu.Controls.Add(Me.labIndex)
        Me.panelMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelMenu.Location = New System.Drawing.Point(0, 0)
        Me.panelMenu.Name = "panelMenu"
        Me.panelMenu.Padding = New System.Windows.Forms.Padding(12, 6, 12, 6)
        Me.panelMenu.Size = New System.Drawing.Size(800, 60)
        Me.panelMenu.TabIndex = 0
        '
        'labQuit
        '
        Me.labQuit.AutoSize = True
        Me.labQuit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labQuit.Dock = System.Windows.Forms.DockStyle.Right
        Me.labQuit.Name = "labQuit"
        Me.labQuit.TabIndex = 2
        Me.labQuit.Text = "Quit"
        '
        'labUpdate
        '
        Me.labUpdate.AutoSize = True
        Me.labUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labUpdate.Dock = System.Windows.Forms.DockStyle.Left
        Me.labUpdate.Name = "labUpdate"
        Me.labUpdate.Padding = New System.Windows.Forms.Padding(0, 0, 24, 0)
        Me.labUpdate.TabIndex = 1
        Me.labUpdate.Text = "Update"
        '
        'labIndex
        '
        Me.labIndex.AutoSize = True
        Me.labIndex.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labIndex.Dock = System.Windows.Forms.DockStyle.Left
        Me.labIndex.Name = "labIndex"
        Me.labIndex.Padding = New System.Windows.Forms.Padding(0, 0, 24, 0)
        Me.labIndex.TabIndex = 0
        Me.labIndex.Text = "Index"
        '
        'panelContent
        '
        Me.panelContent.AutoScroll = True
        Me.panelContent.BackColor = System.Drawing.Color.Transparent
        Me.panelContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelContent.Location = New System.Drawing.Point(0, 60)
        Me.panelContent.Name = "panelContent"
        Me.panelContent.Padding = New System.Windows.Forms.Padding(24, 12, 24, 12)
        Me.panelContent.Size = New System.Drawing.Size(800, 540)
        Me.panelContent.TabIndex = 1
        '
        'Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.panelContent)
        Me.Controls.Add(Me.panelMenu)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(480, 360)
        Me.Name = "Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Diskmag"
        Me.panelMenu.ResumeLayout(False)
        Me.panelMenu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelMenu As System.Windows.Forms.Panel
    Friend WithEvents labIndex As System.Windows.Forms.Label
    Friend WithEvents labUpdate As System.Windows.Forms.Label
    Friend WithEvents labQuit As System.Windows.Forms.Label
    Friend WithEvents panelContent As System.Windows.Forms.Panel
End Class
End Namespace
