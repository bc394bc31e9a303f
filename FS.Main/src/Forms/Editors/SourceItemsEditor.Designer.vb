Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SourceItemsEditor
    Inherits FS.Main.Forms.Editors.BaseEditor

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ComboBoxEx1 = New FW.Forms.Controls.ComboBoxEx()
        Me.SuspendLayout()
        '
        'ComboBoxEx1
        '
        Me.ComboBoxEx1.BackColor = System.Drawing.Color.White
        Me.ComboBoxEx1.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Metro
        Me.ComboBoxEx1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxEx1.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.ComboBoxEx1.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.ComboBoxEx1.DropDownHeight = 300
        Me.ComboBoxEx1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEx1.FormattingEnabled = True
        Me.ComboBoxEx1.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.ComboBoxEx1.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Normal
        Me.ComboBoxEx1.IntegralHeight = False
        Me.ComboBoxEx1.Location = New System.Drawing.Point(44, 32)
        Me.ComboBoxEx1.Name = "ComboBoxEx1"
        Me.ComboBoxEx1.Size = New System.Drawing.Size(231, 24)
        Me.ComboBoxEx1.TabIndex = 0
        '
        'SourceItemsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ComboBoxEx1)
        Me.Name = "SourceItemsEditor"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ComboBoxEx1 As FW.Forms.Controls.ComboBoxEx
End Class
End Namespace
