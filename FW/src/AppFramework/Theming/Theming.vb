Imports Newtonsoft.Json
Imports FW.IO.File
Imports FW.ExtensionMethods
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Runtime.Serialization
Imports FW.AppFramework.Theming.BaseControls
Imports System.Xml.Serialization

Namespace AppFramework.Theming
  #Region "Theme"
  ''' <summary>
  ''' Represents a Theme that can be applied to forms.
  ''' </summary>
  <Serializable>
  <XmlType("VellaZa.Framework.AppFramework.Theming.Theme")>
  Public Class Theme

#Region "Members"

#Region "Private Field Members"

    ''' <summary>
    ''' Set only by a successful Save or by Load, so it stays empty for a theme built in code until
    ''' it is saved.
    ''' </summary>
    Protected Friend _fileName As String = ""

    ''' <summary>
    ''' This field is kept out of every serializer, so a deserialized theme has no parent until Load
    ''' assigns one. Apply reads _parent.Forms and needs it set.
    ''' </summary>
    <XmlIgnore>
    <JsonIgnore>
    <IgnoreDataMember>
    Friend _parent As App

    Private _ThemeInfo As ThemeInfo

    Private _BuiltIn As Boolean

    ''' <summary>
    ''' Starts as True to match the DefaultValue(True) on CanEdit.
    ''' </summary>
    Private _CanEdit As Boolean = True

    Private _Controls As Collection(Of BaseControl)

    Private _IsModified As Boolean

#End Region 'Private Field Members

#End Region 'Members

#Region "Constructors"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="Theme"/> class.
    ''' </summary>
    ''' <param name="parent">The parent <see cref="App"/> object that owns the <see cref="Theme"/>.</param>
    ''' <param name="name">The name for the theme.</param>
    Public Sub New(ByVal parent As App, ByVal name As String)
      _parent = parent
      _ThemeInfo = New ThemeInfo(name, New Version(1, 0))
      _Controls = New Collection(Of BaseControl)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="Theme"/> class.
    ''' </summary>
    ''' <param name="parent">The parent <see cref="App"/> object that owns the <see cref="Theme"/>.</param>
    Public Sub New(ByVal parent As App)
      _parent = parent
      _ThemeInfo = New ThemeInfo()
      _Controls = New Collection(Of BaseControl)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="Theme"/> class.
    ''' </summary>
    Public Sub New()
      ' Leaves _parent and _ThemeInfo as Nothing. ToString handles the missing ThemeInfo, but
      ' Apply needs a parent first.
      _Controls = New Collection(Of BaseControl)
    End Sub

#End Region 'Constructors

