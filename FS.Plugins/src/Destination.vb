Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' An additional (mirrored) root destination of a Profile, listed in Profile.Destinations.
''' </summary>
<XmlType("FS.Plugins.Destination")>
<EditorBrowsable(EditorBrowsableState.Advanced)>
Public Class Destination

    ''' <summary>
    ''' Creates a Destination with the given display name and path.
    ''' </summary>
    Public Sub New(ByVal name As String, Optional ByVal path As String = "")
        Me.Name = name
        Me.Path = path
    End Sub

    ''' <summary>
    ''' Needed by serializers.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The display name of the destination.
    ''' </summary>
    <Category("Behavior")>
    <Description("The display name of the destination.")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property Name As String = ""

    ''' <summary>
    ''' The root path that processed items are also placed within; may hold %codes%.
    ''' </summary>
    <Category("Behavior")>
    <Description("The root path that processed items are also placed within.")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property Path As String = ""

    ''' <summary>
    ''' Determines whether items are processed into this destination. Default: True
    ''' </summary>
    <Category("Behavior")>
    <Description("Determines whether items are processed into this destination. Default: True")>
    <Browsable(True)>
    <DefaultValue(True)>
    Public Property IsEnabled As Boolean = True

    Public Overrides Function ToString() As String
        Return Me.Name
    End Function

End Class
