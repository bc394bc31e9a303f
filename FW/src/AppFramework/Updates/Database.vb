Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Xml.Serialization
Imports FW.IO.File
Imports FW.ExtensionMethods
Imports FW.AppFramework.Updates.File

Namespace AppFramework.Updates
  ''' <summary>
  ''' Describes an update package: its name, its version, the range of host application versions
  ''' allowed to install it, and the files it contains.
  ''' </summary>
  <Serializable>
  <XmlType("VellaZa.Framework.AppFramework.Updates.Database")>
  Public Class Database

#Region "Constructors"

    ''' <summary>
    ''' Files starts as an empty collection, which Save iterates when redistributable is True.
    ''' </summary>
    Public Sub New()
      _Files = New Collection( _
                      Of  File)
    End Sub

#End Region 'Constructors

#Region "Properties"

    <Category("")>
    <DefaultValue("")>
    <Description("The name of the database.")>
    <Browsable(True)>
    Public Property Name() As String = ""

    ''' <summary>
    ''' Starts at 1.0.0.0. ShouldSerializeVersion omits that value, so a file saved with the default
    ''' version loads back with the same default.
    ''' </summary>
    <Category("")>
    <Description("The version of the database.")>
    <Browsable(True)>
    Public Property Version() As Version = New Version(1, 0, 0, 0)

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeVersion() As Boolean
      ' The version is written only when it is neither empty nor exactly 1.0.0.0.
      Return Not _Version.IsEmpty AndAlso
             Not (Version.Major = 1 AndAlso
                  Version.Minor = 0 AndAlso
                  Version.Build = 0 AndAlso
                  Version.Revision = 0)
    End Function

    <Category("")>
    <DefaultValue("")>
    <Description("The description for the database.")>
    <Browsable(True)>
    Public Property Description() As String = ""

    <Category("Behavior")>
    <Description("The minimum required version of the host application " +
                 "that is needed to install this database update.")>
    <Browsable(True)>
    Public Property AppMinimumVersion() As Version

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeAppMinimumVersion() As Boolean
      ' An empty minimum version is left out of the saved file.
      Return Not AppMinimumVersion.IsEmpty
    End Function

    <Category("Behavior")>
    <Description("The maximum version of the host application that is needed to " +
       "install this database update; any versions higher than this will not " +
       "be able to install this update.")>
    <Browsable(True)>
    Public Property AppMaximumVersion() As Version

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeAppMaximumVersion() As Boolean
      ' An empty maximum version is left out of the saved file.
      Return Not AppMaximumVersion.IsEmpty
    End Function

    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property Files() As Collection( _
                      Of  File)
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeFiles() As Boolean
      Return ((Not _Files Is Nothing) _
              AndAlso (_Files.Count > 0))
    End Function

#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Has no argument checks. Whatever the serializer returns, including Nothing, is passed
    ''' straight to the caller.
    ''' </summary>
    Public Shared Function Load(fileName As String) _
      As Database
      Return FW.IO.File.Serializer.LoadJson(Of Database)(
        fileName, FW.IO.File.Serializer.SerializerOptions.None)
    End Function

    ''' <summary>
    ''' Saves the database to the proper location.
    ''' </summary>
    ''' <param name="fileName">
    ''' The name of the file to save the database to.</param>
    ''' <returns>
    ''' True if it was a success, or false if it wasn't.</returns>
    Public Function Save(ByVal fileName As String,
                         Optional redistributable As Boolean = False) _
      As (success As Boolean, [error] As String)
      ' For a redistributable save, each file's FileName is stored here and blanked, so the
      ' written JSON carries empty names. The names are restored after writing. Each file's
      ' GetHashCode must differ from the others and must not change when FileName is cleared. A
      ' duplicate hash makes Add throw, and a changed hash makes the restore lookup throw.
      Dim namesByHashCode As New Dictionary(Of Int32, String)
      If redistributable Then
        For Each dbFile In Files
          namesByHashCode.Add(dbFile.GetHashCode, dbFile.FileName)
          dbFile.FileName = ""
        Next
      End If
      ' Save the database information.
      Dim success = Serializer.SaveJson(Of Database)(Me, fileName, Serializer.SerializerOptions.Indented)
      ' This restore runs only if SaveJson returns. If SaveJson throws, the files keep their
      ' blanked names.
      If redistributable Then
        For Each dbFile In Files
          dbFile.FileName = namesByHashCode.Item(dbFile.GetHashCode)
        Next
      End If
      ' Passes the serializer's result through unchanged, including any error text, unlike
      ' Theme.Save.
      Return success
    End Function

