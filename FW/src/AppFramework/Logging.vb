Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.ExtensionMethods

Namespace AppFramework

  ''' <summary>
  ''' Keeps log entries in memory in the order they were added. Save writes them as a tab-separated
  ''' file, and Load reads such a file back.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.AppFramework.Logging")>
  Public NotInheritable Class Logging

    ' Fields

    Friend _parent As App
    ''' <summary>
    ''' Grows only through Add and empties only through Clear. Entries exposes it read-only.
    ''' </summary>
    Private _entries As List(Of Entry)
    Protected Friend _hasStartupErrors As Boolean


    ' Constructors

    Public Sub New(app As App)

      ' The app is stored without a check. Add(text, ...) and Save() both dereference it, so a
      ' Nothing app makes them throw NullReferenceException.
      _parent = app
      _entries = New List(Of Entry)

    End Sub


    ' Properties

    <XmlIgnore()>
    <IgnoreDataMember()>
    <JsonIgnoreAttribute()>
    Protected Friend ReadOnly Property Parent() As App
      Get
        Return _parent
      End Get
    End Property

    Public ReadOnly Property Entries() As ReadOnlyCollection(Of Entry)
      Get
        ' Wraps the live list instead of copying it, so the collection shows later Adds. Adding
        ' while the collection is being enumerated throws InvalidOperationException.
        Return New ReadOnlyCollection(Of Entry)(_entries)
      End Get
    End Property

    Public ReadOnly Property HasStartupErrors() As Boolean
      Get
        Return _hasStartupErrors
      End Get
    End Property


    ' Methods

    Public Function Add(text As String, Optional level As LogLevel = LogLevel.Information, Optional category As String = Nothing) As Entry

      Dim entry As New Entry(text, level, category)

      _entries.Add(entry)
      Dim logform = _parent.LoggingForm

      Return entry

    End Function

    ''' <summary>
    ''' Adds a blank entry: empty text, Information level and no category. GetAsString prints it as
    ''' an empty line, and Save writes it with empty level and text.
    ''' </summary>
    Public Function Add() As Entry

      Dim entry As New Entry()
      _entries.Add(entry)
      Return entry

    End Function

    ''' <summary>
    ''' Returns Nothing when the file is missing or any read fails. Otherwise it returns the entries
    ''' whose line parsed and silently drops the rest.
    ''' </summary>
    Public Shared Function Load(fileName As String) As Collection(Of Entry)

      If Not fileName.ExistsOnDisk.Item1 Then Return Nothing
      Dim collection As New Collection(Of Entry)

      Try

        Using fileReader As System.IO.TextReader = System.IO.File.OpenText(fileName)

        While fileReader.Peek <> -1

          Dim line As String = fileReader.ReadLine

          ' Lines without a tab are skipped, which includes the comma-separated header line that
          ' Save writes first.
          If line.IsNotEmpty AndAlso line.Contains(vbTab) Then

            Dim bits As String() = line.Split(vbTab)
            Dim time As DateTime
            Dim level As LogLevel
            ' Expects the field order time, category, level, text. A tabbed line with fewer than
            ' three fields throws IndexOutOfRangeException, and the Catch then returns Nothing for
            ' the whole file. Blank entries are dropped because their empty level does not parse.
            If bits IsNot Nothing AndAlso bits.Length <> 0 AndAlso DateTime.TryParse(bits(0), time) AndAlso [Enum].TryParse(Of LogLevel)(bits(2), level) Then
              ' The constructor stamps the current time, so With replaces it with the saved time.
              ' The "\t" and "\n" escapes written by Save stay as two literal characters each.
              collection.Add(New Entry(bits(3), level, bits(1)) With {.Time = time})
            End If
          End If
        End While

        End Using

      Catch ex As Exception

        Return Nothing
      End Try

      Return collection

    End Function

    Public Function Save(fileName As String) As Boolean

      ' An empty log returns False and leaves any existing file untouched.
      If Entries.Count = 0 Then Return False

      ' The whole text is built before the file is opened, so the existing file is only replaced
      ' after formatting has finished.
      Dim builder As New System.Text.StringBuilder()
      builder.AppendLine("time,category,level,text")

      For index As Integer = 0 To Entries.Count - 1

        Dim entry As Entry = Entries(index)
        ' The "/" here is the culture's date separator, and fractional seconds are dropped. Load
        ' parses the text back with the current culture.
        builder.Append(entry.Time.ToString("yyyy/MM/dd HH:mm:ss"))
        builder.Append(vbTab)
        ' Replacing tabs, CR LF pairs and lone line feeds keeps each entry on one line with exactly four fields.
        builder.Append(If(entry.Category IsNot Nothing, entry.Category.Replace(vbTab, "\t").Replace(vbCrLf, "\n").Replace(vbLf, "\n"), ""))
        builder.Append(vbTab)
        ' The level is written only for non-empty text; blank entries get an empty level, which
        ' Load cannot parse.
        builder.Append(If(entry.Text.IsNotEmpty, entry.Level.ToString(), ""))
        builder.Append(vbTab)
        builder.AppendLine(If(entry.Text.IsNotEmpty, entry.Text.Replace(vbTab, "\t").Replace(vbCrLf, "\n").Replace(vbLf, "\n"), ""))
      Next

      ' Now begin writing the output file.
      Try

        ' CreateText overwrites an existing file and writes UTF-8.
        Using textWriter As System.IO.TextWriter = System.IO.File.CreateText(fileName)

          textWriter.Write(builder.ToString())
          textWriter.Flush()
        End Using
        Return True

      Catch ex As Exception

        Return False

      End Try

    End Function

    Public Function Save() As Boolean

      Return Save(Parent.Locations.File.Log)

    End Function

    Public Sub Clear()

      _entries.Clear()

    End Sub

    ''' <summary>
    ''' The level is a minimum. The Debug default includes every entry, while Warning returns only
    ''' Warning and Fatal entries.
    ''' </summary>
    Public Function GetAsString(Optional level As LogLevel = LogLevel.Debug, Optional prefixEachLine As String = "") As String

      Dim theLog As New System.Text.StringBuilder

      For I As Integer = 0 To _entries.Count - 1

        Dim entry As Entry = Me._entries(I)
        ' Relies on the declaration order of LogLevel, from Debug (lowest) to Fatal (highest).
        If entry.Level >= level Then

          If entry.Text.IsNotEmpty Then
            If prefixEachLine.IsNotEmpty Then theLog.Append(prefixEachLine)
            ' This text is culture-dependent and puts level before category, so Load cannot read
            ' it back.
            theLog.Append(entry.Time.ToLongDateString())
            theLog.Append(" at ")
            theLog.Append(entry.Time.ToLongTimeString())
            theLog.Append(vbTab)
            theLog.Append(entry.Level.ToString())
            theLog.Append(vbTab)
            theLog.Append(entry.Category)
            theLog.Append(vbTab)
            theLog.AppendLine(entry.Text)

          Else
            ' Blank entries give an empty line without the prefix.
            theLog.AppendLine()
          End If

        End If
      Next

      Return theLog.ToString()

    End Function

    Friend Sub Display(level As LogLevel)

      Dim logform = _parent.LoggingForm

    End Sub


    ''' <summary>
    ''' Represents an individual log.
    ''' </summary>
    <Serializable>
    <JsonObjectAttribute(MemberSerialization.OptOut)>
    <XmlType("VellaZa.AppFramework.Logging.Entry")>
    Public Class Entry

      ''' <summary>
      ''' Provides the field for the <see cref="Time"/> property.
      ''' </summary>
      Private _Time As Date

      ''' <summary>
      ''' Provides the field for the <see cref="Level"/> property.
      ''' </summary>
      Private _Level As LogLevel = LogLevel.Information

      ''' <summary>
      ''' Provides the field for the <see cref="Category"/> property.
      ''' </summary>
      Private _Category As String

      ''' <summary>
      ''' Provides the field for the <see cref="Text"/> property.
      ''' </summary>
      Private _Text As String = ""

      ''' <summary>
      ''' Initializes a new instance of the <see cref="Entry"/> class.
      ''' </summary>
      ''' <param name="text">The text of the entry.</param>
      ''' <param name="level">The <see cref="Logging.LogLevel"/> of the entry.</param>
      ''' <param name="category">The category of the entry.</param>
      Public Sub New(text As String, level As LogLevel, category As String)

        ' Every entry is stamped with local time when it is created; Load replaces this time
        ' afterwards.
        _Time = Date.Now
        _Text = text
        _Level = level
        _Category = category

      End Sub

      ''' <summary>
      ''' Initializes a new instance of the <see cref="Entry"/> class.
      ''' </summary>
      Public Sub New()

        _Time = Date.Now

      End Sub


      ''' <summary>
      ''' Gets the <see cref="DateTime"/> of when the log was created.
      ''' </summary>
      ''' <value>The creation time of the log.</value>
      <Category("")>
      <Description("")>
      <Browsable(True)>
      <XmlAttribute()>
      Public Property Time() As Date
        Get
          Return _Time
        End Get
        Set
          _Time = Value
        End Set
      End Property

      ''' <summary>
      ''' Gets the degree of seriousness of the log.
      ''' </summary>
      ''' <value>The specific <see cref="Logging.LogLevel"/> of the log.</value>
      <Category("")>
      <Description("")>
      <Browsable(True)>
      <DefaultValue(GetType(Logging.LogLevel), "Information")>
      <XmlAttribute()>
      <DataMember(EmitDefaultValue:=False)>
      Public Property Level() As LogLevel
        Get
          Return _Level
        End Get
        Set
          _Level = Value
        End Set
      End Property

      ''' <summary>
      ''' Gets a value that specifies the category or type of the log.
      ''' </summary>
      ''' <value>The category of the log.</value>
      <Category("")>
      <Description("")>
      <Browsable(True)>
      <XmlAttribute()>
      <DataMember(EmitDefaultValue:=False)>
      Public Property Category() As String
        Get
          Return _Category
        End Get
        Set
          _Category = Value
        End Set
      End Property

      ''' <summary>
      ''' Gets the message of the log, that is, the entry itself.
      ''' </summary>
      ''' <value>The message of the log.</value>
      ''' <remarks>
      ''' The <see cref="Text"/> property can be empty, in which case the log actually represents a blank line.
      ''' </remarks>
      <Category("")>
      <Description("")>
      <DefaultValue("")>
      <Browsable(True)>
      <XmlAttribute()>
      <DataMember(EmitDefaultValue:=False)>
      Public Property Text() As String
        Get
          Return _Text
        End Get
        Set
          _Text = Value
        End Set
      End Property

      Public Overrides Function ToString() As String

        If Text.IsNotEmpty Then
          ' For example, "[System] Warning: Disk low". Without a category the bracket part is left
          ' out.
          Return If(Category.IsNotEmpty, String.Format("[{0}] ", Category), "") + String.Format("{0}: {1}", Level.ToString(), Me._Text)

        Else
          ' Blank entries return only the type name.
          Return MyBase.ToString()
        End If

      End Function

    End Class


    ''' <summary>
    ''' Offers shared category names. Entry.Category still accepts any string, including Nothing.
    ''' </summary>
    <Serializable()>
    <XmlType("VellaZa.AppFramework.Logging.Categories")>
    Public NotInheritable Class Categories

      Public Const SYSTEM As String = "System"
      Public Const PLUGINS As String = "Plugins"

    End Class


    ''' <summary>
    ''' Specifies a value indicating the importance of logs.
    ''' </summary>
    <System.Serializable()>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.AppFramework.Logging.LogLevel")>
    Public Enum LogLevel

      ''' <summary>
      ''' Represents a minor log type, usually used for debugging purposes.
      ''' </summary>
      Debug

      ''' <summary>
      ''' Represents a log type that provides verbose information.
      ''' </summary>
      Verbose

      ''' <summary>
      ''' Represents a general log type to provide information.
      ''' </summary>
      Information

      ''' <summary>
      ''' Represents a log type that indicates that an uncommon event may have occurred, but the application can continue.
      ''' </summary>
      Warning

      ''' <summary>
      ''' Represents a log type that indicates an error after which the application can continue.
      ''' </summary>
      [Error]

      ''' <summary>
      ''' Represents a log type that indicates serious event errors where the application must stop, such as an error in the configuration file.
      ''' </summary>
      Fatal

    End Enum

  End Class

End Namespace
