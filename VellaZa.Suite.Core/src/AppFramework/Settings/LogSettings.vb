' Holds two logging switches for one App, and both default to on. EnableLogging is kept out of
' XML, JSON and data-contract output. EnableUserSaving has no XmlIgnore, so XmlSerializer writes
' it as a public read-write property. Unlike the location settings classes, Parent is public here.
Imports Newtonsoft.Json

Namespace AppFramework.Settings
  <JsonObject(MemberSerialization.OptIn), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
  Public Class LogSettings
    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember>
    Friend _parent As App

    Private _enableLogging As Boolean = True
    Private _enableUserSaving As Boolean = True               ' determines whether the user can manually save the log file out.

    Public Sub New(app As App)
      _parent = app
    End Sub

    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember>
    Public ReadOnly Property Parent() As App
      Get
        Return _parent
      End Get
    End Property


    <System.ComponentModel.Category("Behavior"),
     System.ComponentModel.DefaultValue(True),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public Property EnableLogging() As Boolean
      Get
        Return _enableLogging
      End Get
      Set(ByVal value As Boolean)
        _enableLogging = value
      End Set
    End Property

    ''' <summary>
    ''' DefaultValue(True) matches the field initializer, so a property grid treats True as the
    ''' unchanged value.
    ''' </summary>
    <System.ComponentModel.Category("Behavior"),
     System.ComponentModel.Description("Determines whether the user can manually save the log file out to disk or clipboard via the logging form."),
     System.ComponentModel.Browsable(True),
     System.ComponentModel.DefaultValue(True)>
    Public Property EnableUserSaving() As Boolean
      Get
        Return _enableUserSaving
      End Get
      Set(ByVal value As Boolean)
        _enableUserSaving = value
      End Set
    End Property


  End Class
End Namespace
