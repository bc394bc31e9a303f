Imports System.Drawing
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls
    ''' <summary>
    ''' Base of the theme descriptors for the ButtonBase controls (Button, CheckBox, RadioButton).
    ''' </summary>
    <Serializable>
    <XmlType("VellaZa.AppFramework.Theming.BaseControls.BaseButtonControl")>
    Public Class BaseButtonControl
        Inherits BaseControl

        Public Sub New(type As Type, image As Image)
            MyBase.New(type, image)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

    End Class
End Namespace
