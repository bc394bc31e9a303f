' Holds the options read by the plugin and ExifImage. Each DefaultValue attribute matches its
' initializer, so a property grid can tell changed values from defaults.
Imports System.ComponentModel

Public Class Settings

#Region "Const"

    ''' <summary>
    ''' A constant, so the same value can feed both the attribute and the initializer below.
    ''' </summary>
    Friend Const DEFAULT_NAME_MASK As String = "%DATETIMEDIGITIZED%"

#End Region

#Region "Properties"

    <Category(""), Description(""), Browsable(True)>
    <DefaultValue(DEFAULT_NAME_MASK)>
    Public Property NameMask As String = DEFAULT_NAME_MASK


    <Category(""), Description(""), Browsable(True)>
    <DefaultValue("yyyy-MMM-dd")>
    Public Property DateFormat As String = "yyyy-MMM-dd"


    <Category(""), Description(""), Browsable(True)>
    <DefaultValue(True)>
    Public Property LimitExifToFormats As Boolean = True


    <Category(""), Description(""), Browsable(True)>
    <DefaultValue("jpg;jpeg;jpe;jif;jfif;jfi")>
    Public Property LimitExifFormatsJpeg As String = "jpg;jpeg;jpe;jif;jfif;jfi"

    <Category(""), Description(""), Browsable(True)>
    <DefaultValue("heic;heics;heif;heifs")>
    Public Property LimitExifFormatsHeic As String = "heic;heics;heif;heifs"


    <Category(""), Description(""), Browsable(True)>
    <DefaultValue(False)>
    Public Property RemoveUnusedTags As Boolean

#End Region

End Class
