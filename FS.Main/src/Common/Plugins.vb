' Holds the application's plugin host in a shared property, so any code can reach it once it has
' been set.
Namespace Common


    <Xml.Serialization.XmlType("FS.Main.Common.Plugins")> _
    Friend Class Plugins


        Private Shared _Host As FS.Plugins.Host
        Friend Shared Property Host() As FS.Plugins.Host
            Get
                Return _Host
            End Get
            Set(ByVal value As FS.Plugins.Host)
                _Host = value
            End Set
        End Property


    End Class


End Namespace
