Imports System.ComponentModel

Namespace Forms.Controls.ToastControls

    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToastControls.PlainToastControl")>
    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    <ToolboxItem(False)>
    Partial Public Class PlainToastControl
        Inherits ToastBaseControl

        Private components As System.ComponentModel.IContainer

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
        <DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.picImage = New System.Windows.Forms.PictureBox()
            Me.labTitle = New System.Windows.Forms.Label()
            Me.labText = New System.Windows.Forms.Label()
            CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'picImage
            '
            Me.picImage.BackColor = System.Drawing.Color.Transparent
            Me.picImage.Location = New System.Drawing.Point(5, 8)
            Me.picImage.Name = "picImage"
            Me.picImage.Size = New System.Drawing.Size(32, 32)
            Me.picImage.TabIndex = 0
            Me.picImage.TabStop = False
            '
            'labTitle
            '
            Me.labTitle.AutoSize = True
            Me.labTitle.BackColor = System.Drawing.Color.Transparent
            Me.labTitle.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labTitle.Location = New System.Drawing.Point(43, 6)
            Me.labTitle.Name = "labTitle"
            Me.labTitle.Size = New System.Drawing.Size(29, 13)
            Me.labTitle.TabIndex = 1
            Me.labTitle.Text = "Title"
            '
            'labText
            '
            Me.labText.BackColor = System.Drawing.Color.Transparent
            Me.labText.Location = New System.Drawing.Point(43, 20)
            Me.labText.Name = "labText"
            Me.labText.Size = New System.Drawing.Size(220, 28)
            Me.labText.TabIndex = 2
            Me.labText.Text = "Body"
            '
            'PlainToastControl
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.Color.White
            Me.Controls.Add(Me.labText)
            Me.Controls.Add(Me.labTitle)
            Me.Controls.Add(Me.picImage)
            Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Name = "PlainToastControl"
            Me.Size = New System.Drawing.Size(266, 56)
            CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents picImage As PictureBox
        Friend WithEvents labTitle As Label
        Friend WithEvents labText As Label

    End Class
End Namespace
