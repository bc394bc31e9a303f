Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag

''' <summary>
''' Represenst the Article class of <see cref="Database"/>.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.Article")>
Public Class Article
    ''' <summary>
    ''' Holds DateTime.MinValue until set. There is no DefaultValue attribute, so a designer treats
    ''' every value as changed.
    ''' </summary>
    Private _Published As DateTime
    ''' <summary>
    ''' Gets/sets a timestamp when the current <see cref="Article"/> has been published.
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

    Private _Category As String = ""
    ''' <summary>
    ''' Gets/sets the name of category.
    ''' </summary>
    <Category("")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    Public Property Category As String
        Get
            Return _Category
        End Get
        Set(value As String)
            _Category = value
        End Set
    End Property

    Private _Author As String = ""
    ''' <summary>
    ''' Gets/sets the name of author.
    ''' </summary>
    <Category("")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    Public Property Author As String
        Get
            Return _Author
        End Get
        Set(value As String)
            _Author = value
        End Set
    End Property

    Private _Name As String = ""
    ''' <summary>
    ''' Gets/sets the name of article.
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

    Private _Body As String = ""
    ''' <summary>
    ''' Gets/sets the body of article.
    ''' </summary>
    <Category("")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    Public Property Body As String
        Get
            Return _Body
        End Get
        Set(value As String)
            _Body = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing on the Color structure gives Color.Empty, which is the "no colour chosen" state that
    ''' ShouldSerializeBodyForeColor checks for.
    ''' </summary>
    Private _BodyForeColor As Color = Nothing
    ''' <summary>
    ''' Gets/sets the color of the body of article.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "0,0,0,0")>
    Public Property BodyForeColor As Color
        Get
            Return _BodyForeColor
        End Get
        Set(value As Color)
            _BodyForeColor = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a value indicating whether the <see cref="BodyForeColor"/> should be serialized or not.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeBodyForeColor() As Boolean
        ' Under the ShouldSerialize naming pattern, False leaves the property out. Only
        ' Color.Empty counts as unset. Black, or a fully transparent colour built with FromArgb,
        ' still reports IsEmpty False and is written.
        Return Not BodyForeColor.IsEmpty
    End Function

    ''' <summary>
    ''' Articles are visible unless switched off, which matches DefaultValue(True).
    ''' </summary>
    Private _IsVisible As Boolean = True
    ''' <summary>
    ''' Gets/sets a value indicating whether the current <see cref="Article"/> is visible or not.
    ''' </summary>
    <Category("")>
    <DefaultValue(True)>
    <Description("")>
    <Browsable(True)>
    Public Property IsVisible As Boolean
        Get
            Return _IsVisible
        End Get
        Set(value As Boolean)
            _IsVisible = value
        End Set
    End Property

End Class

End Namespace
