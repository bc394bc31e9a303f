' Keeps the backup-and-restore section: a collection of location entries, each with a name,
' description, group, checked flag, optional image and a list of strings. LocationBase holds all
' of that data. LocationPath and LocationFile add only a ToString that shows the name, so an
' entry's runtime type is what tells a path entry from a file entry. ContainsName searches the
' item strings of every entry and returns the first entry holding a case-insensitive match.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.ExtensionMethods

Namespace AppFramework.Settings
''' <summary>
''' Newtonsoft opt-in with no JsonProperty marks means this class adds no members to JSON, and
''' XmlIgnore also keeps Locations out of XML.
''' </summary>
<Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
<XmlType("VellaZa.Framework.AppFramework.Settings.BackupRestoreSettings")>
<JsonObjectAttribute(MemberSerialization:=MemberSerialization.OptIn)>
Public Class BackupRestoreSettings
    Public Sub New(app As App)
        Me._parent = app
        ' Starts non-Nothing, so ContainsName can loop without a check until someone assigns
        ' Nothing through the setter.
        Me._Locations = New Collection(Of LocationBase)
    End Sub

    <XmlIgnore>
    Friend _parent As App
    <XmlIgnore>
    Protected Friend ReadOnly Property Parent As App
        Get
            Return Me._parent
        End Get
    End Property

    Private _Locations As Collection(Of LocationBase)
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property Locations As Collection(Of LocationBase)
        Get
            Return Me._Locations
        End Get
        Set
            Me._Locations = Value
        End Set
    End Property

    ''' <summary>
    ''' Both sides are upper-cased with the invariant culture, so "c:\data" matches an item
    ''' "C:\Data". Entries are scanned in collection order and the first hit wins. Only Items are
    ''' compared, never an entry's Name. A Nothing name, a Nothing Items on an entry, or a Nothing
    ''' item string throws before a result is returned.
    ''' </summary>
    Public Function ContainsName(name As String) As LocationBase
        'If we have something in our collection with a matching Name, return a reference to it, if not, return Nothing
        name = name.ToUpperInvariant
        For Each item In Me._Locations
            For Each n In item.Items
                If n.ToUpperInvariant = name Then
                    Return item
                End If
            Next
        Next
        Return Nothing
    End Function

    <Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.BackupRestoreSettings.LocationBase")>
    Public MustInherit Class LocationBase

        ''' <summary>
        ''' Copies the ParamArray into a fresh Collection in the given order. A call with no
        ''' trailing strings still yields an empty, non-Nothing Items.
        ''' </summary>
        Sub New(group As String,
            image As Image, name As String, description As String, ParamArray items() As String)
            Me._group = group
            Me._Image = image
            Me._name = name
            Me._description = description
            Me._Items = New Collection(Of String)
            For Each item In items
                Me._Items.Add(item)
            Next
        End Sub
        ''' <summary>
        ''' Leaves Items and Image Nothing, while Name, Description and Group start as empty strings
        ''' and IsChecked as True. ContainsName fails on such an entry unless Items is set first.
        ''' </summary>
        Public Sub New
        End Sub

        Private _Image As Image
        <Category("")>
        <Description("")>
        <Browsable(True)>
        Public Property [Image] As Image
            Get
                Return Me._Image
            End Get
            Set
                Me._Image = Value
            End Set
        End Property
        ''' <summary>
        ''' PropertyGrid and Json.NET honour this naming pattern, so Image counts as set and is
        ''' written only when it is not Nothing.
        ''' </summary>
        <Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        <System.ComponentModel.Browsable(False)>
        Public Function ShouldSerializeImage() As Boolean
            Return Me._Image IsNot Nothing
        End Function
        Protected _name As String = ""
        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property [Name] As String
            Get
                Return Me._name
            End Get
            Set
                Me._name = Value
            End Set
        End Property
        Protected _description As String = ""
        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property [Description] As String
            Get
                Return Me._description
            End Get
            Set
                Me._description = Value
            End Set
        End Property

        Private _Items As Collection(Of String)
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Items As Collection(Of String)
            Get
                Return Me._Items
            End Get
            Set
                Me._Items = Value
            End Set
        End Property
        ''' <summary>
        ''' Same pattern for Items: it is written only when the IsNotEmpty extension reports
        ''' content.
        ''' </summary>
        <Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        <System.ComponentModel.Browsable(False)>
        Public Function ShouldSerializeItems() As Boolean
            Return Me._Items.IsNotEmpty
        End Function

        Protected _group As String = ""
        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property [Group] As String
            Get
                Return Me._group
            End Get
            Set
                Me._group = Value
            End Set
        End Property

        Protected _isChecked As Boolean = True
        <Category("")>
        <DefaultValue(True)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property [IsChecked] As Boolean
            Get
                Return Me._isChecked
            End Get
            Set
                Me._isChecked = Value
            End Set
        End Property

    End Class

    <Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.BackupRestoreSettings.LocationPath")>
    Public Class LocationPath
        Inherits LocationBase

        Sub New(group As String,
                image As Image, name As String, description As String, ParamArray items() As String)
            MyBase.New(group, image, name, description, items)
        End Sub
        Public Sub New
        End Sub
        Public Overrides Function ToString() As String
            ' When _name is empty it falls back to Object.ToString, the type's full name, so an
            ' unnamed entry still shows text.
            Return If(_name.IsNotEmpty, _name, MyBase.ToString)
        End Function
    End Class
    <Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.BackupRestoreSettings.LocationFile")>
    Public Class LocationFile
        Inherits LocationBase

        Sub New(group As String,
            image As Image, name As String, description As String, ParamArray items() As String)
            MyBase.New(group, image, name, description, items)
        End Sub
        Public Sub New
        End Sub
        Public Overrides Function ToString() As String
            ' Same rule as LocationPath; the two classes differ only in type.
            Return If(_name.IsNotEmpty, _name, MyBase.ToString)
        End Function
    End Class
End Class
End Namespace
