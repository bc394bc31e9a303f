' A dialog that shows a source item's path and path-existence setting, and sets the header text
' for the selected vertical tab. The constructor only stores the item; the Load handler then
' reassigns it through the SourceItem property, so that the controls are filled once they exist.
' Every later assignment to SourceItem refreshes the controls again through SettingsToGui.
Imports FS.Plugins
Imports FW

Namespace Forms
Public Class SourceItemEditor2

#Region "Properties"

  Private _sourceItem As SourceItem
  ''' <summary>
  ''' Gets or sets the source item for the form.
  ''' </summary>
  Public Property SourceItem As SourceItem
    Get
      Return _sourceItem
    End Get
    Set(value As SourceItem)
      _sourceItem = value
      ' The setter redraws the controls on every assignment, even when the same item is assigned
      ' again.
      SettingsToGui()
    End Set
  End Property

#End Region

#Region "Constructors"

  Public Sub New(item As SourceItem)
    ' This call is required by the designer.
    InitializeComponent()
    _sourceItem = item
  End Sub

#End Region

  Private Sub SourceItemEditor2_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    tabMain.SelectedTabColor = DesktopWindowManager.ColorizationColor

    ' Assigning the stored item to itself runs the setter, so SettingsToGui fills the controls
    ' after the form has loaded.
    SourceItem = _sourceItem

  End Sub

  Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
    ' On a modal dialog, setting DialogResult closes the form and returns OK.
    DialogResult = System.Windows.Forms.DialogResult.OK
  End Sub

  Private Sub tabMain_ActiveVerticalTabPageChanged(sender As Object, e As FW.Forms.Controls.VerticalTabControl.ActiveVerticalTabPageChangedEventArgs) Handles tabMain.ActiveVerticalTabPageChanged

    Dim newHeader As String = Nothing

    If Object.ReferenceEquals(e.NewTab, Me.tabMain_General) Then
      newHeader = "Customise the source item and edit any optional settings."
    ElseIf Object.ReferenceEquals(e.NewTab, Me.tabMain_Rules) Then
      newHeader = "Rules are processed in a top-to-bottom priority order."
    End If

    ' Any other tab, such as Options, gives Nothing and keeps the current header text.
    If newHeader IsNot Nothing AndAlso graHeader.Body <> newHeader Then
      graHeader.Body = newHeader
    End If

  End Sub

  Private Sub tabMain_TabIndexChanged(sender As Object, e As System.EventArgs)

  End Sub

  Private Sub lnkGeneral_IncludeSubFolders_LimitDepthNotice_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGeneral_IncludeSubFolders_LimitDepthNotice.LinkClicked
    tabMain.ActiveVerticalTabPage = tabMain_Options
    ControlHighlighter.Show(numAdvancedSettings_Options_MaximumFolderDepth, FW.Forms.Components.HighlightOptions.Highlight)
  End Sub

  Private Sub SettingsToGui()

    ' A null item shows an empty path.
    txtGeneral_Path.Text = If(_sourceItem IsNot Nothing, _sourceItem.Path, "")

    ' Each radio button stands for one AutoBoolean value, so EnsureExists = True checks only
    ' PathMustExist, and a null item leaves all three unchecked.
    radGeneral_EnsurePathExists_InheritFromProfile.Checked = (_sourceItem IsNot Nothing AndAlso _sourceItem.EnsureExists = AutoBoolean.Auto)
    radGeneral_EnsurePathExists_PathMustExist.Checked = (_sourceItem IsNot Nothing AndAlso _sourceItem.EnsureExists = AutoBoolean.True)
    radGeneral_EnsurePathExists_Ignore.Checked = (_sourceItem IsNot Nothing AndAlso _sourceItem.EnsureExists = AutoBoolean.False)

  End Sub


End Class
End Namespace
