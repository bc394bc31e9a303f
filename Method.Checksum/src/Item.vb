Imports System.ComponentModel
Imports System.IO

''' <summary>
''' Holds one file's recorded hash and metadata as plain auto-properties with no logic, so each
''' value is only what the caller assigns.
''' </summary>
Public Class Item
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property Hash As String

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property FolderName As String

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property FileName As String

    ''' <summary>
    ''' A Long holds file sizes beyond the Int32 range.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(0L)>
    Public Property FileSize As Long

    ''' <summary>
    ''' The initializer sets Archive so the real starting value matches the DefaultValue attribute,
    ''' which only informs designers and serializers and assigns nothing itself.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(FileAttributes), "Archive")>
    Public Property FileAttributes As FileAttributes = FileAttributes.Archive

    ''' <summary>
    ''' The three Date properties carry no DefaultValue attribute and start as Date.MinValue until
    ''' set.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property FileCreationTime As Date

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property FileLastAccessTime As Date

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property FileLastWriteTime As Date
End Class
