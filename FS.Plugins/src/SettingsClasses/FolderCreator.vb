Imports System.ComponentModel

Namespace SettingsClasses

    ''' <summary>
    ''' Represents the Folder Creator tool in File Sieve.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.FolderCreator")>
    Public Class FolderCreator

        ''' <summary>
        ''' Settings for the folder creation tool: the active panel, the root path, the
        ''' numbered-mode range and the From Text source. Each DefaultValue that matches its
        ''' initializer makes XmlSerializer omit unchanged values, so change both together.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The name of the active panel.
        ''' </summary>
        <Category("Appearance")>
        <Description("")>
        <Browsable(True), DefaultValue(GetType(FolderCreatorPanel), "Introduction")>
        Public Property ActivePanel As FolderCreatorPanel = FolderCreatorPanel.Introduction


        ''' <summary>
        ''' The root path location that folders should be created within.
        ''' </summary>
        <Category("Behavior")>
        <Description("The root path location that folders should be created within.")>
        <Browsable(True), DefaultValue("")>
        Public Property RootPath As String = ""

        ''' <summary>
        ''' The naming mask used for the Numbered mode.
        ''' </summary>
        <Category("Behavior")>
        <Description("The naming mask used for the Numbered mode.")>
        <Browsable(True), DefaultValue("{index}")>
        Public Property Numbered_NamingMask As String = "{index}"

        ''' <summary>
        ''' Start, end and step are stored as plain integers. Nothing here requires StartFrom to be
        ''' at most Until, or Step to be non-zero.
        ''' </summary>
        <Category("Behavior")>
        <Description("")>
        <Browsable(True), DefaultValue(1)>
        Public Property Numbered_StartFrom As Integer = 1

        <Category("Behavior")>
        <Description("")>
        <Browsable(True), DefaultValue(20)>
        Public Property Numbered_Until As Integer = 20

        <Category("Behavior")>
        <Description("")>
        <Browsable(True), DefaultValue(1)>
        Public Property Numbered_Step As Integer = 1


        ''' <summary>
        ''' The naming mask used for the From Text mode.
        ''' </summary>
        <Category("Behavior")>
        <Description("The naming mask used for the From Text mode.")>
        <Browsable(True), DefaultValue("{index}")>
        Public Property FromText_NamingMask As String = "{index}"

        ''' <summary>
        ''' The From Text mode.
        ''' </summary>
        <Category("Behavior")>
        <Description("The From Text mode.")>
        <Browsable(True), DefaultValue(GetType(FromTextMode), "Text")>
        Public Property FromText_Mode As FromTextMode = FromTextMode.Text

        ''' <summary>
        ''' The full path and file name of the file for the From Text mode.
        ''' </summary>
        <Category("Behavior")>
        <Description("The full path and file name of the file for the From Text mode.")>
        <Browsable(True), DefaultValue("")>
        Public Property FromText_File As String = ""

        ''' <summary>
        ''' The text for the From Text mode.
        ''' </summary>
        <Category("Behavior")>
        <Description("The text for the From Text mode.")>
        <Browsable(True), DefaultValue("")>
        Public Property FromText_Text As String = ""


#Region "   Enums  "


        ''' <summary>
        ''' Represents the different panels available in the Folder Creator.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Xml.Serialization.XmlType("FS.Main.Forms.Extras.FolderCreator.FolderCreatorPanel")>
        Public Enum FolderCreatorPanel
            ''' <summary>
            ''' Represents the introduction panel.
            ''' </summary>
            Introduction
            ''' <summary>
            ''' Represents the numbered from panel.
            ''' </summary>
            Numbered
            ''' <summary>
            ''' Represents the from text panel.
            ''' </summary>
            FromText
        End Enum

        ''' <summary>
        ''' Represents the different From Text modes available in the Folder Creator.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Xml.Serialization.XmlType("FS.Main.Forms.Extras.FolderCreator.FromTextMode")>
        Public Enum FromTextMode
            ''' <summary>
            ''' DefaultValue on FromText_Mode names this member by the string "Text", so renaming it
            ''' means updating that attribute too. Enum members are written to XML by name.
            ''' </summary>
            [Text]
            TextFile
        End Enum

#End Region

    End Class

End Namespace
