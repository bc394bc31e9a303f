' Holds web-related locations for one App: a Custom dictionary of named entries, created empty in
' the constructor and replaceable through its public setter. It also has a nested IxveMex class of
' string constants holding fixed web addresses. The dictionary and the parent reference are
' excluded from XML, JSON and data-contract output, and with opt-in JSON mode and no JsonProperty
' marks, nothing here reaches JSON.
Imports Newtonsoft.Json


Namespace AppFramework.Settings
  <JsonObject(MemberSerialization.OptIn), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
  Public Class LocationsWebSettings
    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember>
    Friend _parent As App

    Private _custom As Generic.Dictionary(Of String, String)

    Public Sub New(app As App)
      _parent = app

      Custom = New Generic.Dictionary(Of String, String)
    End Sub

    ''' <summary>
    ''' Instance of the parent object.
    ''' </summary>
    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember>
    Protected Friend ReadOnly Property Parent() As App
      Get
        Return _parent
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public Property Custom() As Generic.Dictionary(Of String, String)
      Get
        Return _custom
      End Get
      Set(ByVal value As Generic.Dictionary(Of String, String))
        _custom = value
      End Set
    End Property

    ''' <summary>
    ''' Holds only constants, so callers read them as IxveMex members without any
    ''' LocationsWebSettings instance, and the values are compiled into the code that uses them.
    ''' </summary>
    Public Class IxveMex
      Public Const Author = "http://www.vendor.example/"
      Public Const AuthorTwitter = "http://twitter.com/example_vendor"
      Public Const AuthorDevelopment = "http://twitter.com/example_vendordev"

      Public Const VellaZa = "http://www.company.example/"

      Public Const Donate = "http://www.vendor.example/donate"

      Public Const Forum = "http://forum.vendor.example/"

      Public Const Software = "http://software.vendor.example/"
      Public Const Account = "http://account.vendor.example/"
      Public Const Feedback = "http://account.vendor.example/services/app/feedback"

      Public Const ExceptionSubmission = "http://pique.vendor.example/submit.php"
    End Class

  End Class
End Namespace