#End Region 'Methods

    ''' <summary>
    ''' Every placeholder code begins with its group prefix and ends with "%". For example, PATH_APP
    ''' is "%PATH_" followed by "APP%".
    ''' </summary>
    <Serializable>
    <XmlType("VellaZa.Framework.AppFramework.Updates.Database.Constants")>
    Public NotInheritable Class Constants

      ''' <summary>
      ''' Contains the string constants used to path the 
      ''' constant filenames in the database.
      ''' </summary>
      <Serializable>
      <XmlType("VellaZa.Framework.AppFramework.Updates.Database.Constants.Filenames")>
      Public NotInheritable Class Filenames
        ''' <summary>
        ''' Represents the common filename for the installed database file.
        ''' </summary>
        Public Const DATABASE_FILENAME As String = "!AFDB.JSO"

        ''' <summary>
        ''' Represents the common extension for an exported database file.
        ''' </summary>
        Public Const DATABASE_EXPORTED_EXTENSION As String = "afu"
      End Class

      ''' <summary>
      ''' Contains the string codes used to represent a constant path
      ''' or file in the database.
      ''' </summary>
      <Serializable>
      <XmlType("VellaZa.Framework.AppFramework.Updates.Database.Constants.Codes")>
      Public NotInheritable Class Codes

        ''' <summary>
        ''' Contains the string codes used to represent a constant path in
        ''' the database.
        ''' </summary>
        <Serializable>
        <XmlType("VellaZa.Framework.AppFramework.Updates.Database.Constants.Codes.Path")>
        Public NotInheritable Class Path
          ''' <summary>
          ''' Represents the string prefix for paths in the database.
          ''' </summary>
          Public Const PATH As String = "%PATH_"

          ''' <summary>
          ''' Represents the string code for the path where the host application is installed.
          ''' </summary>
          Public Const PATH_APP As String = "%PATH_APP%"

          ''' <summary>
          ''' Represents the string code for the folder where the application stores 
          ''' user settings, automatic updates, plugins, themes, logfiles, and 
          ''' profiler-guided optimization profiles.
          ''' </summary>
          Public Const PATH_APPDATA As String = "%PATH_APPDATA%"

          ''' <summary>
          ''' Represents the string code for the folder where the application stores
          ''' its logfiles.
          ''' </summary>
          Public Const PATH_LOGS As String = "%PATH_LOGS%"

          ''' <summary>
          ''' Represents the string code for the folder where the application
          ''' checks for automatic updates.
          ''' </summary>
          Public Const PATH_UPDATES As String = "%PATH_UPDATES%"

          ''' <summary>
          ''' Represents the string code for the folder where the application
          ''' checks for plugins.
          ''' </summary>
          Public Const PATH_PLUGINS As String = "%PATH_PLUGINS%"

          ''' <summary>
          ''' Represents the string code for the path where the application checks
          ''' for new themes.
          ''' </summary>
          Public Const PATH_THEMES As String = "%PATH_THEMES%"

          ''' <summary>
          ''' Represents the string code for the path where the application checks
          ''' for external tools.
          ''' </summary>
          Public Const PATH_TOOLS As String = "%PATH_TOOLS%"

          ''' <summary>
          ''' Represents the string code for the path where the application checks
          ''' for profiler-guided optimization profiles.
          ''' </summary>
          Public Const PATH_PGO As String = "%PATH_PGO%"
        End Class

        ''' <summary>
        ''' Contains the string codes used to represent a constant file in 
        ''' the database.
        ''' </summary>
        <Serializable>
        <XmlType("VellaZa.Framework.AppFramework.Updates.Database.Constants.Codes.File")>
        Public NotInheritable Class File
          ''' <summary>
          ''' Represents the string prefix for files in the database.
          ''' </summary>
          Public Const FILE As String = "%FILE_"

          ''' <summary>
          ''' Represents the string code for the filename of the 
          ''' host application executable.
          ''' </summary>
          Public Const FILE_APP As String = "%FILE_APP%"

          ''' <summary>
          ''' Represents the string code for the filename of the archiver, if it 
          ''' is included in the database.
          ''' </summary>
          Public Const FILE_ARCHIVER As String = "%FILE_ARCHIVER%"

          ''' <summary>
          ''' Represents the string code for the filename of the log file
          ''' from inside the application data directory.
          ''' </summary>
          Public Const FILE_LOG As String = "%FILE_LOG%"

          ''' <summary>
          ''' Represents the string code for the filename of the plugins file
          ''' from inside the application data directory.
          ''' </summary>
          Public Const FILE_PLUGINS As String = "%FILE_PLUGINS%"

          ''' <summary>
          ''' Represents the string code for the filename of the settings file
          ''' from inside the application data directory.
          ''' </summary>
          Public Const FILE_SETTINGS As String = "%FILE_SETTINGS%"

          ''' <summary>
          ''' Represents the string code for the filename of the minimal file
          ''' required to install the application and the database(s).
          ''' </summary>
          Public Const FILE_SYSTEM As String = "%FILE_SYSTEM%"
        End Class

        ''' <summary>
        ''' Contains the string codes used to represent a constant path in
        ''' Windows, in the database.
        ''' </summary>
        <Serializable>
        <XmlType("VellaZa.Framework.AppFramework.Updates.Database.Constants.Codes.Windows")>
        Public NotInheritable Class Windows
          ''' <summary>
          ''' Represents the string prefix for Windows paths in 
          ''' the database.
          ''' </summary>
          Public Const WIN As String = "%WIN_"

          ''' <summary>
          ''' Represents the string code for the path to the Windows Application Data 
          ''' folder.
          ''' </summary>
          Public Const WIN_APPDATA As String = "%WIN_APPDATA%"

          ''' <summary>
          ''' Represents the string code for the path to the Windows Desktop folder.
          ''' </summary>
          Public Const WIN_DESKTOP As String = "%WIN_DESKTOP%"

          ''' <summary>
          ''' Represents the string code for the path to the My Documents folder.
          ''' </summary>
          Public Const WIN_MYDOCS As String = "%WIN_MYDOCS%"

          ''' <summary>
          ''' Represents the string code for the path to the My Videos folder.
          ''' </summary>
          Public Const WIN_MYVIDEOS As String = "%WIN_MYVIDEOS%"

          ''' <summary>
          ''' Represents the string code for the path to the Program Files folder.
          ''' </summary>
          Public Const WIN_PROGRAMFILES As String = "%WIN_PROGRAMFILES%"

          ''' <summary>
          ''' Represents the string code for the path to the Start Menu folder.
          ''' </summary>
          Public Const WIN_STARTMENU As String = "%WIN_STARTMENU%"

          ''' <summary>
          ''' Represents the string code for the path where files are stored that
          ''' are required for the system to operate.
          ''' </summary>
          Public Const WIN_SYSTEM As String = "%WIN_SYSTEM%"

          ''' <summary>
          ''' Represents the string code for the path to the Start Menu Startup folder.
          ''' </summary>
          Public Const WIN_STARTUP As String = "%WIN_STARTUP%"

          ''' <summary>
          ''' Represents the string code for the path to the User Profile folder.
          ''' </summary>
          Public Const WIN_USERPROFILE As String = "%WIN_USERPROFILE%"

          ''' <summary>
          ''' Represents the string code for the path to the Windows folder.
          ''' </summary>
          Public Const WIN_WINDOWS As String = "%WIN_WINDOWS%"
        End Class
      End Class
    End Class
  End Class
End Namespace
