Imports System.Windows.Forms
Imports FW.AppFramework.Theming.BaseControls
Imports System.Drawing
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms
    <Serializable>
    <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.WinForms.RadioButton")>
    Public Class RadioButton
        Inherits BaseButtonControl

        Public Sub New()
            ' RadioButton derives from BaseButtonControl, not BaseControl, and hands it the
            ' WinForms RadioButton type it themes.
            MyBase.New(GetType(System.Windows.Forms.RadioButton), My.Resources._16_VSToolBox2017_RadioButton)
            Me._origin = OriginFlag.WinForms

            ' A transparent background lets the parent's background show behind the radio button,
            ' which WinForms permits for this control.
            Me.BackColor = Color.Transparent
            Me.ForeColor = SystemColors.ControlText
        End Sub

        ''' <summary>
        ''' Only the base colours and background image apply, because RadioButton adds no
        ''' properties.
        ''' </summary>
        Public Overrides Sub Apply(control As Object)
            MyBase.Apply(control)
        End Sub
    End Class
End Namespace
