' Wraps a plugin interface instance as a plugin entry, and names itself by the file name held in
' the base class when one is set.
Imports System.ComponentModel
Imports FW.ExtensionMethods
Imports FW.AppFramework.Plugins
Imports System.Xml.Serialization

<XmlType("FS.Plugins.Container")> _
Public Class Container : Inherits FW.AppFramework.Plugins.Plugin
    Private _IPlugin As Interfaces.IPlugin

    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    Public Property IPlugin As Interfaces.IPlugin
        Get
            Return _IPlugin
        End Get
        Set(ByVal value As Interfaces.IPlugin)
            _IPlugin = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the ShouldSerialize naming pattern that designers and serializers check, so IPlugin
    ''' is left out while it is Nothing.
    ''' </summary>
    Public Function ShouldSerializeIPlugin() As Boolean
        Return _IPlugin IsNot Nothing
    End Function

    Public Overrides Function ToString() As String
        If MyBase.FileName.IsNotEmpty Then Return IO.Path.GetFileName(MyBase.FileName)
        Return MyBase.ToString()
    End Function
End Class