#Region "Properties"

    <XmlIgnore>
    <IgnoreDataMember>
    <JsonIgnore>
    Public ReadOnly Property FileName() As String
      Get
        Return _fileName
      End Get
    End Property

    <XmlIgnore>
    <IgnoreDataMember>
    <JsonIgnore>
    Public ReadOnly Property Parent As App
      Get
        Return _parent
      End Get
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property ThemeInfo() As ThemeInfo
      Get
        Return _ThemeInfo
      End Get
      Set(ByVal Value As ThemeInfo)
        _ThemeInfo = Value
      End Set
    End Property

    <Category("")>
    <DefaultValue(False)>
    <Description("")>
    <Browsable(True)>
    Public Property BuiltIn() As Boolean
      Get
        Return _BuiltIn
      End Get
      Set(ByVal Value As Boolean)
        _BuiltIn = Value
      End Set
    End Property

    <Category("")>
    <DefaultValue(True)>
    <Description("")>
    <Browsable(True)>
    Public Property CanEdit() As Boolean
      Get
        Return _CanEdit
      End Get
      Set(ByVal Value As Boolean)
        _CanEdit = Value
      End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property Controls() As Collection(Of BaseControl)
      Get
        Return _Controls
      End Get
      Set(ByVal Value As Collection(Of BaseControl))
        _Controls = Value
      End Set
    End Property

    ''' <summary>
    ''' The ShouldSerialize naming pattern leaves Controls out of the output when it is Nothing or
    ''' has no entries.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeControls() As Boolean
      Return ((Not _Controls Is Nothing) _
              AndAlso (_Controls.Count > 0))
    End Function

    <Category("")>
    <DefaultValue(False)>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    <IgnoreDataMember>
    <JsonIgnore>
    Public Property IsModified() As Boolean
      Get
        Return _IsModified
      End Get
      Set(ByVal Value As Boolean)
        _IsModified = Value
      End Set
    End Property

#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Applies the theme to a given form.
    ''' </summary>
    ''' <param name="form">The form to apply the theme to.</param>
    ''' <param name="applyToChildren">True to apply to all controls
    ''' on the form; false to apply just to the form itself.</param>
    Friend Sub Apply(form As Control, Optional applyToChildren As Boolean = True)
      ' Does nothing for a form that has no entry in the cache or whose entry is empty.
      ' Themes.RefreshCache has to fill the cache first.
      If _parent.Forms.Theming.ControlCache.ContainsKey(form) Then
        Dim controlCache = _parent.Forms.Theming.ControlCache(form)
        If Not controlCache.Count = 0 Then
          For Each iControl In Controls
            ' Disabled theme entries are skipped entirely, including the form-level entry.
            If Not iControl.Enabled Then Continue For
            ' Name may hold several comma-separated fragments. Each fragment is checked against
            ' the cached keys, which are dotted paths such as "Form1.panel1.btnOk".
            Dim controlCacheNames = iControl.Name.Split(",")
            ' Entries whose class is named Form style the form itself. Every other entry goes only
            ' to cached child controls.
            If TypeName(iControl) = "Form" Then
              iControl.Apply(form)
            Else
              Dim isMatch As Boolean
              For Each itm In controlCache
                ' Matching uses simple type names, so an entry class named Button pairs with any
                ' cached control whose class is also named Button, whatever its namespace. A
                ' derived control with a different class name is not matched.
                If TypeName(itm.Value) = TypeName(iControl) Then
                  If iControl.Name.IsNotEmpty Then
                    For Each iOther In controlCacheNames
                      ' The comparison is ordinal and case-sensitive, and it accepts substrings.
                      ' The fragment "btnOk" matches "Form1.panel1.btnOk", and "panel1" matches
                      ' every key under that panel.
                      If iOther = itm.Key OrElse itm.Key.Contains(iOther) Then
                        isMatch = True
                        Exit For
                      End If
                    Next
                  Else
                    ' An entry with an empty Name applies to every cached control of its type.
                    isMatch = True
                  End If
                  ' The flag is reset so that each cached control is tested on its own.
                  If isMatch Then iControl.Apply(itm.Value) : isMatch = False
                End If
              Next
            End If
          Next
        End If
      End If
    End Sub

    ''' <summary>
    ''' Does nothing until the entry has an editor control instance.
    ''' </summary>
    Public Sub Apply(bc As BaseControl)
      If Not bc.EditorControlInstance Is Nothing Then bc.Apply(bc.EditorControlInstance)
    End Sub

    ''' <summary>
    ''' Only registered forms whose options include the Theming flag are themed.
    ''' </summary>
    Friend Sub Apply()
      For Each boundForm In _parent.Forms.Registered
        If boundForm.Value.HasFlag(AppForms.RegisterFormOptions.Theming) Then Apply(boundForm.Key, True)
      Next
    End Sub

    ''' <summary>
    ''' Saves the theme to a file.
    ''' </summary>
    ''' <param name="fileName">The name of the file to save the theme.</param>
    ''' <returns>A <see cref="Boolean"/> value indicating success or failure, 
    ''' and a <see cref="System.String"/> value representing an error message if there was 
    ''' a failure.</returns>
    Public Function Save(ByVal fileName As String) _
      As (success As Boolean, [error] As String)
      ' An empty file name throws before anything is written.
      If fileName.IsEmpty(True) Then _
         Throw New ArgumentNullException(NameOf(fileName), $"{NameOf(fileName)} is null (Nothing in Visual Basic).")
      Dim success = _
        FW.IO.File.Serializer.SaveJson(Of Theme)(
            Me, fileName, FW.IO.File.Serializer.SerializerOptions.None)
      ' A failed save keeps the previous FileName.
      If success.Item1 Then _fileName = fileName
      ' The error element carries the serializer's message when the save fails.
      Return New Global.System.ValueTuple(Of Boolean, String)(success.Item1, success.Item2)
    End Function

    ''' <summary>
    ''' Gets a string value that represents the theme.
    ''' </summary>
    ''' <returns>The name of the theme, or "Untitled" if the theme has no name.</returns>
    Public Overrides Function ToString() As String
      ' Returns "Untitled" when ThemeInfo is missing or its name is Nothing or zero-length.
      If _ThemeInfo Is Nothing OrElse
          ((_ThemeInfo.Name Is Nothing) OrElse
            _ThemeInfo.Name.Length <= 0) Then Return "Untitled"
      Return _ThemeInfo.Name
    End Function

