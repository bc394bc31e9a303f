Option Explicit On 
Option Strict On

Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Forms.Controls.PopupContainers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HotKeyTextBoxDropDownContainer
    Inherits BaseContainer

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerNonUserCode()> _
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
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New Container()
        chkModifier_Alt = New CheckBox()
        chkModifier_Control = New CheckBox()
        chkModifier_Shift = New CheckBox()
        chkModifier_Windows = New CheckBox()
        ToolTip = New System.Windows.Forms.ToolTip(components)
        cboKeys = New ComboBox()
        SuspendLayout()
        ' 
        ' chkModifier_Alt
        ' 
        chkModifier_Alt.AutoSize = True
        chkModifier_Alt.BackColor = Drawing.Color.Transparent
        chkModifier_Alt.FlatStyle = FlatStyle.System
        chkModifier_Alt.Location = New Drawing.Point(6, 4)
        chkModifier_Alt.Name = "chkModifier_Alt"
        chkModifier_Alt.Size = New Drawing.Size(45, 18)
        chkModifier_Alt.TabIndex = 0
        chkModifier_Alt.Text = "Alt"
        ToolTip.SetToolTip(chkModifier_Alt, "Alt Key")
        chkModifier_Alt.UseVisualStyleBackColor = False
        ' 
        ' chkModifier_Control
        ' 
        chkModifier_Control.AutoSize = True
        chkModifier_Control.BackColor = Drawing.Color.Transparent
        chkModifier_Control.FlatStyle = FlatStyle.System
        chkModifier_Control.Location = New Drawing.Point(66, 4)
        chkModifier_Control.Name = "chkModifier_Control"
        chkModifier_Control.Size = New Drawing.Size(67, 18)
        chkModifier_Control.TabIndex = 1
        chkModifier_Control.Text = "Control"
        ToolTip.SetToolTip(chkModifier_Control, "Control Key")
        chkModifier_Control.UseVisualStyleBackColor = False
        ' 
        ' chkModifier_Shift
        ' 
        chkModifier_Shift.AutoSize = True
        chkModifier_Shift.BackColor = Drawing.Color.Transparent
        chkModifier_Shift.FlatStyle = FlatStyle.System
        chkModifier_Shift.Location = New Drawing.Point(6, 24)
        chkModifier_Shift.Name = "chkModifier_Shift"
        chkModifier_Shift.Size = New Drawing.Size(54, 18)
        chkModifier_Shift.TabIndex = 2
        chkModifier_Shift.Text = "Shift"
        ToolTip.SetToolTip(chkModifier_Shift, "Shift Key")
        chkModifier_Shift.UseVisualStyleBackColor = False
        ' 
        ' chkModifier_Windows
        ' 
        chkModifier_Windows.AutoSize = True
        chkModifier_Windows.BackColor = Drawing.Color.Transparent
        chkModifier_Windows.FlatStyle = FlatStyle.System
        chkModifier_Windows.Location = New Drawing.Point(66, 24)
        chkModifier_Windows.Name = "chkModifier_Windows"
        chkModifier_Windows.Size = New Drawing.Size(75, 18)
        chkModifier_Windows.TabIndex = 3
        chkModifier_Windows.Text = "Windows"
        ToolTip.SetToolTip(chkModifier_Windows, "Windows Key")
        chkModifier_Windows.UseVisualStyleBackColor = False
        ' 
        ' cboKeys
        ' 
        cboKeys.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cboKeys.DropDownStyle = ComboBoxStyle.DropDownList
        cboKeys.FormattingEnabled = True
        cboKeys.Location = New Drawing.Point(6, 47)
        cboKeys.Name = "cboKeys"
        cboKeys.Size = New Drawing.Size(121, 21)
        cboKeys.TabIndex = 4
        ' 
        ' HotKeyTextBoxDropDownContainer
        ' 
        AutoScaleDimensions = New Drawing.SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(cboKeys)
        Controls.Add(chkModifier_Windows)
        Controls.Add(chkModifier_Shift)
        Controls.Add(chkModifier_Control)
        Controls.Add(chkModifier_Alt)
        Name = "HotKeyTextBoxDropDownContainer"
        Size = New Drawing.Size(134, 75)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents chkModifier_Alt As CheckBox
    Friend WithEvents chkModifier_Control As CheckBox
    Friend WithEvents chkModifier_Shift As CheckBox
    Friend WithEvents chkModifier_Windows As CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cboKeys As ComboBox

End Class
End Namespace
