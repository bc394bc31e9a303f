Option Explicit On 
Option Strict On

Imports System.ComponentModel

Namespace Forms.Controls.PopupContainers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyValueContainer
    Inherits BaseContainer

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerNonUserCode> _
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
    <DebuggerStepThrough> _
    Private Sub InitializeComponent()
        lvwItems = New ListView()
        lvwItems_Code = New Windows.Forms.ColumnHeader()
        lvwItems_Description = New Windows.Forms.ColumnHeader()
        SuspendLayout()
        ' 
        ' lvwItems
        ' 
        lvwItems.AlternateLineColor = Drawing.Color.Empty
        lvwItems.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lvwItems.Columns.AddRange(New Windows.Forms.ColumnHeader() {lvwItems_Code, lvwItems_Description})
        lvwItems.FullRowSelect = True
        lvwItems.HeaderStyle = ColumnHeaderStyle.None
        lvwItems.HideSelection = False
        lvwItems.Location = New Drawing.Point(3, 3)
        lvwItems.MultiSelect = False
        lvwItems.Name = "lvwItems"
        lvwItems.ShowItemToolTips = True
        lvwItems.Size = New Drawing.Size(405, 246)
        lvwItems.TabIndex = 1
        lvwItems.UseCompatibleStateImageBehavior = False
        lvwItems.View = View.Details
        ' 
        ' lvwItems_Code
        ' 
        lvwItems_Code.Text = "Item"
        lvwItems_Code.Width = 148
        ' 
        ' lvwItems_Description
        ' 
        lvwItems_Description.Text = "Description"
        lvwItems_Description.Width = 236
        ' 
        ' KeyValueContainer
        ' 
        AutoScaleDimensions = New Drawing.SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(lvwItems)
        Name = "KeyValueContainer"
        Size = New Drawing.Size(411, 252)
        ResumeLayout(False)
    End Sub

    Friend WithEvents lvwItems As ListView
    Friend WithEvents lvwItems_Code As Windows.Forms.ColumnHeader
    Friend WithEvents lvwItems_Description As Windows.Forms.ColumnHeader
End Class
End Namespace
