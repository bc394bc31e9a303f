' Keeps an in-memory list of log entries for an App and turns them into text in two ways. Add
' appends timestamped Entry objects to a private list. Save writes that list as a tab-separated
' file, and the shared Load reads such a file back into a new collection without touching any
' instance. GetAsString renders the same list, filtered by a minimum Levels value, for display.
' The nested Entry, Categories and Levels types define the record, common category names and the
' ordered severity scale that the filtering compares against.
Imports System.Text
Imports System.IO
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty

Namespace AppFramework
    ''' <summary>
    ''' Manages the application's internal logging.
    ''' </summary>
    <System.Xml.Serialization.XmlType("AppFramework.Logging")>
    Public NotInheritable Class Logging

        Friend _parent As App
        ''' <summary>
        ''' Holds entries in insertion order; Entries, Save and GetAsString all read this same list.
        ''' </summary>
        Private _entries As List(Of Entry)

        Protected Friend _hasStartupErrors As Boolean

        ''' <summary>
        ''' Creates a new logging instance for the specified <see cref="AppFramework.App"></see>.
        ''' </summary>
        Public Sub New(app As App)
            _parent = app
            _entries = New List(Of Entry)
        End Sub

        <Xml.Serialization.XmlIgnore()>
        <Newtonsoft.Json.JsonIgnore()>
        <Runtime.Serialization.IgnoreDataMember()>
        Protected Friend ReadOnly Property Parent As App
            Get
                Return _parent
            End Get
        End Property

        ''' <summary>
        ''' Gets all data entries.
        ''' </summary>
        Public ReadOnly Property Entries As Collections.ObjectModel.ReadOnlyCollection(Of Entry)
            Get
                ' Wraps the live list rather than copying it, so entries added later also appear
                ' through a collection returned earlier, while callers cannot add or remove
                ' through it.
                Return New Collections.ObjectModel.ReadOnlyCollection(Of Entry)(_entries)
            End Get
        End Property

        Public ReadOnly Property HasStartupErrors As Boolean
            Get
                Return _hasStartupErrors
            End Get
        End Property

        ''' <summary>
        ''' Adds an event to the log.
        ''' </summary>
        Public Function Add(ByVal text As String, Optional ByVal level As Levels = Levels.Information, Optional ByVal category As String = Nothing) As Entry
            ' The Entry constructor stamps DateTime.Now, so the entry records when Add ran.
            Dim e As New Entry(text, level, category)
            _entries.Add(e)

            Dim form = _parent.LoggingForm

            Return e
        End Function

        ''' <summary>
        ''' Adds a blank line to the log file.
        ''' </summary>
        Public Function Add() As Entry
            ' A blank entry has empty Text and the default Information level. Save writes it with
            ' empty level and text fields, and GetAsString renders it as an empty line.
            Dim e As New Entry
            _entries.Add(e)
            Return e
        End Function

        ''' <summary>
        ''' Returns Nothing when the file does not exist or any read error occurs. Otherwise it
        ''' returns a new collection that is not attached to any Logging instance.
        ''' </summary>
        Public Shared Function Load(ByVal fileName As String) As Collections.ObjectModel.Collection(Of Entry)
            If Not Utility.File.Exists(fileName) Then Return Nothing

            Dim collection As New Collections.ObjectModel.Collection(Of Entry)

            Try
                Using tr As TextReader = IO.File.OpenText(fileName)

                While tr.Peek <> -1
                    Dim line As String = tr.ReadLine

                    ' Lines without a tab are skipped, which drops the header line that Save
                    ' writes.
                    If line.IsNotEmpty() AndAlso line.Contains(vbTab) Then
                        Dim fragments As String() = line.Split(New Char() {ControlChars.Tab})

                        If fragments IsNot Nothing AndAlso fragments.Length <> 0 Then
                            Dim time As DateTime

                            ' Lines whose first field does not parse as a date are skipped without
                            ' error.
                            If DateTime.TryParse(fragments(0), time) Then
                                Dim level As Levels

                                ' Fields are read as time, category, level and text. A blank entry
                                ' saved with an empty level field fails this parse and is not
                                ' loaded. A tabbed line with fewer than four fields makes an index
                                ' throw, and the catch then returns Nothing for the whole file.
                                If [Enum].TryParse(Of Levels)(fragments(2), level) Then
                                    ' Time is assigned after construction because the constructor
                                    ' would otherwise stamp the load time.
                                    collection.Add(New Entry(fragments(3), level, fragments(1)) With {
                                        .Time = time
                                    })
                                End If
                            End If
                        End If
                    End If
                End While

                End Using
            Catch ex As Exception
                Return Nothing
            End Try

            Return collection
        End Function

        Public Function Save(ByVal fileName As String) As Boolean
            ' With no entries nothing is written, and any existing file is left as it was.
            If Entries.Count = 0 Then Return False

            Dim sb As New StringBuilder
            ' The header has no tab, so Load skips it when reading the file back.
            sb.AppendLine("time,category,level,text")

            For Each e As Entry In Me.Entries
                ' Only whole seconds are kept, so a time of 14:05:09.750 is written as 14:05:09
                ' and its milliseconds are lost.
                sb.Append(e.Time.ToString("yyyy/MM/dd HH:mm:ss"))
                sb.Append(vbTab)
                ' Tabs and line breaks are escaped so that each entry stays on one line with
                ' exactly four tab-separated fields.
                sb.Append(If(e.Category IsNot Nothing, e.Category.Replace(vbTab, "\t").Replace(vbCrLf, "\n").Replace(vbLf, "\n").Replace(vbCr, "\n"), ""))
                sb.Append(vbTab)
                ' The level is written only for entries with text, so a blank entry becomes its
                ' time followed by three tabs.
                sb.Append(If(e.Text.IsNotEmpty(), e.Level.ToString(), ""))
                sb.Append(vbTab)
                sb.AppendLine(If(e.Text.IsNotEmpty(), e.Text.Replace(vbTab, "\t").Replace(vbCrLf, "\n").Replace(vbLf, "\n").Replace(vbCr, "\n"), ""))
            Next

            Try
                ' CreateText creates the file or overwrites it, and any IO failure yields False
                ' instead of an exception.
                Using writer As TextWriter = IO.File.CreateText(fileName)
                    writer.Write(sb.ToString())
                    writer.Flush()
                End Using
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Saves the log file to disk.
        ''' </summary>
        Public Function Save() As Boolean
            ' Writes to the log path that the parent App's Locations provides.
            Return Save(Parent.Locations.File.Log)
        End Function

        ''' <summary>
        ''' Presents the log file as a formatted string.
        ''' </summary>
        Public Function GetAsString(Optional ByVal level As Levels = Levels.Debug) As String
            Dim sb As New StringBuilder

            For Each item In _entries
                ' Levels are compared by numeric value, so a minimum of Warning (3) keeps Warning
                ' and Fatal, while the default Debug (0) keeps everything.
                If item.Level >= level Then
                    ' Blank entries still go through the level filter first. One made by Add() has
                    ' Information level, so its empty line appears only when the minimum is
                    ' Information or lower.
                    If item.Text.IsNotEmpty() Then
                        sb.Append(item.Time.ToLongDateString())
                        sb.Append(" at ")
                        sb.Append(item.Time.ToLongTimeString())
                        sb.Append(vbTab)
                        sb.Append(item.Level.ToString())
                        sb.Append(vbTab)
                        sb.Append(item.Category)
                        sb.Append(vbTab)
                        sb.AppendLine(item.Text)
                    Else
                        sb.AppendLine()
                    End If
                End If
            Next

            Return sb.ToString()
        End Function

        Friend Sub Display(ByVal level As Levels)
            Dim form = _parent.LoggingForm
        End Sub

        <Serializable()>
        <Newtonsoft.Json.JsonObject(MemberSerialization:=Newtonsoft.Json.MemberSerialization.OptOut)>
        Public Class Entry

            ''' <summary>
            ''' Stamps the creation time; Load overwrites it afterwards with the time read from the
            ''' file.
            ''' </summary>
            Public Sub New(ByVal text As String, ByVal level As Levels, ByVal category As String)
                _time = DateTime.Now()
                _text = text
                _level = level
                _category = category
            End Sub

            Public Sub New()
                _time = DateTime.Now()
            End Sub

            Private _time As DateTime
            ''' <summary>
            ''' These defaults apply to blank entries made by the parameterless constructor, which
            ''' sets only the time.
            ''' </summary>
            Private _level As Levels = Levels.Information
            Private _category As String
            Private _text As String = ""

            <ComponentModel.Category("")>
            <ComponentModel.DefaultValue(GetType(DateTime), Nothing)>
            <ComponentModel.Description("")>
            <ComponentModel.Browsable(True)>
            <System.Xml.Serialization.XmlAttribute()>
            Public Property Time As DateTime
                Get
                    Return _time
                End Get
                Set(ByVal value As DateTime)
                    _time = value
                End Set
            End Property

            <ComponentModel.Category("")>
            <ComponentModel.DefaultValue(GetType(Levels), "Information")>
            <ComponentModel.Description("")>
            <ComponentModel.Browsable(True)>
            <System.Xml.Serialization.XmlAttribute()>
            <Runtime.Serialization.DataMember(EmitDefaultValue:=False)>
            Public Property Level As Levels
                Get
                    Return _level
                End Get
                Set(ByVal value As Levels)
                    _level = value
                End Set
            End Property

            <ComponentModel.Category("")>
            <ComponentModel.DefaultValue(GetType(String), Nothing)>
            <ComponentModel.Description("")>
            <ComponentModel.Browsable(True)>
            <System.Xml.Serialization.XmlAttribute()>
            <Runtime.Serialization.DataMember(EmitDefaultValue:=False)>
            Public Property Category As String
                Get
                    Return _category
                End Get
                Set(ByVal value As String)
                    _category = value
                End Set
            End Property

            <ComponentModel.Category("")>
            <ComponentModel.DefaultValue("")>
            <ComponentModel.Description("")>
            <ComponentModel.Browsable(True)>
            <System.Xml.Serialization.XmlAttribute()>
            <Runtime.Serialization.DataMember(EmitDefaultValue:=False)>
            Public Property Text As String
                Get
                    Return _text
                End Get
                Set(ByVal value As String)
                    _text = value
                End Set
            End Property

            Public Overrides Function ToString() As String
                ' With category "System", level Warning and text "x", this returns "[System]
                ' Warning: x". An empty or missing category drops the bracketed prefix.
                If _text IsNot Nothing AndAlso _text.Length > 0 Then
                    Return If(_category IsNot Nothing AndAlso _category.Length > 0, "[" & _category & "] ", "") & _level.ToString() & ": " & _text
                Else
                    ' Entries without text fall back to Object.ToString, which gives the type
                    ' name.
                    Return MyBase.ToString()
                End If
            End Function

        End Class

        ''' <summary>
        ''' Shared category names, so callers of Add pass matching strings.
        ''' </summary>
        Public Class Categories
            Public Const SYSTEM As String = "System"
            Public Const PLUGINS As String = "Plugins"
        End Class

        ''' <summary>
        ''' The numeric order of these values is the severity order that GetAsString filters on, so
        ''' reordering or renumbering them changes which entries pass a given minimum.
        ''' </summary>
        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Enum Levels

            ''' <summary>
            ''' Used for debugging purposes whilst in a development environment.
            ''' </summary>
            Debug = 0

            ''' <summary>
            ''' Diagnostic messages.
            ''' </summary>
            Verbose = 1

            ''' <summary>
            ''' Generic tracking information.
            ''' </summary>
            Information = 2

            ''' <summary>
            ''' Potentially dangerous situation.
            ''' </summary>
            Warning = 3

            ''' <summary>
            ''' Serious error.
            ''' </summary>
            Fatal = 4

        End Enum

    End Class
End Namespace
