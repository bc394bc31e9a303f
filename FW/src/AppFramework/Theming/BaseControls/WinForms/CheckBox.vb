' Theme descriptor for the Windows Forms CheckBox, registering its type and toolbox image with a
' WinForms origin.
Imports System.Windows.Forms
Imports FW.AppFramework.Theming.BaseControls
Imports System.Drawing
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms
    <Serializable>
    <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.WinForms.CheckBox")>
    Public Class CheckBox
        Inherits BaseButtonControl

        Public Sub New()
            MyBase.New(GetType(System.Windows.Forms.CheckBox), My.Resources._16_VSToolBox2017_CheckBox)
            Me._origin = OriginFlag.WinForms

            ' Because this is not SystemColors.Control, the transparent background counts as
            ' non-default and is written when the theme is serialized.
            Me.BackColor = Color.Transparent
            Me.ForeColor = SystemColors.ControlText
        End Sub

        Public Overrides Sub Apply(control As Object)
            MyBase.Apply(control)

            Dim axCheckBox As System.Windows.Forms.CheckBox = CType(control, System.Windows.Forms.CheckBox)

        End Sub
    End Class
End Namespace
