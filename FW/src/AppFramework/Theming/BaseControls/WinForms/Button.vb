' Theme descriptor for the Windows Forms Button: it registers the control type and toolbox image
' and marks the origin as WinForms.
Imports System.Windows.Forms
Imports FW.AppFramework.Theming.BaseControls
Imports System.Drawing
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms
    <Serializable>
    <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.WinForms.Button")>
    Public Class Button
        Inherits BaseButtonControl


        Public Sub New()
            MyBase.New(GetType(System.Windows.Forms.Button), My.Resources._16_VSToolBox2017_Button)
            Me._origin = OriginFlag.WinForms

            ' Transparent differs from the base default SystemColors.Control, so
            ' ShouldSerializeBackColor returns True and the color is persisted.
            Me.BackColor = Color.Transparent
            Me.ForeColor = SystemColors.ControlText
        End Sub

        Public Overrides Sub Apply(control As Object)
            MyBase.Apply(control)

            Dim axButton As System.Windows.Forms.Button = CType(control, System.Windows.Forms.Button)

        End Sub
    End Class
End Namespace
