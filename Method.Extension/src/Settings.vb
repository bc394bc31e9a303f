' Holds the four options the plugin reads: whether the directory name keeps the full stop, whether
' items lose their extension, whether extensionless items are skipped, and the catch-all directory
' otherwise used.
Imports System.ComponentModel

Public Class Settings
    <Category("")>
    <DefaultValue(False)>
    <Description("")>
    <Browsable(True)>
    Public Property IncludeFullStop As Boolean

    <Category("")>
    <DefaultValue(False)>
    <Description("")>
    <Browsable(True)>
    Public Property RemoveExtensionFromProcessedItems As Boolean

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property IgnoreExtensionlessItems As Boolean

    <Category("")>
    <DefaultValue("_noext")>
    <Description("")>
    <Browsable(True)>
    Public Property CatchAllDirectory As String = "_noext"
End Class
