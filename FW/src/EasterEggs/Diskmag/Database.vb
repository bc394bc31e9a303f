Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.EasterEggs.Diskmag.DiskmagDesign
Imports FW.ExtensionMethods
Imports FW.IO.File

Namespace EasterEggs.Diskmag

''' <summary>
''' Represents a diskmag database.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.Database")>
Public Class Database

#Region " Constructors "

    Public Sub New()
    End Sub

#End Region

#Region " Properties "

    Private _Name As String = ""
    ''' <summary>
    ''' Gets/sets the name of the database.
    ''' </summary>
    <Category("")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    Private _Published As DateTime
    ''' <summary>
    ''' Gets/sets when has been last update of the articles.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property Published As DateTime
        Get
            Return _Published
        End Get
        Set(value As DateTime)
            _Published = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as an empty list, so articles can be added to a new Database at once. The setter
    ''' accepts any list, including Nothing.
    ''' </summary>
    Private _Articles As New List(Of Article)
    ''' <summary>
    ''' Gets/sets the collection of articles.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property Articles As List(Of Article)
        Get
            Return _Articles
        End Get
        Set(value As List(Of Article))
            _Articles = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a value indicating whether the <see cref="Articles"/> should be serialized or not.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeArticles() As Boolean
        ' When IsNotEmpty returns False, Articles is left out of the saved output.
        Return Articles.IsNotEmpty
    End Function

    ''' <summary>
    ''' The Design owns the fonts of the menu, index and article views. Database has no Dispose, so
    ''' releasing them is left to whoever holds the Design. A Design replaced through the setter is
    ''' not disposed here.
    ''' </summary>
    Private _Design As New Design
    ''' <summary>
    ''' Gets/sets the design.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property Design As Design
        Get
            Return _Design
        End Get
        Set(value As Design)
            _Design = value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Loads a database from the given file.
    ''' </summary>
    ''' <returns>The loaded database.</returns>
    Public Shared Function Load(fileName As String) As Database
        ' Reads with SerializerOptions.None, while Save writes with Formatted.
        Return Serializer.LoadJson(Of Database)(fileName, Serializer.SerializerOptions.None)
    End Function

    ''' <summary>
    ''' Saves the current database to the given file.
    ''' </summary>
    ''' <returns>True if successfull, false otherwise.</returns>
    Public Function Save(fileName As String) As (IsOK As Boolean, ErrorMsg As String)
        ' The result is a tuple of IsOK and ErrorMsg, not a plain Boolean.
        Return Serializer.SaveJson(Me, fileName, Serializer.SerializerOptions.Formatted)
    End Function

#End Region

End Class

End Namespace
