' Theme descriptor for the Windows Forms Label; its Apply adds nothing beyond the base copy of
' colors and background.
Imports System.Windows.Forms
Imports FW.AppFramework.Theming.BaseControls
Imports System.Drawing
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms
    <Serializable>
    <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.WinForms.Label")>
    Public Class Label
        Inherits BaseControl


        Public Sub New()
            MyBase.New(GetType(System.Windows.Forms.Label), My.Resources._16_VSToolBox2017_Label)
            Me._origin = OriginFlag.WinForms

            ' Both values equal the base defaults, so the ShouldSerialize methods return False and
            ' neither color is written unless it is changed later.
            Me.BackColor = SystemColors.Control
            Me.ForeColor = SystemColors.ControlText
        End Sub

        Public Overrides Sub Apply(control As Object)
            MyBase.Apply(control)

            Dim axLabel As System.Windows.Forms.Label = CType(control, System.Windows.Forms.Label)
        End Sub
    End Class
End Namespace
