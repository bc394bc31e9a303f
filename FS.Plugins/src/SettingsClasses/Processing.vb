' Holds processing options as get/set properties over private fields, all starting True.
' XmlSerializer names the type by its XmlType and omits any value equal to its DefaultValue. The
' property grid shows the properties under their Category and Description.
#Region "Imports"
Imports System.ComponentModel
#End Region

Namespace SettingsClasses
<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Processing")>
Public Class Processing
    ''' <summary>
    ''' The True initializer must stay equal to DefaultValue(True); otherwise a value left at the
    ''' attribute's default is not saved and reloads as something else. The same holds for the other
    ''' three fields.
    ''' </summary>
    Private _PreallocateDestinationSpace As Boolean = True
    <Category("Processing")>
    <Description("Determines whether the destination space for a file should initially be pre-allocated before copying begins. Improves performance and significantly reduces file fragmentation. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property PreallocateDestinationSpace As Boolean
        Get
            Return _PreallocateDestinationSpace
        End Get
        Set(value As Boolean)
            _PreallocateDestinationSpace = value
        End Set
    End Property

    Private _BeepIfWindowInactive As Boolean = True
    <Category("Processing")>
    <Description("Gets or sets whether a system beep should be played when processing has completed while the main window isn't active.")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property BeepIfWindowInactive As Boolean
        Get
            Return _BeepIfWindowInactive
        End Get
        Set(ByVal value As Boolean)
            _BeepIfWindowInactive = value
        End Set
    End Property

    Private _LogStatistics As Boolean = True
    <Category("Processing")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property LogStatistics As Boolean
        Get
            Return _LogStatistics
        End Get
        Set(value As Boolean)
            _LogStatistics = value
        End Set
    End Property

    Private _PreventSystemShutdownDuringProcessing As Boolean = True
    ''' <summary>
    ''' Category Behavior places this property in a different grid group from the other three, which
    ''' use Processing.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property PreventSystemShutdownDuringProcessing As Boolean
        Get
            Return _PreventSystemShutdownDuringProcessing
        End Get
        Set(value As Boolean)
            _PreventSystemShutdownDuringProcessing = value
        End Set
    End Property
End Class
End Namespace
