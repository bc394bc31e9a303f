' Describes one file in an update package as a property bag that XmlSerializer, Json.NET and a
' PropertyGrid all read. Each property wraps a private field, and the only logic linking fields is
' that setting FileName rewrites Name. XmlSerializer skips the two Version values and carries them
' in XML through string twin properties, while Json.NET takes the Version properties directly and
' skips the twins. Logo16 and Status are left out of both formats, so they only hold values set
' while the program runs.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.ExtensionMethods

Namespace AppFramework.Updates

    ''' <summary>
    ''' Simple properties are written as XML attributes; Group and RequiresRestart lack XmlAttribute
    ''' and so become child elements.
    ''' </summary>
    <Serializable>
    <XmlType("AppFramework.Updates.File")>
    Public Class File
        Private _name As String = ""
        Private _fileName As String = ""
        Private _fileSize As Long
        Private _fileCrc As String = ""
        Private _group As String = ""
        Private _enabled As Boolean = True
        Private _extract As Boolean
        Private _destination As String = ""
        Private _requiresPrevious As Boolean
        ''' <summary>
        ''' Both version bounds start as Nothing, unlike the string fields, which start empty, so
        ''' callers must allow for Nothing.
        ''' </summary>
        Private _requiresAppMinVersion As Version
        Private _supportsAppMaxVersion As Version
        Private _requiresRestart As Boolean
        Private _changes As String = ""
        Private _logo16 As Image
        Private _status As String = ""

        ''' <summary>
        ''' Set Name after FileName to keep a custom display name, because any later non-empty
        ''' FileName overwrites it.
        ''' </summary>
        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        <Category("")>
        <DefaultValue("")>
        <ParenthesizePropertyName(True)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property FileName() As String
            Get
                Return _fileName
            End Get
            Set(value As String)
                _fileName = value
                ' Only a non-empty value changes Name, which gets the last path segment:
                ' "Updates\tool.zip" gives Name "tool.zip", while an empty value leaves Name as it
                ' was.
                If _fileName.IsNotEmpty Then _name = If(_fileName.IsNotEmpty, Path.GetFileName(_fileName), "")
            End Set
        End Property

        <Category("")>
        <DefaultValue(0)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property FileSize() As Long
            Get
                Return _fileSize
            End Get
            Set(value As Long)
                _fileSize = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text; nothing in this class computes or checks it.
        ''' </summary>
        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property FileCrc() As String
            Get
                Return _fileCrc
            End Get
            Set(value As String)
                _fileCrc = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        Public Property Group() As String
            Get
                Return _group
            End Get
            Set(value As String)
                _group = value
            End Set
        End Property

        <Category("")>
        <DefaultValue(True)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
            End Set
        End Property

        <Category("")>
        <DefaultValue(False)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Extract() As Boolean
            Get
                Return _extract
            End Get
            Set(value As Boolean)
                _extract = value
            End Set
        End Property

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Destination() As String
            Get
                Return _destination
            End Get
            Set(value As String)
                _destination = value
            End Set
        End Property

        <Category("")>
        <DefaultValue(False)>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property RequiresPrevious() As Boolean
            Get
                Return _requiresPrevious
            End Get
            Set(value As Boolean)
                _requiresPrevious = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer skips this and goes through RequiresAppMinVersionText instead; Json.NET
        ''' handles it directly, since only the twin carries JsonIgnore.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Version), "0,0,0,0")>
        <XmlIgnore>
        Public Property RequiresAppMinVersion() As Version
            Get
                Return _requiresAppMinVersion
            End Get
            Set(value As Version)
                _requiresAppMinVersion = value
            End Set
        End Property

        ''' <summary>
        ''' A hidden string twin used only for XML, where it appears as the element
        ''' RequiresAppMinVersion. The getter yields Nothing when no version is set, so
        ''' XmlSerializer writes no element for it.
        ''' </summary>
        <Browsable(False)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <XmlElement("RequiresAppMinVersion")>
        <JsonIgnore>
        Public Property RequiresAppMinVersionText() As String
            Get
                Return If(_requiresAppMinVersion Is Nothing, Nothing, _requiresAppMinVersion.ToString())
            End Get
            Set(value As String)
                ' An empty or missing string becomes Version 0.0 rather than Nothing, so loading
                ' and then saving writes "0.0" back. "2.1.5" becomes Version 2.1.5, and text the
                ' Version constructor cannot parse makes it throw.
                _requiresAppMinVersion = If(String.IsNullOrEmpty(value), New Version(), New Version(value))
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Version), "0,0,0,0")>
        <XmlIgnore>
        Public Property SupportsAppMaxVersion() As Version
            Get
                Return _supportsAppMaxVersion
            End Get
            Set(value As Version)
                _supportsAppMaxVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Works like RequiresAppMinVersionText, including the 0.0 result for empty text.
        ''' </summary>
        <Browsable(False)>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <XmlElement("SupportsAppMaxVersion")>
        <JsonIgnore>
        Public Property SupportsAppMaxVersionText() As String
            Get
                Return If(_supportsAppMaxVersion Is Nothing, Nothing, _supportsAppMaxVersion.ToString())
            End Get
            Set(value As String)
                _supportsAppMaxVersion = If(String.IsNullOrEmpty(value), New Version(), New Version(value))
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(False)>
        Public Property RequiresRestart() As Boolean
            Get
                Return _requiresRestart
            End Get
            Set(value As Boolean)
                _requiresRestart = value
            End Set
        End Property

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        <XmlAttribute>
        Public Property Changes() As String
            Get
                Return _changes
            End Get
            Set(value As String)
                _changes = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored by both XML and JSON, so an image set here does not survive saving and loading
        ''' and has to be assigned at run time.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Image), Nothing)>
        <XmlIgnore>
        <JsonIgnore>
        Public Property Logo16() As Image
            Get
                Return _logo16
            End Get
            Set(value As Image)
                _logo16 = value
            End Set
        End Property

        ''' <summary>
        ''' Like Logo16, it is left out of both formats, so it only holds values set while the
        ''' program runs.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        <XmlIgnore>
        <JsonIgnore>
        Public Property Status() As String
            Get
                Return _status
            End Get
            Set(value As String)
                _status = value
            End Set
        End Property

    End Class
End Namespace
