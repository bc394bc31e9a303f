Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports Newtonsoft.Json

''' <summary>
''' A folder of the classification tree. Its Items are the rules that send a file here, and its
''' Folders are the sub-folders. The first folder of Settings.Folders is the root (the
''' destination itself). Saved as JSON with the settings, and exported/imported as .fsc files.
''' </summary>
Public Class Folder

  Public Sub New()
  End Sub

  Public Sub New(name As String)
    Me.Name = name
  End Sub

#Region " Shared "

  ''' <summary>
  ''' Fonts of the tree nodes: bold for a folder that holds rules, regular for one that does not.
  ''' Set by the editor before any folder is initialised.
  ''' </summary>
  Friend Shared Property RegularFont As Font
  Friend Shared Property BoldFont As Font

  ''' <summary>
  ''' Sets the Parent of every folder and rule below the given folders, so GetFullPath and
  ''' Item.Parent work after loading or after the tree was changed. The given folders are top
  ''' level (no parent).
  ''' </summary>
  Friend Shared Sub SetupMetadata(folders As List(Of Folder))
    If folders Is Nothing Then Return
    For Each topFolder In folders
      topFolder._parent = Nothing
      topFolder.SetupChildren()
    Next
  End Sub

  ''' <summary>
  ''' Reads a folder tree written by Save. Returns Nothing when the file can't be read or isn't a
  ''' folder tree.
  ''' </summary>
  Friend Shared Function Load(fileName As String) As Folder
    Try
      Dim loaded = JsonConvert.DeserializeObject(Of Folder)(File.ReadAllText(fileName))
      If loaded Is Nothing Then Return Nothing
      loaded.SetupChildren()
      Return loaded
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

#End Region

#Region " Properties "

  <Category(""), Description(""), Browsable(True), DefaultValue("")>
  Public Property Name As String = ""

  <Category(""), Description(""), Browsable(True), DefaultValue(True)>
  Public Property IsEnabled As Boolean = True

  <Category(""), Description(""), Browsable(True), DefaultValue(False)>
  Public Property IsExpanded As Boolean

  <Category(""), Description(""), Browsable(True)>
  Public Property Items As New List(Of Item)

  <Category(""), Description(""), Browsable(True)>
  Public Property Folders As New List(Of Folder)

  <JsonIgnore(), XmlIgnore(), Browsable(False)>
  Friend ReadOnly Property Parent As Folder
    Get
      Return _parent
    End Get
  End Property

  ''' <summary>
  ''' The folder's node in the editor's tree; Nothing until Initialise. Its Tag is this folder and
  ''' its Text is Name.
  ''' </summary>
  <JsonIgnore(), XmlIgnore(), Browsable(False)>
  Friend ReadOnly Property TreeNode As TreeNode
    Get
      Return _treeNode
    End Get
  End Property

#End Region

#Region " Methods "

  ''' <summary>
  ''' Creates the tree node for the editor (text, check state, font) and the rules' list rows.
  ''' </summary>
  Friend Sub Initialise()
    _treeNode = New TreeNode(Name) With {.Tag = Me, .Checked = IsEnabled}
    For Each folderItem In Items
      folderItem._parent = Me
    Next
    UpdateItemCount()
  End Sub

  ''' <summary>
  ''' Shows on the node whether the folder holds rules: bold with the count in its tooltip.
  ''' </summary>
  Friend Sub UpdateItemCount()
    If _treeNode Is Nothing Then Return
    Dim nodeFont = If(Items.Count > 0, BoldFont, RegularFont)
    If nodeFont IsNot Nothing Then _treeNode.NodeFont = nodeFont
    _treeNode.ToolTipText = String.Format("{0:N0} item(s)", Items.Count)
  End Sub

  ''' <summary>
  ''' The folder's path below the root, e.g. "Media\Audio"; "" for the root itself.
  ''' </summary>
  Friend Function GetFullPath() As String
    If _parent Is Nothing Then Return ""
    Return Path.Combine(_parent.GetFullPath(), Name)
  End Function

  ''' <summary>
  ''' Writes this folder and everything below it as JSON (the .fsc export).
  ''' </summary>
  Friend Function Save(fileName As String) As Boolean
    Try
      File.WriteAllText(fileName, JsonConvert.SerializeObject(Me, Formatting.Indented))
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  Public Overrides Function ToString() As String
    Return Name
  End Function

  Private Sub SetupChildren()
    For Each folderItem In Items
      folderItem._parent = Me
    Next
    For Each childFolder In Folders
      childFolder._parent = Me
      childFolder.SetupChildren()
    Next
  End Sub

#End Region

  Friend _parent As Folder
  Private _treeNode As TreeNode

End Class
