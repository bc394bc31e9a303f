' Root object of a diskmag: its name, publication date, list of articles and the design that
' styles it. The constructor fills in an empty article list and a default Design, so a newly
' created database can be edited or saved at once. Load and Save move the whole object graph,
' including the nested design sections, to and from a JSON file through the file-system library's
' serializer.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty

Namespace EasterEggs.Diskmag

    ''' <summary>
    ''' Fixes the type name the XML serializer uses, independent of the namespace the class lives
    ''' in.
    ''' </summary>
    <XmlType("EasterEggs.Diskmag.Database")>
    Public Class Database
        Private _name As String = ""
        Private _published As DateTime
        ''' <summary>
        ''' The setter stores the list reference it is given, including Nothing, instead of copying
        ''' it.
        ''' </summary>
        Private _articles As List(Of Article)
        Private _design As Diskmag.DiskmagDesign.Design

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        <Category("")>
        <DefaultValue(GetType(DateTime), Nothing)>
        <Description("")>
        <Browsable(True)>
        Public Property Published As DateTime
            Get
                Return _published
            End Get
            Set(value As DateTime)
                _published = value
            End Set
        End Property

        ''' <summary>
        ''' With a Nothing default, a property grid always treats the list made by the constructor
        ''' as changed from its default.
        ''' </summary>
        <Category("")>
        <DefaultValue(GetType(List(Of Article)), Nothing)>
        <Description("")>
        <Browsable(True)>
        Public Property Articles As List(Of Article)
            Get
                Return _articles
            End Get
            Set(value As List(Of Article))
                _articles = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Diskmag.DiskmagDesign.Design), Nothing)>
        Public Property Design As Diskmag.DiskmagDesign.Design
            Get
                Return _design
            End Get
            Set(value As Diskmag.DiskmagDesign.Design)
                _design = value
            End Set
        End Property

        ''' <summary>
        ''' Because the sub-objects are created here, Articles and Design are never Nothing on a
        ''' freshly constructed instance.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            _design = New DiskmagDesign.Design
            _articles = New List(Of Article)
        End Sub

        ''' <summary>
        ''' Shared, so it returns whatever LoadJson builds instead of filling an existing instance;
        ''' the read uses SerializerOptions.None.
        ''' </summary>
        Public Shared Function Load(fileName As String) As Database
            Return VellaZa.Suite.FileSystem.IO.File.Serializer.LoadJson(Of Database)(fileName, VellaZa.Suite.FileSystem.IO.File.Serializer.SerializerOptions.None)
        End Function

        ''' <summary>
        ''' Writes indented JSON. The Boolean returned is IsEmpty of SaveJson's result, so it is
        ''' True only when that result is empty.
        ''' </summary>
        Public Function Save(fileName As String) As Boolean
            Return VellaZa.Suite.FileSystem.IO.File.Serializer.SaveJson(Me, fileName, VellaZa.Suite.FileSystem.IO.File.Serializer.SerializerOptions.Indented).IsEmpty
        End Function

    End Class

End Namespace
