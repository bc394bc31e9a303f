' Theme descriptor for a Windows Forms Form. It adds opacity and a transparency key to the base
' settings and applies them after the shared colors and background.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports FW.AppFramework.Theming.BaseControls
Imports System.Drawing
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms
    <Serializable>
    <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.WinForms.Form")>
    Public Class Form
        Inherits BaseControl


        Public Sub New()
            MyBase.New(GetType(System.Windows.Forms.Form), My.Resources._16_VSToolBox_Form)
            Me._origin = OriginFlag.WinForms
            ' Marks forms as not supporting transparency, unlike the base default of True.
            Me.SupportsTransparency = False
        End Sub

        <Category("Appearance (Form)")>
        <DefaultValue(1.0R)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Opacity As Double = 1

        <Category("Appearance (Form)")>
        <DefaultValue(GetType(Color), "0,0,0,0")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property TransparencyKey As Color = Color.Empty

        ''' <summary>
        ''' Expects a non-null System.Windows.Forms.Form. Any other object makes the CType cast
        ''' throw, and Nothing leads to a NullReferenceException when Opacity is read.
        ''' </summary>
        Public Overrides Sub Apply(control As Object)
            MyBase.Apply(control)
            Dim axForm As System.Windows.Forms.Form = CType(control, System.Windows.Forms.Form)

            If Not Me._Opacity = axForm.Opacity Then
                axForm.Opacity = Me._Opacity
            End If

            ' Color.Empty, the default, means no key, so the form's existing TransparencyKey is
            ' kept.
            If Not Me._TransparencyKey.IsEmpty Then
                axForm.TransparencyKey = Me._TransparencyKey
            End If
        End Sub
    End Class
End Namespace
