' A dialog that edits how the active profile decides that a target file matches its source: either
' by comparing chosen metadata fields or by hashing file content. On load, it fills the hash combo
' box and then copies the profile's overwrite options into the controls. The OK footer button
' checks the input, writes the controls straight back into Core.Profiles.Active.OverwriteOptions
' and closes with OK. The cancel button closes without touching the profile. The two radio buttons
' decide which panel of controls can be used.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Xml.Serialization

Namespace Forms
<XmlType("FS.Main.Forms.OverwriteRulesOptions")> Friend Class OverwriteRulesOptions
    Inherits Form
    ''' <summary>
    ''' False while Load fills the controls from settings; it is set to True only after
    ''' SettingsToGui has run.
    ''' </summary>
    Private userFired As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub OverwriteRulesOptions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Enable default buttons
        graFooter.SetupDefaultButtons()

        ' Register
        Startup.App.Forms.Register(Me, CType(41, FW.AppFramework.AppForms.RegisterFormOptions))

        ' Setup comparison hash lists
        With cboCompareHashes_Hash
            ' Repainting is suspended while the list is rebuilt. Clearing first means a repeated
            ' load does not add the items twice.
            .BeginUpdate()
            .Items.Clear()
            ' Separators only group the list. Each selectable item carries a ComparisonHashes
            ' value as its data. SettingsToGui selects an item by that value, and GuiToSettings
            ' reads it back.
            .Items.Add(New FW.Forms.Controls.ComboBoxEx.ComboBoxExItemSeparator("SHA"))
            .Items.Add(New FW.Forms.Controls.ComboBoxEx.ComboBoxExItem("SHA-1", cboCompareHashes_Hash.TransparentImage, FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.sha1) With {.TextSubtitle = "default"})
            .Items.Add(FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.sha256, "SHA-256", cboCompareHashes_Hash.TransparentImage)
            .Items.Add(FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.sha384, "SHA-384", cboCompareHashes_Hash.TransparentImage)
            .Items.Add(FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.sha512, "SHA-512", cboCompareHashes_Hash.TransparentImage)
            .Items.Add(New FW.Forms.Controls.ComboBoxEx.ComboBoxExItemSeparator("Other"))
            .Items.Add(FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.md5, "MD5", cboCompareHashes_Hash.TransparentImage)
            .Items.Add(FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes.crc32, "CRC32", cboCompareHashes_Hash.TransparentImage)
            .EndUpdate()
        End With

        ' Populate from settings
        SettingsToGui()

        ' Set user-fired trigger
        Me.userFired = True
    End Sub

    Private Sub OverwriteRulesOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Both radios share this handler. The panel state depends on which radio raised the event, not
    ''' on its Checked value.
    ''' </summary>
    Private Sub radCompareMetadata_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radCompareMetadata.CheckedChanged, radCompareContent.CheckedChanged
        Dim state As Boolean = (sender Is Me.radCompareMetadata)
        Me.panelCompareMetadata.Enabled = state
        Me.panelCompareHashes.Enabled = Not state
    End Sub

    ''' <summary>
    ''' OK path. Metadata mode with no field ticked shows a message and returns before DialogResult
    ''' is set, so the dialog stays open and the profile is unchanged. Content mode skips this
    ''' check.
    ''' </summary>
    Private Sub graFooter_Button2Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button2Clicked
        ' Handle invalid settings on GUI
        If (Me.radCompareMetadata.Checked AndAlso Not Me.chkCompareMetadata_FileName.Checked AndAlso Not Me.chkCompareMetadata_FileSize.Checked AndAlso Not Me.chkCompareMetadata_DateCreated.Checked AndAlso Not Me.chkCompareMetadata_DateModified.Checked AndAlso Not Me.chkCompareMetadata_DateAccessed.Checked) Then
            Common.Messages.OverwriteRules_NoComparisonMetadataFieldsSelected()
            Return
        End If

        ' Push settings
        GuiToSettings()

        ' Close form
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub graFooter_Button1Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button1Clicked
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Setting the radios' Checked here raises their CheckedChanged handler, which also sets which
    ''' panel is enabled.
    ''' </summary>
    Private Sub SettingsToGui()
        ' Metadata
        Me.radCompareMetadata.Checked = (Core.Profiles.Active.OverwriteOptions.ComparisonMethod = FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Metadata)
        ' Each box is ticked when its flag bit is set. For example, stored fields FileName Or
        ' FileSize tick only those two boxes.
        Me.chkCompareMetadata_FileName.Checked = CBool(Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields And FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileName)
        Me.chkCompareMetadata_FileSize.Checked = CBool(Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields And FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileSize)
        Me.chkCompareMetadata_DateCreated.Checked = CBool(Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields And FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateCreated)
        Me.chkCompareMetadata_DateModified.Checked = CBool(Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields And FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateModified)
        Me.chkCompareMetadata_DateAccessed.Checked = CBool(Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields And FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateAccessed)

        ' Content
        Me.radCompareContent.Checked = (Core.Profiles.Active.OverwriteOptions.ComparisonMethod = FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Content)
        ' Picks the item whose data equals the stored algorithm.
        Me.cboCompareHashes_Hash.SelectItemByData(Core.Profiles.Active.OverwriteOptions.ComparisonContentHashAlgorithm, -1)

    End Sub

    ''' <summary>
    ''' Writes directly into the active profile, with no copy to roll back. The method is assigned
    ''' only for the checked radio, so if neither is checked the stored method is left as it was.
    ''' </summary>
    Private Sub GuiToSettings()
        ' Metadata
        If Me.radCompareMetadata.Checked Then Core.Profiles.Active.OverwriteOptions.ComparisonMethod = FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Metadata
        ' The flags are reset to no fields before the ticked boxes are OR-ed in, so unticked
        ' fields are cleared rather than kept from before. The fields and the hash are saved
        ' whichever method is chosen, so switching modes later keeps both.
        Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields = Nothing
        If Me.chkCompareMetadata_FileName.Checked Then Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields = Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields Or FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileName
        If Me.chkCompareMetadata_FileSize.Checked Then Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields = Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields Or FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileSize
        If Me.chkCompareMetadata_DateCreated.Checked Then Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields = Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields Or FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateCreated
        If Me.chkCompareMetadata_DateModified.Checked Then Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields = Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields Or FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateModified
        If Me.chkCompareMetadata_DateAccessed.Checked Then Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields = Core.Profiles.Active.OverwriteOptions.ComparisonMetadataFields Or FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateAccessed

        ' Content
        If Me.radCompareContent.Checked Then Core.Profiles.Active.OverwriteOptions.ComparisonMethod = FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Content
        ' The cast relies on every selectable item holding a ComparisonHashes value as its data.
        Core.Profiles.Active.OverwriteOptions.ComparisonContentHashAlgorithm = DirectCast(Me.cboCompareHashes_Hash.SelectedItemData, FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes)
    End Sub

End Class
End Namespace
