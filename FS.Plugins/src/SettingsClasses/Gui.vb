' Holds user-interface preferences as plain get/set properties over private fields, with no logic
' between them. The property grid reads the Category, Description and Browsable attributes.
' XmlSerializer names the type by its XmlType and skips writing any property whose value equals
' its DefaultValue. Each field initializer must therefore match its DefaultValue, or a saved
' default would reload as the initializer's value.
#Region "Imports"
Imports System.ComponentModel
#End Region

Namespace SettingsClasses
<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Gui")>
Public Class Gui
    ''' <summary>
    ''' The default text holds the %profile% and %mode% tokens and starts with a space. The
    ''' DefaultValue below repeats this exact string, so an edit to one must be made to the other.
    ''' </summary>
    Private _MainWindowTitleAttributes As String = " [Profile: %profile%, Mode: %mode%]"
    <Category("")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(" [Profile: %profile%, Mode: %mode%]")>
    Public Property MainWindowTitleAttributes() As String
        Get
            Return _MainWindowTitleAttributes
        End Get
        Set(ByVal value As String)
            _MainWindowTitleAttributes = value
        End Set
    End Property

    ''' <summary>
    ''' The Nullable field starts as Nothing, so no startup panel is set until one is assigned.
    ''' </summary>
    Private _DefaultPanelAtStartup As Nullable(Of Enumerations.Panels)
    <Category("")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(GetType(Enumerations.Panels), Nothing)>
    Public Property DefaultPanelAtStartup() As Nullable(Of Enumerations.Panels)
        Get
            Return _DefaultPanelAtStartup
        End Get
        Set(ByVal value As Nullable(Of Enumerations.Panels))
            _DefaultPanelAtStartup = value
        End Set
    End Property

    Private _SelectedPanel As Enumerations.Panels = Enumerations.Panels.Introduction
    ''' <summary>
    ''' The default is given as the text Introduction, which the attribute converts through the
    ''' enum's type converter into Panels.Introduction, matching the initializer above.
    ''' </summary>
    <Category("")>
    <DefaultValue(GetType(Enumerations.Panels), "Introduction")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    Public Property SelectedPanel() As Enumerations.Panels
        Get
            Return _SelectedPanel
        End Get
        Set(ByVal value As Enumerations.Panels)
            _SelectedPanel = value
        End Set
    End Property

    Private _IndicateProcessingErrorsWithIndicator As Boolean = True
    <Category("")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property IndicateProcessingErrorsWithIndicator() As Boolean
        Get
            Return _IndicateProcessingErrorsWithIndicator
        End Get
        Set(ByVal value As Boolean)
            _IndicateProcessingErrorsWithIndicator = value
        End Set
    End Property

    ''' <summary>
    ''' There is no initializer: a Boolean field starts False, which the DefaultValue(False) relies
    ''' on. _ExitOnCtrlW works the same way.
    ''' </summary>
    Private _EnableSystray As Boolean
    <Category("")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(False)>
    Public Property EnableSystray() As Boolean
        Get
            Return _EnableSystray
        End Get
        Set(ByVal value As Boolean)
            _EnableSystray = value
        End Set
    End Property

    Private _ExitOnCtrlW As Boolean
    <Category("")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(False)>
    Public Property ExitOnCtrlW() As Boolean
        Get
            Return _ExitOnCtrlW
        End Get
        Set(ByVal value As Boolean)
            _ExitOnCtrlW = value
        End Set
    End Property
End Class
End Namespace
