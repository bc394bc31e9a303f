' Theme settings for the suite's Separator control. It adds a custom color and a drawing style to
' the inherited base appearance. When applied, it sets the base values first and then the
' separator-specific ones on a live separator.
Imports VellaZa.Suite.Controls
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.Custom
    <Serializable>
    <XmlType("AppFramework.Theming.BaseControls.Custom.Separator")>
    Public Class Separator : Inherits BaseControl

        Public Sub New()
            ' Registers the Separator control type and its icon. The category stays "Common"
            ' because the two-argument base constructor is used.
            MyBase.New(GetType(Controls.Separator), My.Resources._16_VSToolBox_Separator)

            _origin = Origins.Custom

            ' Reassigns the same system colors that the base fields already start with.
            Me.BackColor = SystemColors.Control
            Me.ForeColor = SystemColors.ControlText
        End Sub

        ''' <summary>
        ''' Copied to the separator's SeparatorCustomColor during Apply.
        ''' </summary>
        Private _customColor As Color = SystemColors.ActiveCaption
        <Category("Appearance (Separator)")>
        <DefaultValue(GetType(Color), "ActiveCaption")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property CustomColor() As Color
            Get
                Return Me._customColor
            End Get
            Set(ByVal value As Color)
                Me._customColor = value
            End Set
        End Property

        ''' <summary>
        ''' Starts at the separator's System style, and Apply copies it to SeparatorStyle.
        ''' </summary>
        Private _style As Controls.Separator.Styles = Controls.Separator.Styles.System
        <Category("Appearance (Separator)")>
        <DefaultValue(GetType(Controls.Separator.Styles), "System")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Style() As Controls.Separator.Styles
            Get
                Return Me._style
            End Get
            Set(ByVal value As Controls.Separator.Styles)
                Me._style = value
            End Set
        End Property

        ''' <summary>
        ''' Expects a Controls.Separator. The base Apply runs first, and then CType throws
        ''' InvalidCastException for any other object, including objects that are not Controls,
        ''' which the base call silently ignores. Like the base, it writes each value only when it
        ''' differs from the control's current one.
        ''' </summary>
        Public Overrides Sub Apply(ByVal control As Object)
            MyBase.Apply(control)

            Dim c As Controls.Separator = CType(control, Controls.Separator)

            If Not Me._customColor = c.SeparatorCustomColor Then
                c.SeparatorCustomColor = Me._customColor
            End If
            If Not Me._style = c.SeparatorStyle Then
                c.SeparatorStyle = Me._style
            End If
        End Sub

    End Class
End Namespace
