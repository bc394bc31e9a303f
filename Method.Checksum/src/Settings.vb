Imports System.ComponentModel
Imports System.Xml.Serialization

Public Class Settings

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property DatabaseFile As String

    ''' <summary>
    ''' The attribute's "Sha1" string is converted to the property's type through its type
    ''' converter, and the initializer gives the same value at construction.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Database.HashAlgorithm), "Sha1")>
    Public Property CreateDatabaseHashType As Database.HashAlgorithm = Database.HashAlgorithm.Sha1

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property CreateDatabaseFile As String

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property CreateDatabaseSourceFolder As String

    ''' <summary>
    ''' Both Boolean options start False, matching their DefaultValue attributes, so attributes and
    ''' timestamps stay off unless set.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CreateDatabaseIncludeAttributes As Boolean

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property CreateDatabaseIncludeTimeStamps As Boolean
End Class
