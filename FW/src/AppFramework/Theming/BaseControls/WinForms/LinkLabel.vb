Imports System.ComponentModel
Imports System.Windows.Forms
Imports FW.AppFramework.Theming.BaseControls
Imports System.Drawing
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms
    ''' <summary>
    ''' XmlSerializer uses this XmlType name for the element type, and each property marked
    ''' XmlAttribute is written as an attribute rather than a child element.
    ''' </summary>
    <Serializable>
    <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.WinForms.LinkLabel")>
    Public Class LinkLabel
        Inherits BaseControl


        Public Sub New()
            ' The base receives the System.Windows.Forms.LinkLabel type this wrapper themes,
            ' together with an image resource for it.
            MyBase.New(GetType(System.Windows.Forms.LinkLabel), My.Resources._16_VSToolBox2017_LinkLabel)
            Me._origin = OriginFlag.WinForms

            ' SystemColors are read when the instance is built, so the defaults follow the Windows
            ' colour scheme at that moment.
            Me.BackColor = SystemColors.Control
            Me.ForeColor = SystemColors.ControlText
        End Sub

        ''' <summary>
        ''' The enum converter turns "SystemDefault" into LinkBehavior.SystemDefault, which equals
        ''' the initializer.
        ''' </summary>
        <Category("Appearance - LinkLabel")>
        <DefaultValue(GetType(LinkBehavior), "SystemDefault")>
        <DisplayName("Link Behavior")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property LinkBehavior As LinkBehavior = LinkBehavior.SystemDefault

        ''' <summary>
        ''' Each DefaultValue string must match its initializer. Otherwise the property grid shows
        ''' the initial value as changed and Reset restores the wrong colour.
        ''' </summary>
        <Category("Appearance - LinkLabel")>
        <DefaultValue(GetType(Color), "Blue")>
        <DisplayName("Link Color")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property LinkColor As Color = Color.Blue

        <Category("Appearance - LinkLabel")>
        <DefaultValue(GetType(Color), "Red")>
        <DisplayName("Link Color, Active")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property ActiveLinkColor As Color = Color.Red

        ''' <summary>
        ''' The colour converter reads "128,0,128" as an unnamed RGB colour, and FromArgb(128, 0,
        ''' 128) is also unnamed, so the default and the initializer compare equal.
        ''' </summary>
        <Category("Appearance - LinkLabel")>
        <DefaultValue(GetType(Color), "128,0,128")>
        <DisplayName("Link Color, Visited")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property VisitedLinkColor As Color = Color.FromArgb(128, 0, 128)

        ''' <summary>
        ''' The same rule holds here: "133,133,133" and FromArgb(133, 133, 133) are both unnamed
        ''' grey with identical components.
        ''' </summary>
        <Category("Appearance - LinkLabel")>
        <DefaultValue(GetType(Color), "133,133,133")>
        <DisplayName("Link Color, Disabled")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property DisabledLinkColor As Color = Color.FromArgb(133, 133, 133)

        ''' <summary>
        ''' The control must be a System.Windows.Forms.LinkLabel. Other controls fail the cast after
        ''' the base colours are applied.
        ''' </summary>
        Public Overrides Sub Apply(control As Object)
            ' The base step runs first, so the shared colours are already set when the
            ' LinkLabel-specific values follow.
            MyBase.Apply(control)

            Dim axLinkLabel As System.Windows.Forms.LinkLabel = CType(control, System.Windows.Forms.LinkLabel)

            ' Each backing field is compared with the control's current value and written only
            ' when they differ, so a control that already matches is left untouched; every colour
            ' below follows the same pattern.
            If Not Me._LinkBehavior = axLinkLabel.LinkBehavior Then
                axLinkLabel.LinkBehavior = Me._LinkBehavior
            End If

            ' Color equality also compares names, so Color.Blue and an unnamed 0,0,255 count as
            ' different and trigger a reassignment.
            If Not Me._LinkColor = axLinkLabel.LinkColor Then
                axLinkLabel.LinkColor = Me._LinkColor
            End If

            If Not Me._ActiveLinkColor = axLinkLabel.ActiveLinkColor Then
                axLinkLabel.ActiveLinkColor = Me._ActiveLinkColor
            End If

            ' The control shows this colour only for links whose visited state is set.
            If Not Me._VisitedLinkColor = axLinkLabel.VisitedLinkColor Then
                axLinkLabel.VisitedLinkColor = Me._VisitedLinkColor
            End If

            If Not Me._DisabledLinkColor = axLinkLabel.DisabledLinkColor Then
                axLinkLabel.DisabledLinkColor = Me._DisabledLinkColor
            End If
        End Sub
    End Class
End Namespace
