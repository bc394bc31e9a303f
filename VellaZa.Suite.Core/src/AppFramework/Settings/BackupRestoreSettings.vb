' Describes the locations a backup or restore works on: a collection of LocationBase entries, each
' holding a display image, name, description, group label, checked state and a list of item
' strings. LocationPath and LocationFile add only a ToString override that falls back to the type
' name when the name is empty, so the difference between a path and a file entry lies in the
' runtime type alone. ContainsName searches every item of every location without regard to case
' and returns the first location that owns a match. The class opts in to Json.NET and marks
' Locations JsonIgnore, so Json.NET writes none of its members.
Imports System.ComponentModel
Imports Newtonsoft.Json

Namespace AppFramework.Settings
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), JsonObject(MemberSerialization.OptIn)>
    Public Class BackupRestoreSettings


#Region "LocationBase"

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
        Public MustInherit Class LocationBase

#Region "Constructor"

            ''' <summary>
            ''' The ParamArray values are copied into a new Collection, so later changes to the
            ''' caller's array do not reach Items; calling with no items gives an empty collection.
            ''' </summary>
            Public Sub New(group As String, image As Image, name As String, description As String, ParamArray items As String())
                Me._group = group
                Me._image = image
                Me._name = name
                Me._description = description
                Me._items = New Collections.ObjectModel.Collection(Of String)
                For Each item In items
                    Me._items.Add(item)
                Next
            End Sub

            ''' <summary>
            ''' Leaves Image and Items as Nothing, while name, description and group start as "" and
            ''' IsChecked starts as True from the initializers. Items must be assigned before
            ''' ContainsName sees this location, because ContainsName loops over it.
            ''' </summary>
            Public Sub New()
            End Sub

#End Region

            <ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(GetType(Image), Nothing), ComponentModel.Description("")>
            Public Property Image As Image
                Get
                    Return Me._image
                End Get
                Set(ByVal value As Image)
                    Me._image = value
                End Set
            End Property

            <ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(""), ComponentModel.Description(""), Xml.Serialization.XmlAttribute()>
            Public Property Name As String
                Get
                    Return Me._name
                End Get
                Set(ByVal value As String)
                    Me._name = value
                End Set
            End Property

            <ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(""), ComponentModel.Description(""), Xml.Serialization.XmlAttribute()>
            Public Property Description As String
                Get
                    Return Me._description
                End Get
                Set(ByVal value As String)
                    Me._description = value
                End Set
            End Property

            ''' <summary>
            ''' The setter stores the given collection reference as it is, so the caller and this
            ''' location then share one collection.
            ''' </summary>
            <ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(GetType(Collections.ObjectModel.Collection(Of String)), Nothing), ComponentModel.Description(""), Xml.Serialization.XmlAttribute()>
            Public Property Items As Collections.ObjectModel.Collection(Of String)
                Get
                    Return Me._items
                End Get
                Set(ByVal value As Collections.ObjectModel.Collection(Of String))
                    Me._items = value
                End Set
            End Property

            <ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(""), ComponentModel.Description(""), Xml.Serialization.XmlAttribute()>
            Public Property Group As String
                Get
                    Return Me._group
                End Get
                Set(ByVal value As String)
                    Me._group = value
                End Set
            End Property

            ''' <summary>
            ''' Starts True from the _isChecked initializer, which matches DefaultValue(True).
            ''' </summary>
            <ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(True), ComponentModel.Description(""), Xml.Serialization.XmlAttribute()>
            Public Property IsChecked As Boolean
                Get
                    Return Me._isChecked
                End Get
                Set(ByVal value As Boolean)
                    Me._isChecked = value
                End Set
            End Property

#Region "Fields"

            Private _image As Image
            ''' <summary>
            ''' Protected, so the subclasses' ToString can test the raw field for Nothing or empty.
            ''' </summary>
            Protected _name As String = ""
            Protected _description As String = ""
            Private _items As Collections.ObjectModel.Collection(Of String)

            Protected _group As String = ""
            Protected _isChecked As Boolean = True

#End Region

        End Class

#End Region

#Region "LocationPath"

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
        Public Class LocationPath
            Inherits LocationBase

#Region "Constructor"

            Public Sub New(group As String, image As Image, name As String, description As String, ParamArray items As String())
                MyBase.New(group, image, name, description, items)
            End Sub

            Public Sub New()
                MyBase.New()
            End Sub

#End Region

            ''' <summary>
            ''' A non-empty name is returned as it is; otherwise the call falls through to
            ''' Object.ToString, so a nameless entry shows its type name, for example one ending in
            ''' "LocationPath".
            ''' </summary>
            Public Overrides Function ToString() As String
                If Me._name IsNot Nothing AndAlso Me._name.Length > 0 Then
                    Return Me._name
                Else
                    Return MyBase.ToString()
                End If
            End Function

        End Class

#End Region

#Region "LocationFile"

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
        Public Class LocationFile
            Inherits LocationBase

#Region "Constructor"

            Public Sub New(group As String, image As Image, name As String, description As String, ParamArray items As String())
                MyBase.New(group, image, name, description, items)
            End Sub

            Public Sub New()
                MyBase.New()
            End Sub

#End Region

            ''' <summary>
            ''' Follows the same rule as LocationPath: the name when it is non-empty, otherwise the
            ''' type name.
            ''' </summary>
            Public Overrides Function ToString() As String
                If Me._name IsNot Nothing AndAlso Me._name.Length > 0 Then
                    Return Me._name
                Else
                    Return MyBase.ToString()
                End If
            End Function

        End Class

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Starts with an empty collection, so ContainsName on a new instance returns Nothing.
        ''' </summary>
        Public Sub New(app As App)
            Me._parent = app
            Me._locations = New Collections.ObjectModel.Collection(Of LocationBase)
        End Sub

#End Region

        <JsonIgnore(), Xml.Serialization.XmlIgnore, Runtime.Serialization.IgnoreDataMember()>
        Protected Friend ReadOnly Property Parent As App
            Get
                Return Me._parent
            End Get
        End Property

        <JsonIgnore(), Xml.Serialization.XmlIgnore, Runtime.Serialization.IgnoreDataMember(), ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(""), ComponentModel.Description("")>
        Public Property Locations As Collections.ObjectModel.Collection(Of LocationBase)
            Get
                Return Me._locations
            End Get
            Set(ByVal value As Collections.ObjectModel.Collection(Of LocationBase))
                Me._locations = value
            End Set
        End Property

        ''' <summary>
        ''' Lower-cases the argument once and compares it with each item lower-cased, so
        ''' "Config.XML" finds an item "config.xml". Locations and their items are visited in
        ''' collection order, so when two locations share an item the earlier one is returned. The
        ''' argument must not be Nothing, because ToLowerInvariant is called on it. Returns Nothing
        ''' when nothing matches.
        ''' </summary>
        Public Function ContainsName(name As String) As LocationBase
            name = name.ToLowerInvariant
            For Each l As LocationBase In _locations
                For Each item As String In l.Items
                    If item.ToLowerInvariant = name Then Return l
                Next
            Next
            Return Nothing
        End Function

#Region "Fields"

        <JsonIgnore(), Xml.Serialization.XmlIgnore, Runtime.Serialization.IgnoreDataMember()>
        Friend _parent As App

        ''' <summary>
        ''' Can be replaced, or set to Nothing, through the Locations setter.
        ''' </summary>
        Private _locations As Collections.ObjectModel.Collection(Of LocationBase)

#End Region

    End Class

End Namespace