#End Region 'Methods

  End Class 'Theme
  #End Region

  #Region "ThemeInfo"
  ''' <summary>
  ''' Represents a set of information about a theme.
  ''' </summary>
  <Serializable>
  <XmlType("VellaZa.Framework.AppFramework.Theming.ThemeInfo")>
  Public Class ThemeInfo

#Region "Members"

#Region "Private Field Members"

    Private _Name As String = ""

    ''' <summary>
    ''' A theme created through the name constructor gets 1.0 from Theme instead of this default.
    ''' </summary>
    Private _Version As Version = New Version(0, 0, 0, 0)

    Private _Description As String = ""

    Private _Author As String = ""

    Private _Email As String = ""

    Private _Website As String = ""

#End Region 'Private Field Members

#End Region 'Members

#Region "Constructors"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ThemeInfo"/> class.
    ''' </summary>
    ''' <param name="name">The name of the theme.</param>
    ''' <param name="version">The version of the theme.</param>
    Public Sub New(ByVal name As String, ByVal version As Version)
      _Name = name
      _Version = version
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ThemeInfo"/> class.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region 'Constructors

#Region "Properties"

    <Category("(Theme)")>
    <DefaultValue("")>
    <ParenthesizePropertyName(True)>
    <Description("The name of the theme.")>
    <Browsable(True)>
    Public Property Name() As String
      Get
        Return _Name
      End Get
      Set(ByVal Value As String)
        _Name = Value
      End Set
    End Property

    <Category("(Theme)")>
    <DefaultValue(GetType(Version), "0,0,0,0")>
    <ParenthesizePropertyName(True)>
    <Description("The version of the theme.")>
    <Browsable(True)>
    Public Property Version() As Version
      Get
        Return _Version
      End Get
      Set(ByVal Value As Version)
        _Version = Value
      End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeVersion() As Boolean
      ' An empty version is left out when serializing.
      Return Not _Version.IsEmpty()
    End Function

    <Category("(Theme)")>
    <DefaultValue("")>
    <Description("The description for the theme.")>
    <Browsable(True)>
    Public Property Description() As String
      Get
        Return _Description
      End Get
      Set(ByVal Value As String)
        _Description = Value
      End Set
    End Property

    <Category("Author")>
    <DefaultValue("")>
    <Description("The name of the author of the theme.")>
    <Browsable(True)>
    Public Property Author() As String
      Get
        Return _Author
      End Get
      Set(ByVal Value As String)
        _Author = Value
      End Set
    End Property

    <Category("Author")>
    <DefaultValue("")>
    <Description("The email address the user should use for " +
     "support for the theme.")>
    <Browsable(True)>
    Public Property Email() As String
      Get
        Return _Email
      End Get
      Set(ByVal Value As String)
        _Email = Value
      End Set
    End Property

    <Category("Author")>
    <DefaultValue("")>
    <Description("The website address for the theme.")>
    <Browsable(True)>
    Public Property Website() As String
      Get
        Return _Website
      End Get
      Set(ByVal Value As String)
        _Website = Value
      End Set
    End Property

#End Region 'Properties

    Public Overrides Function ToString() As String
      ' For example, name "Dark" with version 1.0 gives "Dark v1.0". An empty name falls back to
      ' the type name.
      If _Name.IsNotEmpty Then Return $"{_Name} v{_Version.ToString}"
      Return MyBase.ToString
    End Function

  End Class 'ThemeInfo
  #End Region

  #Region "Themes"
  ''' <summary>
  ''' Opt-in mode makes Json.NET write only members marked JsonProperty, and no member of this class
  ''' carries that attribute.
  ''' </summary>
  <JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
  <XmlType("VellaZa.Framework.AppFramework.Theming.Themes")>
  Public Class Themes

#Region "Members"

#Region "Private Field Members"

    ''' <summary>
    ''' Maps each registered form to its named descendants. Keys are dotted paths starting at the
    ''' form name, for example "Form1.panel1.btnOk". Theme.Apply reads this cache.
    ''' </summary>
    Protected Friend ControlCache As Dictionary(Of Form, Dictionary(Of String, Control))

    <XmlIgnore>
    Friend _parent As App

    Private _Themes As Collection(Of Theme)

    Private _active As Theme

#End Region 'Private Field Members

#End Region 'Members

#Region "Constructors"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="Themes"/> class.
    ''' </summary>
    ''' <param name="parent">The parent <see cref="App"/> object that owns the <see cref="Theming.Themes"/> object.</param>
    Public Sub New(ByVal parent As App)
      _parent = parent
      _Themes = New Collection(Of Theme)
      ControlCache = New Dictionary(Of Form, Dictionary(Of String, Control))
    End Sub

#End Region 'Constructors

#Region "Properties"

    <XmlIgnore>
    Public ReadOnly Property Parent As App
      Get
        Return _parent
      End Get
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property Themes() As Collection(Of Theme)
      Get
        Return _Themes
      End Get
      Set(ByVal Value As Collection(Of Theme))
        _Themes = Value
      End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeThemes() As Boolean
      Return ((Not _Themes Is Nothing) _
              AndAlso (_Themes.Count > 0))
    End Function

    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property Active As Theme
      Get
        Return _active
      End Get
      Set(value As Theme)
        _active = value
        If Not _active Is Nothing Then
          ' The cache is built automatically only while it is completely empty. Forms registered
          ' after that need RefreshCache before they can be themed.
          If ControlCache.Count = 0 Then RefreshCache()
          _active.Apply()
        End If
      End Set
    End Property

#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Without forceUpdate, only forms that are not yet cached are scanned. A forced scan reuses
    ''' the existing dictionary, so new controls are added and earlier entries are kept.
    ''' </summary>
    Public Sub RefreshCache(Optional forceUpdate As Boolean = False)
      If Not _parent.Forms.Registered.Count = 0 Then
        For Each iRegdForm In _parent.Forms.Registered
          If forceUpdate OrElse Not ControlCache.ContainsKey(iRegdForm.Key) Then
            Dim formControlCache As Dictionary(Of String, Control) = Nothing
            If Not ControlCache.ContainsKey(iRegdForm.Key) Then
              formControlCache = New Dictionary(Of String, Control)
            Else
              formControlCache = ControlCache.Item(iRegdForm.Key)
            End If
            ' Creates the form's entry, or stores the same dictionary again when it already
            ' exists.
            ControlCache.Item(iRegdForm.Key) = formControlCache
            GetAllControls(formControlCache, iRegdForm.Key, "")
          End If
        Next
      End If
    End Sub

    Private Sub GetAllControls(ByRef formControlCache As Dictionary(Of String, Control), root As Control, rootName As String)
      ' Extends the path prefix. Form "Form1" with an empty rootName gives "Form1.".
      rootName += $"{root.Name}."
      ' An unnamed container would produce "Form1..". Trimming it back to one dot means unnamed
      ' containers add no path segment.
      If rootName.EndsWith("..", StringComparison.OrdinalIgnoreCase) Then rootName = rootName.RemoveRight(1)
      If root.HasChildren Then
        For Each iChildControl As Control In root.Controls
          ' Unnamed controls are not cached, but their children are still walked under the
          ' parent's prefix.
          If iChildControl.Name.IsNotEmpty Then
            Dim key = rootName & iChildControl.Name
            ' When two controls produce the same path, the first one found is kept.
            If Not formControlCache.ContainsKey(key) Then formControlCache.Add(key, iChildControl)
          End If
          If iChildControl.HasChildren Then GetAllControls(formControlCache, iChildControl, rootName)
        Next
      End If
    End Sub

    ''' <summary>
    ''' Loads a theme from a file.
    ''' </summary>
    ''' <param name="fileName">The file name of the theme.</param>
    ''' <param name="parent">The parent <see cref="App"/>.</param>
    ''' <returns>A <see cref="Theme"/> object if the process succeeded; 
    ''' otherwise, Nothing.</returns>
    Public Shared Function Load(ByVal fileName As String, ByVal parent As App) As Theme
      If fileName.IsEmpty(True) Then _
      Throw New ArgumentNullException(NameOf(fileName), $"The {NameOf(fileName)} parameter is null (Nothing in Visual Basic).")
      If parent Is Nothing Then _
         Throw New ArgumentNullException(NameOf(parent), $"The {NameOf(parent)} App is null (Nothing in Visual Basic).")
      ' Attempt to load the theme.
      Dim jsonTheme As Theme = _
      FW.IO.File.Serializer.LoadJson(Of Theme)(fileName, FW.IO.File.Serializer.SerializerOptions.None)
      ' Returns Nothing, without assigning a parent or file name, when deserialization yields
      ' nothing.
      If jsonTheme Is Nothing Then Return Nothing

      ' Parent and file name are not serialized, so they are restored here.
      jsonTheme._parent = parent
      jsonTheme._fileName = fileName
      Return jsonTheme
    End Function

#End Region 'Methods

  End Class 'Themes
  #End Region

End Namespace
