' Holds a name and an expression string, which XmlSerializer writes as two XML attributes.
Option Explicit On
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Types
<Serializable()>
Public Class RegexItem

#Region "Declarations"
    ''' <summary>
    ''' Fields start empty to match each property's DefaultValue(""), so XmlSerializer omits empty
    ''' values.
    ''' </summary>
    Private _name as String = ""
	Private _expression as String = ""

#End Region

    Public Sub New(name as String, expression as string)
		_name = name
        _expression = expression
    End Sub

    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor to create instances before setting
    ''' properties.
    ''' </summary>
    Public Sub New()

    End Sub

#Region "Properities"

    <Category(""),
     Description(""),
     Browsable(True),
     DefaultValue(""),
     XmlAttribute()>
    Public Property Name As String
        Set(ByVal value As String)
            ' VB names are case-insensitive, so _Name is the _name field.
            _Name = value
        End Set
        Get
            Return _Name
        End Get
    End Property

    <Category(""),
     Description(""),
     Browsable(True),
     DefaultValue(""),
     XmlAttribute()>
    Public Property Expression As String
        Set(ByVal value As String)
            _Expression = value
        End Set
        Get
            Return _Expression
        End Get
    End Property

#End Region


End Class
End Namespace
