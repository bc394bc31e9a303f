Imports FS.Plugins.Forms.Editors

Namespace Forms.Editors
Partial Class SettingsEditor
	Inherits FS.Plugins.Forms.Editors.SettingsEditor

	Friend WithEvents JPEGInterchangeFormatLengthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CompressedBitsPerPixelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents DateTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ImageDescriptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MakeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ModelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents BodySerialNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents CameraOwnerNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ISOSpeedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ISOSpeedLatitudeYyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ISOSpeedLatitudeZzzToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ApertureValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ShutterSpeedValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents LightSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FlashToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ExposureModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents WhiteBalanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents SettingsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ContrastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SaturationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SharpnessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FlashEnergyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MeteringModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ExposureTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ColorSpaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MakerNoteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FocalLengthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FocalPlaneXResolutionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FocalPlaneYResolutionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FocalPlaneResolutionUnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SensingMethodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents MetadataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ArtistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CopyrightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents XPTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents XPCommentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents XPAuthorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents XPKEywordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents XPSubjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents UserCommentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents EXIFVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ImageUniqueIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents StripOffsetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents StripByteCountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents YCbCrCoefficientsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents YCbCrSubSamplingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents YCbCrPositioningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents OrientationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents OtherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FlashpixVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ReferenceBlackWhiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents Other1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
