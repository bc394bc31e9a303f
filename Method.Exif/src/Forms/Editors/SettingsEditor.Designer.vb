Namespace Forms.Editors
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.cmdNameMask_NameMaskCodes = New System.Windows.Forms.Button()
        Me.cmdTestImage = New System.Windows.Forms.Button()
        Me.txtDateTimeFormat = New System.Windows.Forms.TextBox()
        Me.labDateTimeFormat = New System.Windows.Forms.Label()
        Me.cmdExifViewer = New System.Windows.Forms.Button()
        Me.txtNameMask = New System.Windows.Forms.TextBox()
        Me.labNameMask = New System.Windows.Forms.Label()
        Me.ctxTags = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxTags_Image = New System.Windows.Forms.ToolStripMenuItem()
        Me.WidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BitsPerSampleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorSpaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompressionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhotometricInterpretationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SamplesPerPixelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RowsPerStripToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StripOffsetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StripByteCountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StripRowCountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PixelScaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PixelXDimensionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PixelYDimensionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XResolutionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YResolutionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResolutionUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JPEGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JPEGInterchangeFormatLengthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompressedBitsPerPixelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageDescriptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YCbCrCoefficientsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YCbCrSubSamplingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YCbCrPositioningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContrastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaturationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SharpnessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTags_Dates = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhotoTakenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OriginalPhotoTakenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTags_Location = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSVersionIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSLatitudeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSLongitudeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSAltitudeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSDatestampToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSTimestampToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSSatellitesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSMeasureModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DPSDOPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSSpeedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSTrackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSImageDirectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSMapDatumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DPSDestLatitudeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSDestLongitudeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSDestBearingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSDestDistanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSProcessingMoethodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSAreaInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSDateStampToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSDifferentialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSLatitudeRefToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSLongitudeRefToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSAltitudeRefToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSSpeedRefToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSTrackRefToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPSImageDirectionRefToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTags_Hardware = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakerNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BodySerialNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CameraOwnerNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LensMakeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LensModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LensSerialNumberToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LensSpecificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LensSerialNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ISOSpeedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ISOSpeedLatitudeYyyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ISOSpeedLatitudeZzzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ApertureValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutterSpeedValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LightSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlashToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlashEnergyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlashEnergy2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExposureModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WhiteBalanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeteringModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExposureTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FocalLengthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FocalLengthIn35mmFilmToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FocalPlaneXResolutionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FocalPlaneYResolutionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FocalPlaneResolutionUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SensingMethodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrientationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoftwareToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MetadataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArtistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyrightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserCommentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.XPTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XPCommentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XPAuthorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XPKEywordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XPSubjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.EXIFVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageUniqueIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.OtherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlashpixVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReferenceBlackWhiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Other1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanarConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferFunctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WhitePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrimaryChromaticitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExposureProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpectralSensitivityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OECFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SensitivityTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardOutputSensitivityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecommendedExposureIndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComponentsConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Other2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrightnessValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExposureBiasValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaxApertureValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubjectDistanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubjectAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubsecTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubsecTimeOriginalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubsecTimeDigitizedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelatedSoundFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpatialFrequencyResponseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpatialFrequencyResponse2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubjectLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExposureIndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Other3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SceneTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CFAPatternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CFAPattern2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomRenderedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DigitalZoomRatioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SceneCaptureTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GainControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeviceSettingDescriptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubjectDistanceRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxTags_ResetToDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.labHeaderExample = New System.Windows.Forms.Label()
        Me.txtTestImage = New System.Windows.Forms.TextBox()
        Me.labTestImage = New System.Windows.Forms.Label()
        Me.labExample = New System.Windows.Forms.Label()
        Me.chkLimitToFormats = New System.Windows.Forms.CheckBox()
        Me.labLimitToFormats = New System.Windows.Forms.Label()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.labTestImageStatus = New System.Windows.Forms.Label()
        Me.labRemoveUnusedTags = New System.Windows.Forms.Label()
        Me.chkRemoveUnusedTags = New System.Windows.Forms.CheckBox()
        Me.ctxTags.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {"|"c}
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'cmdNameMask_NameMaskCodes
        '
        Me.cmdNameMask_NameMaskCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNameMask_NameMaskCodes.Image = My.Resources.Resources.symbol_percent_popup
        Me.cmdNameMask_NameMaskCodes.Location = New System.Drawing.Point(436, 24)
        Me.cmdNameMask_NameMaskCodes.Name = "cmdNameMask_NameMaskCodes"
        Me.cmdNameMask_NameMaskCodes.Size = New System.Drawing.Size(33, 25)
        Me.cmdNameMask_NameMaskCodes.TabIndex = 20
        Me.ToolTip.SetToolTip(Me.cmdNameMask_NameMaskCodes, "Mask Codes|Rename Mask codes.")
        Me.cmdNameMask_NameMaskCodes.UseVisualStyleBackColor = True
        '
        'cmdTestImage
        '
        Me.cmdTestImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTestImage.BackColor = System.Drawing.Color.Transparent
        Me.cmdTestImage.Image = My.Resources.Resources.folder
        Me.cmdTestImage.Location = New System.Drawing.Point(436, 254)
        Me.cmdTestImage.Name = "cmdTestImage"
        Me.cmdTestImage.Size = New System.Drawing.Size(33, 25)
        Me.cmdTestImage.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.cmdTestImage, "Browse for Test Image|Use a file browser dialog to select a test image.")
        Me.cmdTestImage.UseVisualStyleBackColor = False
        '
        'txtDateTimeFormat
        '
        Me.txtDateTimeFormat.Location = New System.Drawing.Point(119, 53)
        Me.txtDateTimeFormat.Name = "txtDateTimeFormat"
        Me.txtDateTimeFormat.Size = New System.Drawing.Size(314, 21)
        Me.txtDateTimeFormat.TabIndex = 22
        Me.txtDateTimeFormat.Text = "yyyy-MMM-dd"
        Me.ToolTip.SetToolTip(Me.txtDateTimeFormat, "DateTime Format|How any date-time values should be formatted.")
        '
        'labDateTimeFormat
        '
        Me.labDateTimeFormat.AutoSize = True
        Me.labDateTimeFormat.BackColor = System.Drawing.Color.Transparent
        Me.labDateTimeFormat.Location = New System.Drawing.Point(24, 56)
        Me.labDateTimeFormat.Name = "labDateTimeFormat"
        Me.labDateTimeFormat.Size = New System.Drawing.Size(89, 13)
        Me.labDateTimeFormat.TabIndex = 21
        Me.labDateTimeFormat.Text = "DateTime Format"
        Me.ToolTip.SetToolTip(Me.labDateTimeFormat, "DateTime Format|How any date-time values should be formatted.")
        '
        'cmdExifViewer
        '
        Me.cmdExifViewer.BackColor = System.Drawing.Color.Transparent
        Me.cmdExifViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExifViewer.Location = New System.Drawing.Point(344, 281)
        Me.cmdExifViewer.Name = "cmdExifViewer"
        Me.cmdExifViewer.Size = New System.Drawing.Size(89, 23)
        Me.cmdExifViewer.TabIndex = 25
        Me.cmdExifViewer.Text = "EXIF &Viewer..."
        Me.ToolTip.SetToolTip(Me.cmdExifViewer, "EXIF &Viewer|Display the EXIF viewer...")
        Me.cmdExifViewer.UseVisualStyleBackColor = False
        '
        'txtNameMask
        '
        Me.txtNameMask.Location = New System.Drawing.Point(119, 26)
        Me.txtNameMask.Name = "txtNameMask"
        Me.txtNameMask.Size = New System.Drawing.Size(314, 21)
        Me.txtNameMask.TabIndex = 19
        Me.txtNameMask.Text = "%DATETIMEDIGITIZED%"
        '
        'labNameMask
        '
        Me.labNameMask.AutoSize = True
        Me.labNameMask.BackColor = System.Drawing.Color.Transparent
        Me.labNameMask.Location = New System.Drawing.Point(52, 29)
        Me.labNameMask.Name = "labNameMask"
        Me.labNameMask.Size = New System.Drawing.Size(61, 13)
        Me.labNameMask.TabIndex = 18
        Me.labNameMask.Text = "Name Mask"
        '
        'ctxTags
        '
        Me.ctxTags.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxTags_Image, Me.ctxTags_Dates, Me.ctxTags_Location, Me.ctxTags_Hardware, Me.SoftwareToolStripMenuItem, Me.ToolStripSeparator7, Me.MetadataToolStripMenuItem, Me.ToolStripSeparator10, Me.Other1ToolStripMenuItem1, Me.Other2ToolStripMenuItem, Me.Other3ToolStripMenuItem, Me.ToolStripSeparator11, Me.ctxTags_ResetToDefault})
        Me.ctxTags.Name = "ctxTags"
        Me.ctxTags.Size = New System.Drawing.Size(158, 242)
        '
        'ctxTags_Image
        '
        Me.ctxTags_Image.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WidthToolStripMenuItem, Me.HeightToolStripMenuItem, Me.BitsPerSampleToolStripMenuItem, Me.ColorSpaceToolStripMenuItem, Me.CompressionToolStripMenuItem, Me.PhotometricInterpretationToolStripMenuItem, Me.SamplesPerPixelToolStripMenuItem, Me.RowsPerStripToolStripMenuItem, Me.StripOffsetsToolStripMenuItem, Me.StripByteCountsToolStripMenuItem, Me.StripRowCountsToolStripMenuItem, Me.PixelScaleToolStripMenuItem, Me.PixelXDimensionToolStripMenuItem, Me.PixelYDimensionToolStripMenuItem, Me.XResolutionToolStripMenuItem, Me.YResolutionToolStripMenuItem, Me.ResolutionUnitToolStripMenuItem, Me.JPEGToolStripMenuItem, Me.JPEGInterchangeFormatLengthToolStripMenuItem, Me.CompressedBitsPerPixelToolStripMenuItem, Me.ImageDescriptionToolStripMenuItem, Me.YCbCrCoefficientsToolStripMenuItem, Me.YCbCrSubSamplingToolStripMenuItem, Me.YCbCrPositioningToolStripMenuItem, Me.ToolStripSeparator6, Me.SettingsToolStripMenuItem1})
        Me.ctxTags_Image.Name = "ctxTags_Image"
        Me.ctxTags_Image.Size = New System.Drawing.Size(157, 22)
        Me.ctxTags_Image.Text = "Image"
        '
        'WidthToolStripMenuItem
        '
        Me.WidthToolStripMenuItem.Name = "WidthToolStripMenuItem"
        Me.WidthToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.WidthToolStripMenuItem.Tag = "%IMAGEWIDTH%"
        Me.WidthToolStripMenuItem.Text = "Width"
        '
        'HeightToolStripMenuItem
        '
        Me.HeightToolStripMenuItem.Name = "HeightToolStripMenuItem"
        Me.HeightToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.HeightToolStripMenuItem.Tag = "%IMAGEHEIGHT%"
        Me.HeightToolStripMenuItem.Text = "Height"
        '
        'BitsPerSampleToolStripMenuItem
        '
        Me.BitsPerSampleToolStripMenuItem.Name = "BitsPerSampleToolStripMenuItem"
        Me.BitsPerSampleToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.BitsPerSampleToolStripMenuItem.Tag = "%BITSPERSAMPLE%"
        Me.BitsPerSampleToolStripMenuItem.Text = "Bits Per Sample"
        '
        'ColorSpaceToolStripMenuItem
        '
        Me.ColorSpaceToolStripMenuItem.Name = "ColorSpaceToolStripMenuItem"
        Me.ColorSpaceToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ColorSpaceToolStripMenuItem.Tag = "%COLORSPACE%"
        Me.ColorSpaceToolStripMenuItem.Text = "Color Space"
        '
        'CompressionToolStripMenuItem
        '
        Me.CompressionToolStripMenuItem.Name = "CompressionToolStripMenuItem"
        Me.CompressionToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.CompressionToolStripMenuItem.Tag = "%COMPRESSION%"
        Me.CompressionToolStripMenuItem.Text = "Compression"
        '
        'PhotometricInterpretationToolStripMenuItem
        '
        Me.PhotometricInterpretationToolStripMenuItem.Name = "PhotometricInterpretationToolStripMenuItem"
        Me.PhotometricInterpretationToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.PhotometricInterpretationToolStripMenuItem.Tag = "%PHOTOMETRICINTERPRETATION%"
        Me.PhotometricInterpretationToolStripMenuItem.Text = "Photometric Interpretation"
        '
        'SamplesPerPixelToolStripMenuItem
        '
        Me.SamplesPerPixelToolStripMenuItem.Name = "SamplesPerPixelToolStripMenuItem"
        Me.SamplesPerPixelToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.SamplesPerPixelToolStripMenuItem.Tag = "%SAMPLESPERPIXEL%"
        Me.SamplesPerPixelToolStripMenuItem.Text = "Samples Per Pixel"
        '
        'RowsPerStripToolStripMenuItem
        '
        Me.RowsPerStripToolStripMenuItem.Name = "RowsPerStripToolStripMenuItem"
        Me.RowsPerStripToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.RowsPerStripToolStripMenuItem.Tag = "%ROWSPERSTRIP%"
        Me.RowsPerStripToolStripMenuItem.Text = "Rows Per Strip"
        '
        'StripOffsetsToolStripMenuItem
        '
        Me.StripOffsetsToolStripMenuItem.Name = "StripOffsetsToolStripMenuItem"
        Me.StripOffsetsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.StripOffsetsToolStripMenuItem.Tag = "%StripOffsets%"
        Me.StripOffsetsToolStripMenuItem.Text = "Strip Offsets"
        '
        'StripByteCountsToolStripMenuItem
        '
        Me.StripByteCountsToolStripMenuItem.Name = "StripByteCountsToolStripMenuItem"
        Me.StripByteCountsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.StripByteCountsToolStripMenuItem.Tag = "%StripByteCounts%"
        Me.StripByteCountsToolStripMenuItem.Text = "Strip Byte Counts"
        '
        'StripRowCountsToolStripMenuItem
        '
        Me.StripRowCountsToolStripMenuItem.Name = "StripRowCountsToolStripMenuItem"
        Me.StripRowCountsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.StripRowCountsToolStripMenuItem.Tag = "%STRIPROWCOUNTS%"
        Me.StripRowCountsToolStripMenuItem.Text = "Strip Row Counts"
        '
        'PixelScaleToolStripMenuItem
        '
        Me.PixelScaleToolStripMenuItem.Name = "PixelScaleToolStripMenuItem"
        Me.PixelScaleToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.PixelScaleToolStripMenuItem.Tag = "%PIXELSCALE%"
        Me.PixelScaleToolStripMenuItem.Text = "Pixel Scale"
        '
        'PixelXDimensionToolStripMenuItem
        '
        Me.PixelXDimensionToolStripMenuItem.Name = "PixelXDimensionToolStripMenuItem"
        Me.PixelXDimensionToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.PixelXDimensionToolStripMenuItem.Tag = "%PixelXDimension%"
        Me.PixelXDimensionToolStripMenuItem.Text = "Pixel X Dimension"
        '
        'PixelYDimensionToolStripMenuItem
        '
        Me.PixelYDimensionToolStripMenuItem.Name = "PixelYDimensionToolStripMenuItem"
        Me.PixelYDimensionToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.PixelYDimensionToolStripMenuItem.Tag = "%PixelYDimension%"
        Me.PixelYDimensionToolStripMenuItem.Text = "Pixel Y Dimension"
        '
        'XResolutionToolStripMenuItem
        '
        Me.XResolutionToolStripMenuItem.Name = "XResolutionToolStripMenuItem"
        Me.XResolutionToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.XResolutionToolStripMenuItem.Tag = "%XResolution%"
        Me.XResolutionToolStripMenuItem.Text = "X Resolution"
        '
        'YResolutionToolStripMenuItem
        '
        Me.YResolutionToolStripMenuItem.Name = "YResolutionToolStripMenuItem"
        Me.YResolutionToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.YResolutionToolStripMenuItem.Tag = "%YResolution%"
        Me.YResolutionToolStripMenuItem.Text = "Y Resolution"
        '
        'ResolutionUnitToolStripMenuItem
        '
        Me.ResolutionUnitToolStripMenuItem.Name = "ResolutionUnitToolStripMenuItem"
        Me.ResolutionUnitToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ResolutionUnitToolStripMenuItem.Tag = "%ResolutionUnit%"
        Me.ResolutionUnitToolStripMenuItem.Text = "Resolution Unit"
        '
        'JPEGToolStripMenuItem
        '
        Me.JPEGToolStripMenuItem.Name = "JPEGToolStripMenuItem"
        Me.JPEGToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.JPEGToolStripMenuItem.Tag = "%JPEGInterchangeFormat%"
        Me.JPEGToolStripMenuItem.Text = "JPEG Interchange Format"
        '
        'JPEGInterchangeFormatLengthToolStripMenuItem
        '
        Me.JPEGInterchangeFormatLengthToolStripMenuItem.Name = "JPEGInterchangeFormatLengthToolStripMenuItem"
        Me.JPEGInterchangeFormatLengthToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.JPEGInterchangeFormatLengthToolStripMenuItem.Tag = "%JPEGInterchangeFormatLength%"
        Me.JPEGInterchangeFormatLengthToolStripMenuItem.Text = "JPEG Interchange Format Length"
        '
        'CompressedBitsPerPixelToolStripMenuItem
        '
        Me.CompressedBitsPerPixelToolStripMenuItem.Name = "CompressedBitsPerPixelToolStripMenuItem"
        Me.CompressedBitsPerPixelToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.CompressedBitsPerPixelToolStripMenuItem.Tag = "%CompressedBitsPerPixel%"
        Me.CompressedBitsPerPixelToolStripMenuItem.Text = "Compressed Bits Per Pixel"
        '
        'ImageDescriptionToolStripMenuItem
        '
        Me.ImageDescriptionToolStripMenuItem.Name = "ImageDescriptionToolStripMenuItem"
        Me.ImageDescriptionToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ImageDescriptionToolStripMenuItem.Tag = "%ImageDescription%"
        Me.ImageDescriptionToolStripMenuItem.Text = "Image Description"
        '
        'YCbCrCoefficientsToolStripMenuItem
        '
        Me.YCbCrCoefficientsToolStripMenuItem.Name = "YCbCrCoefficientsToolStripMenuItem"
        Me.YCbCrCoefficientsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.YCbCrCoefficientsToolStripMenuItem.Tag = "%YCbCrCoefficients%"
        Me.YCbCrCoefficientsToolStripMenuItem.Text = "YCbCr Coefficients"
        '
        'YCbCrSubSamplingToolStripMenuItem
        '
        Me.YCbCrSubSamplingToolStripMenuItem.Name = "YCbCrSubSamplingToolStripMenuItem"
        Me.YCbCrSubSamplingToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.YCbCrSubSamplingToolStripMenuItem.Tag = "%YCbCrSubSampling%"
        Me.YCbCrSubSamplingToolStripMenuItem.Text = "YCbCr Sub-Sampling"
        '
        'YCbCrPositioningToolStripMenuItem
        '
        Me.YCbCrPositioningToolStripMenuItem.Name = "YCbCrPositioningToolStripMenuItem"
        Me.YCbCrPositioningToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.YCbCrPositioningToolStripMenuItem.Tag = "%YCbCrPositioning%"
        Me.YCbCrPositioningToolStripMenuItem.Text = "YCbCr Positioning"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(243, 6)
        '
        'SettingsToolStripMenuItem1
        '
        Me.SettingsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContrastToolStripMenuItem, Me.SaturationToolStripMenuItem, Me.SharpnessToolStripMenuItem})
        Me.SettingsToolStripMenuItem1.Name = "SettingsToolStripMenuItem1"
        Me.SettingsToolStripMenuItem1.Size = New System.Drawing.Size(246, 22)
        Me.SettingsToolStripMenuItem1.Text = "Settings"
        '
        'ContrastToolStripMenuItem
        '
        Me.ContrastToolStripMenuItem.Name = "ContrastToolStripMenuItem"
        Me.ContrastToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.ContrastToolStripMenuItem.Tag = "%Contrast%"
        Me.ContrastToolStripMenuItem.Text = "Contrast"
        '
        'SaturationToolStripMenuItem
        '
        Me.SaturationToolStripMenuItem.Name = "SaturationToolStripMenuItem"
        Me.SaturationToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SaturationToolStripMenuItem.Tag = "%Saturation%"
        Me.SaturationToolStripMenuItem.Text = "Saturation"
        '
        'SharpnessToolStripMenuItem
        '
        Me.SharpnessToolStripMenuItem.Name = "SharpnessToolStripMenuItem"
        Me.SharpnessToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SharpnessToolStripMenuItem.Tag = "%Sharpness%"
        Me.SharpnessToolStripMenuItem.Text = "Sharpness"
        '
        'ctxTags_Dates
        '
        Me.ctxTags_Dates.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PhotoTakenToolStripMenuItem, Me.OriginalPhotoTakenToolStripMenuItem, Me.DateTimeToolStripMenuItem})
        Me.ctxTags_Dates.Name = "ctxTags_Dates"
        Me.ctxTags_Dates.Size = New System.Drawing.Size(157, 22)
        Me.ctxTags_Dates.Text = "Dates"
        '
        'PhotoTakenToolStripMenuItem
        '
        Me.PhotoTakenToolStripMenuItem.Name = "PhotoTakenToolStripMenuItem"
        Me.PhotoTakenToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.PhotoTakenToolStripMenuItem.Tag = "%DateTimeDigitized%"
        Me.PhotoTakenToolStripMenuItem.Text = "Photo Taken"
        '
        'OriginalPhotoTakenToolStripMenuItem
        '
        Me.OriginalPhotoTakenToolStripMenuItem.Name = "OriginalPhotoTakenToolStripMenuItem"
        Me.OriginalPhotoTakenToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.OriginalPhotoTakenToolStripMenuItem.Tag = "%DateTimeOriginal%"
        Me.OriginalPhotoTakenToolStripMenuItem.Text = "Photo Taken, Original"
        '
        'DateTimeToolStripMenuItem
        '
        Me.DateTimeToolStripMenuItem.Name = "DateTimeToolStripMenuItem"
        Me.DateTimeToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.DateTimeToolStripMenuItem.Tag = "%DateTime%"
        Me.DateTimeToolStripMenuItem.Text = "Date Time"
        '
        'ctxTags_Location
        '
        Me.ctxTags_Location.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GPSVersionIDToolStripMenuItem, Me.GPSLatitudeToolStripMenuItem, Me.GPSLongitudeToolStripMenuItem, Me.GPSAltitudeToolStripMenuItem, Me.GPSDatestampToolStripMenuItem1, Me.GPSTimestampToolStripMenuItem, Me.GPSSatellitesToolStripMenuItem, Me.GPSStatusToolStripMenuItem, Me.GPSMeasureModeToolStripMenuItem, Me.DPSDOPToolStripMenuItem, Me.GPSSpeedToolStripMenuItem, Me.GPSTrackToolStripMenuItem, Me.GPSImageDirectionToolStripMenuItem, Me.GPSMapDatumToolStripMenuItem, Me.DPSDestLatitudeToolStripMenuItem, Me.GPSDestLongitudeToolStripMenuItem, Me.GPSDestBearingToolStripMenuItem, Me.GPSDestDistanceToolStripMenuItem, Me.GPSProcessingMoethodToolStripMenuItem, Me.GPSAreaInformationToolStripMenuItem, Me.GPSDateStampToolStripMenuItem, Me.GPSDifferentialToolStripMenuItem, Me.ToolStripSeparator1, Me.RefToolStripMenuItem})
        Me.ctxTags_Location.Name = "ctxTags_Location"
        Me.ctxTags_Location.Size = New System.Drawing.Size(157, 22)
        Me.ctxTags_Location.Text = "Location"
        '
        'GPSVersionIDToolStripMenuItem
        '
        Me.GPSVersionIDToolStripMenuItem.Name = "GPSVersionIDToolStripMenuItem"
        Me.GPSVersionIDToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSVersionIDToolStripMenuItem.Tag = "%GPSVersionID%"
        Me.GPSVersionIDToolStripMenuItem.Text = "GPS Version ID"
        '
        'GPSLatitudeToolStripMenuItem
        '
        Me.GPSLatitudeToolStripMenuItem.Name = "GPSLatitudeToolStripMenuItem"
        Me.GPSLatitudeToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSLatitudeToolStripMenuItem.Tag = "%GPSLatitude%"
        Me.GPSLatitudeToolStripMenuItem.Text = "GPS Latitude"
        '
        'GPSLongitudeToolStripMenuItem
        '
        Me.GPSLongitudeToolStripMenuItem.Name = "GPSLongitudeToolStripMenuItem"
        Me.GPSLongitudeToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSLongitudeToolStripMenuItem.Tag = "%GPSLongitude%"
        Me.GPSLongitudeToolStripMenuItem.Text = "GPS Longitude"
        '
        'GPSAltitudeToolStripMenuItem
        '
        Me.GPSAltitudeToolStripMenuItem.Name = "GPSAltitudeToolStripMenuItem"
        Me.GPSAltitudeToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSAltitudeToolStripMenuItem.Tag = "%GPSAltitude%"
        Me.GPSAltitudeToolStripMenuItem.Text = "GPS Altitude"
        '
        'GPSDatestampToolStripMenuItem1
        '
        Me.GPSDatestampToolStripMenuItem1.Name = "GPSDatestampToolStripMenuItem1"
        Me.GPSDatestampToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.GPSDatestampToolStripMenuItem1.Tag = "%GPSDATESTAMP%"
        Me.GPSDatestampToolStripMenuItem1.Text = "GPS Datestamp"
        '
        'GPSTimestampToolStripMenuItem
        '
        Me.GPSTimestampToolStripMenuItem.Name = "GPSTimestampToolStripMenuItem"
        Me.GPSTimestampToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSTimestampToolStripMenuItem.Tag = "%GPSTimestamp%"
        Me.GPSTimestampToolStripMenuItem.Text = "GPS Timestamp"
        '
        'GPSSatellitesToolStripMenuItem
        '
        Me.GPSSatellitesToolStripMenuItem.Name = "GPSSatellitesToolStripMenuItem"
        Me.GPSSatellitesToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSSatellitesToolStripMenuItem.Tag = "%GPSSatellites%"
        Me.GPSSatellitesToolStripMenuItem.Text = "GPS Satellites"
        '
        'GPSStatusToolStripMenuItem
        '
        Me.GPSStatusToolStripMenuItem.Name = "GPSStatusToolStripMenuItem"
        Me.GPSStatusToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSStatusToolStripMenuItem.Tag = "%GPSStatus%"
        Me.GPSStatusToolStripMenuItem.Text = "GPS Status"
        '
        'GPSMeasureModeToolStripMenuItem
        '
        Me.GPSMeasureModeToolStripMenuItem.Name = "GPSMeasureModeToolStripMenuItem"
        Me.GPSMeasureModeToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSMeasureModeToolStripMenuItem.Tag = "%GPSMeasureMode%"
        Me.GPSMeasureModeToolStripMenuItem.Text = "GPS Measure Mode"
        '
        'DPSDOPToolStripMenuItem
        '
        Me.DPSDOPToolStripMenuItem.Name = "DPSDOPToolStripMenuItem"
        Me.DPSDOPToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.DPSDOPToolStripMenuItem.Tag = "%GPSDOP%"
        Me.DPSDOPToolStripMenuItem.Text = "GPS DOP"
        '
        'GPSSpeedToolStripMenuItem
        '
        Me.GPSSpeedToolStripMenuItem.Name = "GPSSpeedToolStripMenuItem"
        Me.GPSSpeedToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSSpeedToolStripMenuItem.Tag = "%GPSSpeed%"
        Me.GPSSpeedToolStripMenuItem.Text = "GPS Speed"
        '
        'GPSTrackToolStripMenuItem
        '
        Me.GPSTrackToolStripMenuItem.Name = "GPSTrackToolStripMenuItem"
        Me.GPSTrackToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSTrackToolStripMenuItem.Tag = "%GPSTrack%"
        Me.GPSTrackToolStripMenuItem.Text = "GPS Track"
        '
        'GPSImageDirectionToolStripMenuItem
        '
        Me.GPSImageDirectionToolStripMenuItem.Name = "GPSImageDirectionToolStripMenuItem"
        Me.GPSImageDirectionToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSImageDirectionToolStripMenuItem.Tag = "%GPSImageDirection%"
        Me.GPSImageDirectionToolStripMenuItem.Text = "GPS Image Direction"
        '
        'GPSMapDatumToolStripMenuItem
        '
        Me.GPSMapDatumToolStripMenuItem.Name = "GPSMapDatumToolStripMenuItem"
        Me.GPSMapDatumToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSMapDatumToolStripMenuItem.Tag = "%GPSMapDatum%"
        Me.GPSMapDatumToolStripMenuItem.Text = "GPS Map Datum"
        '
        'DPSDestLatitudeToolStripMenuItem
        '
        Me.DPSDestLatitudeToolStripMenuItem.Name = "DPSDestLatitudeToolStripMenuItem"
        Me.DPSDestLatitudeToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.DPSDestLatitudeToolStripMenuItem.Tag = "%GPSDestLatitude%"
        Me.DPSDestLatitudeToolStripMenuItem.Text = "GPS Dest Latitude"
        '
        'GPSDestLongitudeToolStripMenuItem
        '
        Me.GPSDestLongitudeToolStripMenuItem.Name = "GPSDestLongitudeToolStripMenuItem"
        Me.GPSDestLongitudeToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSDestLongitudeToolStripMenuItem.Tag = "%GPSDestLongitude%"
        Me.GPSDestLongitudeToolStripMenuItem.Text = "GPS Dest Longitude"
        '
        'GPSDestBearingToolStripMenuItem
        '
        Me.GPSDestBearingToolStripMenuItem.Name = "GPSDestBearingToolStripMenuItem"
        Me.GPSDestBearingToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSDestBearingToolStripMenuItem.Tag = "%GPSDestBearing%"
        Me.GPSDestBearingToolStripMenuItem.Text = "GPS Dest Bearing"
        '
        'GPSDestDistanceToolStripMenuItem
        '
        Me.GPSDestDistanceToolStripMenuItem.Name = "GPSDestDistanceToolStripMenuItem"
        Me.GPSDestDistanceToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSDestDistanceToolStripMenuItem.Tag = "%GPSDestDistance%"
        Me.GPSDestDistanceToolStripMenuItem.Text = "GPS Dest Distance"
        '
        'GPSProcessingMoethodToolStripMenuItem
        '
        Me.GPSProcessingMoethodToolStripMenuItem.Name = "GPSProcessingMoethodToolStripMenuItem"
        Me.GPSProcessingMoethodToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSProcessingMoethodToolStripMenuItem.Tag = "%GPSProcessingMethod%"
        Me.GPSProcessingMoethodToolStripMenuItem.Text = "GPS Processing Method"
        '
        'GPSAreaInformationToolStripMenuItem
        '
        Me.GPSAreaInformationToolStripMenuItem.Name = "GPSAreaInformationToolStripMenuItem"
        Me.GPSAreaInformationToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSAreaInformationToolStripMenuItem.Tag = "%GPSAreaInformation%"
        Me.GPSAreaInformationToolStripMenuItem.Text = "GPS Area Information"
        '
        'GPSDateStampToolStripMenuItem
        '
        Me.GPSDateStampToolStripMenuItem.Name = "GPSDateStampToolStripMenuItem"
        Me.GPSDateStampToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSDateStampToolStripMenuItem.Tag = "%GPSDateStamp%"
        Me.GPSDateStampToolStripMenuItem.Text = "GPS DateStamp"
        '
        'GPSDifferentialToolStripMenuItem
        '
        Me.GPSDifferentialToolStripMenuItem.Name = "GPSDifferentialToolStripMenuItem"
        Me.GPSDifferentialToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GPSDifferentialToolStripMenuItem.Tag = "%GPSDifferential%"
        Me.GPSDifferentialToolStripMenuItem.Text = "GPS Differential"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(197, 6)
        '
        'RefToolStripMenuItem
        '
        Me.RefToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GPSLatitudeRefToolStripMenuItem1, Me.GPSLongitudeRefToolStripMenuItem1, Me.GPSAltitudeRefToolStripMenuItem1, Me.GPSSpeedRefToolStripMenuItem1, Me.GPSTrackRefToolStripMenuItem1, Me.GPSImageDirectionRefToolStripMenuItem1})
        Me.RefToolStripMenuItem.Name = "RefToolStripMenuItem"
        Me.RefToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.RefToolStripMenuItem.Text = "Ref"
        '
        'GPSLatitudeRefToolStripMenuItem1
        '
        Me.GPSLatitudeRefToolStripMenuItem1.Name = "GPSLatitudeRefToolStripMenuItem1"
        Me.GPSLatitudeRefToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.GPSLatitudeRefToolStripMenuItem1.Tag = "%GPSLatitudeRef%"
        Me.GPSLatitudeRefToolStripMenuItem1.Text = "GPS Latitude Ref"
        '
        'GPSLongitudeRefToolStripMenuItem1
        '
        Me.GPSLongitudeRefToolStripMenuItem1.Name = "GPSLongitudeRefToolStripMenuItem1"
        Me.GPSLongitudeRefToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.GPSLongitudeRefToolStripMenuItem1.Tag = "%GPSLongitudeRef%"
        Me.GPSLongitudeRefToolStripMenuItem1.Text = "GPS Longitude Ref"
        '
        'GPSAltitudeRefToolStripMenuItem1
        '
        Me.GPSAltitudeRefToolStripMenuItem1.Name = "GPSAltitudeRefToolStripMenuItem1"
        Me.GPSAltitudeRefToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.GPSAltitudeRefToolStripMenuItem1.Tag = "%GPSAltitudeRef%"
        Me.GPSAltitudeRefToolStripMenuItem1.Text = "GPS Altitude Ref"
        '
        'GPSSpeedRefToolStripMenuItem1
        '
        Me.GPSSpeedRefToolStripMenuItem1.Name = "GPSSpeedRefToolStripMenuItem1"
        Me.GPSSpeedRefToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.GPSSpeedRefToolStripMenuItem1.Tag = "%GPSSpeedRef%"
        Me.GPSSpeedRefToolStripMenuItem1.Text = "GPS Speed Ref"
        '
        'GPSTrackRefToolStripMenuItem1
        '
        Me.GPSTrackRefToolStripMenuItem1.Name = "GPSTrackRefToolStripMenuItem1"
        Me.GPSTrackRefToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.GPSTrackRefToolStripMenuItem1.Tag = "%GPSTrackRef%"
        Me.GPSTrackRefToolStripMenuItem1.Text = "GPS Track Ref"
        '
        'GPSImageDirectionRefToolStripMenuItem1
        '
        Me.GPSImageDirectionRefToolStripMenuItem1.Name = "GPSImageDirectionRefToolStripMenuItem1"
        Me.GPSImageDirectionRefToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.GPSImageDirectionRefToolStripMenuItem1.Tag = "%GPSImageDirectionRef%"
        Me.GPSImageDirectionRefToolStripMenuItem1.Text = "GPS Image Direction Ref"
        '
        'ctxTags_Hardware
        '
        Me.ctxTags_Hardware.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MakeToolStripMenuItem, Me.MakerNoteToolStripMenuItem, Me.ModelToolStripMenuItem, Me.BodySerialNumberToolStripMenuItem, Me.ToolStripSeparator3, Me.CameraOwnerNameToolStripMenuItem, Me.ToolStripSeparator5, Me.LensMakeToolStripMenuItem, Me.LensModelToolStripMenuItem, Me.LensSerialNumberToolStripMenuItem1, Me.LensSpecificationToolStripMenuItem, Me.LensSerialNumberToolStripMenuItem, Me.ToolStripSeparator2, Me.SettingsToolStripMenuItem})
        Me.ctxTags_Hardware.Name = "ctxTags_Hardware"
        Me.ctxTags_Hardware.Size = New System.Drawing.Size(157, 22)
        Me.ctxTags_Hardware.Text = "Hardware"
        '
        'MakeToolStripMenuItem
        '
        Me.MakeToolStripMenuItem.Name = "MakeToolStripMenuItem"
        Me.MakeToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.MakeToolStripMenuItem.Tag = "%MAKE%"
        Me.MakeToolStripMenuItem.Text = "Make"
        '
        'MakerNoteToolStripMenuItem
        '
        Me.MakerNoteToolStripMenuItem.Enabled = False
        Me.MakerNoteToolStripMenuItem.Name = "MakerNoteToolStripMenuItem"
        Me.MakerNoteToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.MakerNoteToolStripMenuItem.Tag = "%MakerNote%"
        Me.MakerNoteToolStripMenuItem.Text = "Maker Note"
        '
        'ModelToolStripMenuItem
        '
        Me.ModelToolStripMenuItem.Name = "ModelToolStripMenuItem"
        Me.ModelToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ModelToolStripMenuItem.Tag = "%MODEL%"
        Me.ModelToolStripMenuItem.Text = "Model"
        '
        'BodySerialNumberToolStripMenuItem
        '
        Me.BodySerialNumberToolStripMenuItem.Name = "BodySerialNumberToolStripMenuItem"
        Me.BodySerialNumberToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.BodySerialNumberToolStripMenuItem.Tag = "%BodySerialNumber%"
        Me.BodySerialNumberToolStripMenuItem.Text = "Body Serial Number"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(185, 6)
        '
        'CameraOwnerNameToolStripMenuItem
        '
        Me.CameraOwnerNameToolStripMenuItem.Name = "CameraOwnerNameToolStripMenuItem"
        Me.CameraOwnerNameToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CameraOwnerNameToolStripMenuItem.Tag = "%CameraOwnerName%"
        Me.CameraOwnerNameToolStripMenuItem.Text = "Camera Owner Name"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(185, 6)
        '
        'LensMakeToolStripMenuItem
        '
        Me.LensMakeToolStripMenuItem.Name = "LensMakeToolStripMenuItem"
        Me.LensMakeToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LensMakeToolStripMenuItem.Tag = "%LensMake%"
        Me.LensMakeToolStripMenuItem.Text = "Lens Make"
        '
        'LensModelToolStripMenuItem
        '
        Me.LensModelToolStripMenuItem.Name = "LensModelToolStripMenuItem"
        Me.LensModelToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LensModelToolStripMenuItem.Tag = "%LensModel%"
        Me.LensModelToolStripMenuItem.Text = "Lens Model"
        '
        'LensSerialNumberToolStripMenuItem1
        '
        Me.LensSerialNumberToolStripMenuItem1.Name = "LensSerialNumberToolStripMenuItem1"
        Me.LensSerialNumberToolStripMenuItem1.Size = New System.Drawing.Size(188, 22)
        Me.LensSerialNumberToolStripMenuItem1.Tag = "%LENSSERIALNUMBER%"
        Me.LensSerialNumberToolStripMenuItem1.Text = "Lens Serial Number"
        '
        'LensSpecificationToolStripMenuItem
        '
        Me.LensSpecificationToolStripMenuItem.Name = "LensSpecificationToolStripMenuItem"
        Me.LensSpecificationToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LensSpecificationToolStripMenuItem.Tag = "%LensSpecification%"
        Me.LensSpecificationToolStripMenuItem.Text = "Lens Specification"
        '
        'LensSerialNumberToolStripMenuItem
        '
        Me.LensSerialNumberToolStripMenuItem.Name = "LensSerialNumberToolStripMenuItem"
        Me.LensSerialNumberToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LensSerialNumberToolStripMenuItem.Tag = "%LensSerialNumber%"
        Me.LensSerialNumberToolStripMenuItem.Text = "Lens Serial Number"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(185, 6)
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ISOSpeedToolStripMenuItem, Me.ISOSpeedLatitudeYyyToolStripMenuItem, Me.ISOSpeedLatitudeZzzToolStripMenuItem, Me.ToolStripSeparator4, Me.ApertureValueToolStripMenuItem, Me.ShutterSpeedValueToolStripMenuItem, Me.LightSourceToolStripMenuItem, Me.FlashToolStripMenuItem, Me.FlashEnergyToolStripMenuItem, Me.FlashEnergy2ToolStripMenuItem, Me.ExposureModeToolStripMenuItem, Me.WhiteBalanceToolStripMenuItem, Me.MeteringModeToolStripMenuItem, Me.ExposureTimeToolStripMenuItem, Me.FocalLengthToolStripMenuItem, Me.FocalLengthIn35mmFilmToolStripMenuItem1, Me.FocalPlaneXResolutionToolStripMenuItem, Me.FocalPlaneYResolutionToolStripMenuItem, Me.FocalPlaneResolutionUnitToolStripMenuItem, Me.SensingMethodToolStripMenuItem, Me.OrientationToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'ISOSpeedToolStripMenuItem
        '
        Me.ISOSpeedToolStripMenuItem.Name = "ISOSpeedToolStripMenuItem"
        Me.ISOSpeedToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ISOSpeedToolStripMenuItem.Tag = "%ISOSpeed%"
        Me.ISOSpeedToolStripMenuItem.Text = "ISO Speed"
        '
        'ISOSpeedLatitudeYyyToolStripMenuItem
        '
        Me.ISOSpeedLatitudeYyyToolStripMenuItem.Name = "ISOSpeedLatitudeYyyToolStripMenuItem"
        Me.ISOSpeedLatitudeYyyToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ISOSpeedLatitudeYyyToolStripMenuItem.Tag = "%ISOSpeedLatitudeyyy%"
        Me.ISOSpeedLatitudeYyyToolStripMenuItem.Text = "ISO Speed Latitude yyy"
        '
        'ISOSpeedLatitudeZzzToolStripMenuItem
        '
        Me.ISOSpeedLatitudeZzzToolStripMenuItem.Name = "ISOSpeedLatitudeZzzToolStripMenuItem"
        Me.ISOSpeedLatitudeZzzToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ISOSpeedLatitudeZzzToolStripMenuItem.Tag = "%ISOSpeedLatitudezzz%"
        Me.ISOSpeedLatitudeZzzToolStripMenuItem.Text = "ISO Speed Latitude zzz"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(215, 6)
        '
        'ApertureValueToolStripMenuItem
        '
        Me.ApertureValueToolStripMenuItem.Name = "ApertureValueToolStripMenuItem"
        Me.ApertureValueToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ApertureValueToolStripMenuItem.Tag = "%ApertureValue%"
        Me.ApertureValueToolStripMenuItem.Text = "Aperture Value"
        '
        'ShutterSpeedValueToolStripMenuItem
        '
        Me.ShutterSpeedValueToolStripMenuItem.Name = "ShutterSpeedValueToolStripMenuItem"
        Me.ShutterSpeedValueToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ShutterSpeedValueToolStripMenuItem.Tag = "%ShutterSpeedValue%"
        Me.ShutterSpeedValueToolStripMenuItem.Text = "Shutter Speed Value"
        '
        'LightSourceToolStripMenuItem
        '
        Me.LightSourceToolStripMenuItem.Name = "LightSourceToolStripMenuItem"
        Me.LightSourceToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.LightSourceToolStripMenuItem.Tag = "%LightSource%"
        Me.LightSourceToolStripMenuItem.Text = "Light Source"
        '
        'FlashToolStripMenuItem
        '
        Me.FlashToolStripMenuItem.Name = "FlashToolStripMenuItem"
        Me.FlashToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.FlashToolStripMenuItem.Tag = "%Flash%"
        Me.FlashToolStripMenuItem.Text = "Flash"
        '
        'FlashEnergyToolStripMenuItem
        '
        Me.FlashEnergyToolStripMenuItem.Name = "FlashEnergyToolStripMenuItem"
        Me.FlashEnergyToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.FlashEnergyToolStripMenuItem.Tag = "%FlashEnergy%"
        Me.FlashEnergyToolStripMenuItem.Text = "Flash Energy"
        '
        'FlashEnergy2ToolStripMenuItem
        '
        Me.FlashEnergy2ToolStripMenuItem.Name = "FlashEnergy2ToolStripMenuItem"
        Me.FlashEnergy2ToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.FlashEnergy2ToolStripMenuItem.Tag = "%FlashEnergy2%"
        Me.FlashEnergy2ToolStripMenuItem.Text = "Flash Energy 2"
        '
        'ExposureModeToolStripMenuItem
        '
        Me.ExposureModeToolStripMenuItem.Name = "ExposureModeToolStripMenuItem"
        Me.ExposureModeToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ExposureModeToolStripMenuItem.Tag = "%ExposureMode%"
        Me.ExposureModeToolStripMenuItem.Text = "Exposure Mode"
        '
        'WhiteBalanceToolStripMenuItem
        '
        Me.WhiteBalanceToolStripMenuItem.Name = "WhiteBalanceToolStripMenuItem"
        Me.WhiteBalanceToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.WhiteBalanceToolStripMenuItem.Tag = "%WhiteBalance%"
        Me.WhiteBalanceToolStripMenuItem.Text = "White Balance"
        '
        'MeteringModeToolStripMenuItem
        '
        Me.MeteringModeToolStripMenuItem.Name = "MeteringModeToolStripMenuItem"
        Me.MeteringModeToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.MeteringModeToolStripMenuItem.Tag = "%MeteringMode%"
        Me.MeteringModeToolStripMenuItem.Text = "Metering Mode"
        '
        'ExposureTimeToolStripMenuItem
        '
        Me.ExposureTimeToolStripMenuItem.Name = "ExposureTimeToolStripMenuItem"
        Me.ExposureTimeToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ExposureTimeToolStripMenuItem.Tag = "%ExposureTime%"
        Me.ExposureTimeToolStripMenuItem.Text = "Exposure Time"
        '
        'FocalLengthToolStripMenuItem
        '
        Me.FocalLengthToolStripMenuItem.Name = "FocalLengthToolStripMenuItem"
        Me.FocalLengthToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.FocalLengthToolStripMenuItem.Tag = "%FocalLength%"
        Me.FocalLengthToolStripMenuItem.Text = "Focal Length"
        '
        'FocalLengthIn35mmFilmToolStripMenuItem1
        '
        Me.FocalLengthIn35mmFilmToolStripMenuItem1.Name = "FocalLengthIn35mmFilmToolStripMenuItem1"
        Me.FocalLengthIn35mmFilmToolStripMenuItem1.Size = New System.Drawing.Size(218, 22)
        Me.FocalLengthIn35mmFilmToolStripMenuItem1.Tag = "%FocalLengthIn35mmFilm%"
        Me.FocalLengthIn35mmFilmToolStripMenuItem1.Text = "Focal Length in 35mm Film"
        '
        'FocalPlaneXResolutionToolStripMenuItem
        '
        Me.FocalPlaneXResolutionToolStripMenuItem.Name = "FocalPlaneXResolutionToolStripMenuItem"
        Me.FocalPlaneXResolutionToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.FocalPlaneXResolutionToolStripMenuItem.Tag = "%FocalPlaneXResolution%"
        Me.FocalPlaneXResolutionToolStripMenuItem.Text = "Focal Plane X Resolution"
        '
        'FocalPlaneYResolutionToolStripMenuItem
        '
        Me.FocalPlaneYResolutionToolStripMenuItem.Name = "FocalPlaneYResolutionToolStripMenuItem"
        Me.FocalPlaneYResolutionToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.FocalPlaneYResolutionToolStripMenuItem.Tag = "%FocalPlaneYResolution%"
        Me.FocalPlaneYResolutionToolStripMenuItem.Text = "Focal Plane Y Resolution"
        '
        'FocalPlaneResolutionUnitToolStripMenuItem
        '
        Me.FocalPlaneResolutionUnitToolStripMenuItem.Name = "FocalPlaneResolutionUnitToolStripMenuItem"
        Me.FocalPlaneResolutionUnitToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.FocalPlaneResolutionUnitToolStripMenuItem.Tag = "%FocalPlaneResolutionUnit%"
        Me.FocalPlaneResolutionUnitToolStripMenuItem.Text = "Focal Plane Resolution Unit"
        '
        'SensingMethodToolStripMenuItem
        '
        Me.SensingMethodToolStripMenuItem.Name = "SensingMethodToolStripMenuItem"
        Me.SensingMethodToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.SensingMethodToolStripMenuItem.Tag = "%SensingMethod%"
        Me.SensingMethodToolStripMenuItem.Text = "Sensing Method"
        '
        'OrientationToolStripMenuItem
        '
        Me.OrientationToolStripMenuItem.Name = "OrientationToolStripMenuItem"
        Me.OrientationToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.OrientationToolStripMenuItem.Tag = "%Orientation%"
        Me.OrientationToolStripMenuItem.Text = "Orientation"
        '
        'SoftwareToolStripMenuItem
        '
        Me.SoftwareToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SoftwareToolStripMenuItem1})
        Me.SoftwareToolStripMenuItem.Name = "SoftwareToolStripMenuItem"
        Me.SoftwareToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.SoftwareToolStripMenuItem.Text = "Software"
        '
        'SoftwareToolStripMenuItem1
        '
        Me.SoftwareToolStripMenuItem1.Name = "SoftwareToolStripMenuItem1"
        Me.SoftwareToolStripMenuItem1.Size = New System.Drawing.Size(120, 22)
        Me.SoftwareToolStripMenuItem1.Tag = "%Software%"
        Me.SoftwareToolStripMenuItem1.Text = "Software"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(154, 6)
        '
        'MetadataToolStripMenuItem
        '
        Me.MetadataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArtistToolStripMenuItem, Me.CopyrightToolStripMenuItem, Me.UserCommentToolStripMenuItem, Me.ToolStripMenuItem1, Me.XPTitleToolStripMenuItem, Me.XPCommentToolStripMenuItem, Me.XPAuthorToolStripMenuItem, Me.XPKEywordsToolStripMenuItem, Me.XPSubjectToolStripMenuItem, Me.ToolStripSeparator8, Me.EXIFVersionToolStripMenuItem, Me.ImageUniqueIDToolStripMenuItem, Me.ToolStripSeparator9, Me.OtherToolStripMenuItem})
        Me.MetadataToolStripMenuItem.Name = "MetadataToolStripMenuItem"
        Me.MetadataToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.MetadataToolStripMenuItem.Text = "Metadata"
        '
        'ArtistToolStripMenuItem
        '
        Me.ArtistToolStripMenuItem.Name = "ArtistToolStripMenuItem"
        Me.ArtistToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ArtistToolStripMenuItem.Tag = "%ARTIST%"
        Me.ArtistToolStripMenuItem.Text = "Artist"
        '
        'CopyrightToolStripMenuItem
        '
        Me.CopyrightToolStripMenuItem.Name = "CopyrightToolStripMenuItem"
        Me.CopyrightToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CopyrightToolStripMenuItem.Tag = "%Copyright%"
        Me.CopyrightToolStripMenuItem.Text = "Copyright"
        '
        'UserCommentToolStripMenuItem
        '
        Me.UserCommentToolStripMenuItem.Enabled = False
        Me.UserCommentToolStripMenuItem.Name = "UserCommentToolStripMenuItem"
        Me.UserCommentToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.UserCommentToolStripMenuItem.Tag = "%UserComment%"
        Me.UserCommentToolStripMenuItem.Text = "User Comment"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(159, 6)
        '
        'XPTitleToolStripMenuItem
        '
        Me.XPTitleToolStripMenuItem.Name = "XPTitleToolStripMenuItem"
        Me.XPTitleToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.XPTitleToolStripMenuItem.Tag = "%XPTitle%"
        Me.XPTitleToolStripMenuItem.Text = "XP Title"
        '
        'XPCommentToolStripMenuItem
        '
        Me.XPCommentToolStripMenuItem.Enabled = False
        Me.XPCommentToolStripMenuItem.Name = "XPCommentToolStripMenuItem"
        Me.XPCommentToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.XPCommentToolStripMenuItem.Tag = "%XPComment%"
        Me.XPCommentToolStripMenuItem.Text = "XP Comment"
        '
        'XPAuthorToolStripMenuItem
        '
        Me.XPAuthorToolStripMenuItem.Name = "XPAuthorToolStripMenuItem"
        Me.XPAuthorToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.XPAuthorToolStripMenuItem.Tag = "%XPAuthor%"
        Me.XPAuthorToolStripMenuItem.Text = "XP Author"
        '
        'XPKEywordsToolStripMenuItem
        '
        Me.XPKEywordsToolStripMenuItem.Name = "XPKEywordsToolStripMenuItem"
        Me.XPKEywordsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.XPKEywordsToolStripMenuItem.Tag = "%XPKeywords%"
        Me.XPKEywordsToolStripMenuItem.Text = "XP Keywords"
        '
        'XPSubjectToolStripMenuItem
        '
        Me.XPSubjectToolStripMenuItem.Name = "XPSubjectToolStripMenuItem"
        Me.XPSubjectToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.XPSubjectToolStripMenuItem.Tag = "%XPSubject%"
        Me.XPSubjectToolStripMenuItem.Text = "XP Subject"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(159, 6)
        '
        'EXIFVersionToolStripMenuItem
        '
        Me.EXIFVersionToolStripMenuItem.Name = "EXIFVersionToolStripMenuItem"
        Me.EXIFVersionToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.EXIFVersionToolStripMenuItem.Tag = "%ExifVersion%"
        Me.EXIFVersionToolStripMenuItem.Text = "EXIF Version"
        '
        'ImageUniqueIDToolStripMenuItem
        '
        Me.ImageUniqueIDToolStripMenuItem.Name = "ImageUniqueIDToolStripMenuItem"
        Me.ImageUniqueIDToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ImageUniqueIDToolStripMenuItem.Tag = "%ImageUniqueID%"
        Me.ImageUniqueIDToolStripMenuItem.Text = "Image Unique ID"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(159, 6)
        '
        'OtherToolStripMenuItem
        '
        Me.OtherToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FlashpixVersionToolStripMenuItem, Me.ReferenceBlackWhiteToolStripMenuItem})
        Me.OtherToolStripMenuItem.Name = "OtherToolStripMenuItem"
        Me.OtherToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.OtherToolStripMenuItem.Text = "Other"
        '
        'FlashpixVersionToolStripMenuItem
        '
        Me.FlashpixVersionToolStripMenuItem.Name = "FlashpixVersionToolStripMenuItem"
        Me.FlashpixVersionToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.FlashpixVersionToolStripMenuItem.Tag = "%FlashpixVersion%"
        Me.FlashpixVersionToolStripMenuItem.Text = "Flashpix Version"
        '
        'ReferenceBlackWhiteToolStripMenuItem
        '
        Me.ReferenceBlackWhiteToolStripMenuItem.Name = "ReferenceBlackWhiteToolStripMenuItem"
        Me.ReferenceBlackWhiteToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ReferenceBlackWhiteToolStripMenuItem.Tag = "%ReferenceBlackWhite%"
        Me.ReferenceBlackWhiteToolStripMenuItem.Text = "Reference Black White"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(154, 6)
        '
        'Other1ToolStripMenuItem1
        '
        Me.Other1ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlanarConfigurationToolStripMenuItem, Me.TransferFunctionToolStripMenuItem, Me.WhitePointToolStripMenuItem, Me.PrimaryChromaticitiesToolStripMenuItem, Me.FNumberToolStripMenuItem, Me.ExposureProgramToolStripMenuItem, Me.SpectralSensitivityToolStripMenuItem, Me.OECFToolStripMenuItem, Me.SensitivityTypeToolStripMenuItem, Me.StandardOutputSensitivityToolStripMenuItem, Me.RecommendedExposureIndexToolStripMenuItem, Me.ComponentsConfigurationToolStripMenuItem})
        Me.Other1ToolStripMenuItem1.Name = "Other1ToolStripMenuItem1"
        Me.Other1ToolStripMenuItem1.Size = New System.Drawing.Size(157, 22)
        Me.Other1ToolStripMenuItem1.Text = "Other 1"
        '
        'PlanarConfigurationToolStripMenuItem
        '
        Me.PlanarConfigurationToolStripMenuItem.Name = "PlanarConfigurationToolStripMenuItem"
        Me.PlanarConfigurationToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.PlanarConfigurationToolStripMenuItem.Tag = "%PlanarConfiguration%"
        Me.PlanarConfigurationToolStripMenuItem.Text = "Planar Configuration"
        '
        'TransferFunctionToolStripMenuItem
        '
        Me.TransferFunctionToolStripMenuItem.Name = "TransferFunctionToolStripMenuItem"
        Me.TransferFunctionToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.TransferFunctionToolStripMenuItem.Tag = "%TransferFunction%"
        Me.TransferFunctionToolStripMenuItem.Text = "Transfer Function"
        '
        'WhitePointToolStripMenuItem
        '
        Me.WhitePointToolStripMenuItem.Name = "WhitePointToolStripMenuItem"
        Me.WhitePointToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.WhitePointToolStripMenuItem.Tag = "%WhitePoint%"
        Me.WhitePointToolStripMenuItem.Text = "White Point"
        '
        'PrimaryChromaticitiesToolStripMenuItem
        '
        Me.PrimaryChromaticitiesToolStripMenuItem.Name = "PrimaryChromaticitiesToolStripMenuItem"
        Me.PrimaryChromaticitiesToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.PrimaryChromaticitiesToolStripMenuItem.Tag = "%PrimaryChromaticities%"
        Me.PrimaryChromaticitiesToolStripMenuItem.Text = "Primary Chromaticities"
        '
        'FNumberToolStripMenuItem
        '
        Me.FNumberToolStripMenuItem.Name = "FNumberToolStripMenuItem"
        Me.FNumberToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.FNumberToolStripMenuItem.Tag = "%FNumber%"
        Me.FNumberToolStripMenuItem.Text = "F-Number"
        '
        'ExposureProgramToolStripMenuItem
        '
        Me.ExposureProgramToolStripMenuItem.Name = "ExposureProgramToolStripMenuItem"
        Me.ExposureProgramToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.ExposureProgramToolStripMenuItem.Tag = "%ExposureProgram%"
        Me.ExposureProgramToolStripMenuItem.Text = "Exposure Program"
        '
        'SpectralSensitivityToolStripMenuItem
        '
        Me.SpectralSensitivityToolStripMenuItem.Name = "SpectralSensitivityToolStripMenuItem"
        Me.SpectralSensitivityToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.SpectralSensitivityToolStripMenuItem.Tag = "%SpectralSensitivity%"
        Me.SpectralSensitivityToolStripMenuItem.Text = "Spectral Sensitivity"
        '
        'OECFToolStripMenuItem
        '
        Me.OECFToolStripMenuItem.Name = "OECFToolStripMenuItem"
        Me.OECFToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.OECFToolStripMenuItem.Tag = "%OECF%"
        Me.OECFToolStripMenuItem.Text = "OECF"
        '
        'SensitivityTypeToolStripMenuItem
        '
        Me.SensitivityTypeToolStripMenuItem.Name = "SensitivityTypeToolStripMenuItem"
        Me.SensitivityTypeToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.SensitivityTypeToolStripMenuItem.Tag = "%SensitivityType%"
        Me.SensitivityTypeToolStripMenuItem.Text = "Sensitivity Type"
        '
        'StandardOutputSensitivityToolStripMenuItem
        '
        Me.StandardOutputSensitivityToolStripMenuItem.Name = "StandardOutputSensitivityToolStripMenuItem"
        Me.StandardOutputSensitivityToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.StandardOutputSensitivityToolStripMenuItem.Tag = "%StandardOutputSensitivity%"
        Me.StandardOutputSensitivityToolStripMenuItem.Text = "Standard Output Sensitivity"
        '
        'RecommendedExposureIndexToolStripMenuItem
        '
        Me.RecommendedExposureIndexToolStripMenuItem.Name = "RecommendedExposureIndexToolStripMenuItem"
        Me.RecommendedExposureIndexToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.RecommendedExposureIndexToolStripMenuItem.Tag = "%RecommendedExposureIndex%"
        Me.RecommendedExposureIndexToolStripMenuItem.Text = "Recommended Exposure Index"
        '
        'ComponentsConfigurationToolStripMenuItem
        '
        Me.ComponentsConfigurationToolStripMenuItem.Name = "ComponentsConfigurationToolStripMenuItem"
        Me.ComponentsConfigurationToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.ComponentsConfigurationToolStripMenuItem.Tag = "%ComponentsConfiguration%"
        Me.ComponentsConfigurationToolStripMenuItem.Text = "Components Configuration"
        '
        'Other2ToolStripMenuItem
        '
        Me.Other2ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrightnessValueToolStripMenuItem, Me.ExposureBiasValueToolStripMenuItem, Me.MaxApertureValueToolStripMenuItem, Me.SubjectDistanceToolStripMenuItem, Me.SubjectAreaToolStripMenuItem, Me.SubsecTimeToolStripMenuItem, Me.SubsecTimeOriginalToolStripMenuItem, Me.SubsecTimeDigitizedToolStripMenuItem, Me.RelatedSoundFileToolStripMenuItem, Me.SpatialFrequencyResponseToolStripMenuItem, Me.SpatialFrequencyResponse2ToolStripMenuItem, Me.SubjectLocationToolStripMenuItem, Me.ExposureIndexToolStripMenuItem, Me.FileSourceToolStripMenuItem})
        Me.Other2ToolStripMenuItem.Name = "Other2ToolStripMenuItem"
        Me.Other2ToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.Other2ToolStripMenuItem.Text = "Other 2"
        '
        'BrightnessValueToolStripMenuItem
        '
        Me.BrightnessValueToolStripMenuItem.Name = "BrightnessValueToolStripMenuItem"
        Me.BrightnessValueToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.BrightnessValueToolStripMenuItem.Tag = "%BrightnessValue%"
        Me.BrightnessValueToolStripMenuItem.Text = "Brightness Value"
        '
        'ExposureBiasValueToolStripMenuItem
        '
        Me.ExposureBiasValueToolStripMenuItem.Name = "ExposureBiasValueToolStripMenuItem"
        Me.ExposureBiasValueToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ExposureBiasValueToolStripMenuItem.Tag = "%ExposureBiasValue%"
        Me.ExposureBiasValueToolStripMenuItem.Text = "Exposure Bias Value"
        '
        'MaxApertureValueToolStripMenuItem
        '
        Me.MaxApertureValueToolStripMenuItem.Name = "MaxApertureValueToolStripMenuItem"
        Me.MaxApertureValueToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.MaxApertureValueToolStripMenuItem.Tag = "%MaxApertureValue%"
        Me.MaxApertureValueToolStripMenuItem.Text = "Max Aperture Value"
        '
        'SubjectDistanceToolStripMenuItem
        '
        Me.SubjectDistanceToolStripMenuItem.Name = "SubjectDistanceToolStripMenuItem"
        Me.SubjectDistanceToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SubjectDistanceToolStripMenuItem.Tag = "%SubjectDistance%"
        Me.SubjectDistanceToolStripMenuItem.Text = "Subject Distance"
        '
        'SubjectAreaToolStripMenuItem
        '
        Me.SubjectAreaToolStripMenuItem.Name = "SubjectAreaToolStripMenuItem"
        Me.SubjectAreaToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SubjectAreaToolStripMenuItem.Tag = "%SubjectArea%"
        Me.SubjectAreaToolStripMenuItem.Text = "Subject Area"
        '
        'SubsecTimeToolStripMenuItem
        '
        Me.SubsecTimeToolStripMenuItem.Name = "SubsecTimeToolStripMenuItem"
        Me.SubsecTimeToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SubsecTimeToolStripMenuItem.Tag = "%SubsecTime%"
        Me.SubsecTimeToolStripMenuItem.Text = "Subsec Time"
        '
        'SubsecTimeOriginalToolStripMenuItem
        '
        Me.SubsecTimeOriginalToolStripMenuItem.Name = "SubsecTimeOriginalToolStripMenuItem"
        Me.SubsecTimeOriginalToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SubsecTimeOriginalToolStripMenuItem.Tag = "%SubsecTimeOriginal%"
        Me.SubsecTimeOriginalToolStripMenuItem.Text = "Subsec Time Original"
        '
        'SubsecTimeDigitizedToolStripMenuItem
        '
        Me.SubsecTimeDigitizedToolStripMenuItem.Name = "SubsecTimeDigitizedToolStripMenuItem"
        Me.SubsecTimeDigitizedToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SubsecTimeDigitizedToolStripMenuItem.Tag = "%SubsecTimeDigitized%"
        Me.SubsecTimeDigitizedToolStripMenuItem.Text = "Subsec Time Digitized"
        '
        'RelatedSoundFileToolStripMenuItem
        '
        Me.RelatedSoundFileToolStripMenuItem.Name = "RelatedSoundFileToolStripMenuItem"
        Me.RelatedSoundFileToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.RelatedSoundFileToolStripMenuItem.Tag = "%RelatedSoundFile%"
        Me.RelatedSoundFileToolStripMenuItem.Text = "Related Sound File"
        '
        'SpatialFrequencyResponseToolStripMenuItem
        '
        Me.SpatialFrequencyResponseToolStripMenuItem.Name = "SpatialFrequencyResponseToolStripMenuItem"
        Me.SpatialFrequencyResponseToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SpatialFrequencyResponseToolStripMenuItem.Tag = "%SpatialFrequencyResponse%"
        Me.SpatialFrequencyResponseToolStripMenuItem.Text = "Spatial Frequency Response"
        '
        'SpatialFrequencyResponse2ToolStripMenuItem
        '
        Me.SpatialFrequencyResponse2ToolStripMenuItem.Name = "SpatialFrequencyResponse2ToolStripMenuItem"
        Me.SpatialFrequencyResponse2ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SpatialFrequencyResponse2ToolStripMenuItem.Tag = "%SpatialFrequencyResponse2%"
        Me.SpatialFrequencyResponse2ToolStripMenuItem.Text = "Spatial Frequency Response 2"
        '
        'SubjectLocationToolStripMenuItem
        '
        Me.SubjectLocationToolStripMenuItem.Name = "SubjectLocationToolStripMenuItem"
        Me.SubjectLocationToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SubjectLocationToolStripMenuItem.Tag = "%SubjectLocation%"
        Me.SubjectLocationToolStripMenuItem.Text = "Subject Location"
        '
        'ExposureIndexToolStripMenuItem
        '
        Me.ExposureIndexToolStripMenuItem.Name = "ExposureIndexToolStripMenuItem"
        Me.ExposureIndexToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ExposureIndexToolStripMenuItem.Tag = "%ExposureIndex%"
        Me.ExposureIndexToolStripMenuItem.Text = "Exposure Index"
        '
        'FileSourceToolStripMenuItem
        '
        Me.FileSourceToolStripMenuItem.Name = "FileSourceToolStripMenuItem"
        Me.FileSourceToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.FileSourceToolStripMenuItem.Tag = "%FileSource%"
        Me.FileSourceToolStripMenuItem.Text = "File Source"
        '
        'Other3ToolStripMenuItem
        '
        Me.Other3ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SceneTypeToolStripMenuItem, Me.CFAPatternToolStripMenuItem, Me.CFAPattern2ToolStripMenuItem, Me.CustomRenderedToolStripMenuItem, Me.DigitalZoomRatioToolStripMenuItem, Me.SceneCaptureTypeToolStripMenuItem, Me.GainControlToolStripMenuItem, Me.DeviceSettingDescriptionToolStripMenuItem, Me.SubjectDistanceRangeToolStripMenuItem})
        Me.Other3ToolStripMenuItem.Name = "Other3ToolStripMenuItem"
        Me.Other3ToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.Other3ToolStripMenuItem.Text = "Other 3"
        '
        'SceneTypeToolStripMenuItem
        '
        Me.SceneTypeToolStripMenuItem.Name = "SceneTypeToolStripMenuItem"
        Me.SceneTypeToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.SceneTypeToolStripMenuItem.Tag = "%SceneType%"
        Me.SceneTypeToolStripMenuItem.Text = "Scene Type"
        '
        'CFAPatternToolStripMenuItem
        '
        Me.CFAPatternToolStripMenuItem.Name = "CFAPatternToolStripMenuItem"
        Me.CFAPatternToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CFAPatternToolStripMenuItem.Tag = "%CFAPattern%"
        Me.CFAPatternToolStripMenuItem.Text = "CFA Pattern"
        '
        'CFAPattern2ToolStripMenuItem
        '
        Me.CFAPattern2ToolStripMenuItem.Name = "CFAPattern2ToolStripMenuItem"
        Me.CFAPattern2ToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CFAPattern2ToolStripMenuItem.Tag = "%CFAPattern2%"
        Me.CFAPattern2ToolStripMenuItem.Text = "CFA Pattern 2"
        '
        'CustomRenderedToolStripMenuItem
        '
        Me.CustomRenderedToolStripMenuItem.Name = "CustomRenderedToolStripMenuItem"
        Me.CustomRenderedToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CustomRenderedToolStripMenuItem.Tag = "%CustomRendered%"
        Me.CustomRenderedToolStripMenuItem.Text = "Custom Rendered"
        '
        'DigitalZoomRatioToolStripMenuItem
        '
        Me.DigitalZoomRatioToolStripMenuItem.Name = "DigitalZoomRatioToolStripMenuItem"
        Me.DigitalZoomRatioToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.DigitalZoomRatioToolStripMenuItem.Tag = "%DigitalZoomRatio%"
        Me.DigitalZoomRatioToolStripMenuItem.Text = "Digital Zoom Ratio"
        '
        'SceneCaptureTypeToolStripMenuItem
        '
        Me.SceneCaptureTypeToolStripMenuItem.Name = "SceneCaptureTypeToolStripMenuItem"
        Me.SceneCaptureTypeToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.SceneCaptureTypeToolStripMenuItem.Tag = "%SceneCaptureType%"
        Me.SceneCaptureTypeToolStripMenuItem.Text = "Scene Capture Type"
        '
        'GainControlToolStripMenuItem
        '
        Me.GainControlToolStripMenuItem.Name = "GainControlToolStripMenuItem"
        Me.GainControlToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.GainControlToolStripMenuItem.Tag = "%GainControl%"
        Me.GainControlToolStripMenuItem.Text = "Gain Control"
        '
        'DeviceSettingDescriptionToolStripMenuItem
        '
        Me.DeviceSettingDescriptionToolStripMenuItem.Name = "DeviceSettingDescriptionToolStripMenuItem"
        Me.DeviceSettingDescriptionToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.DeviceSettingDescriptionToolStripMenuItem.Tag = "%DeviceSettingDescription%"
        Me.DeviceSettingDescriptionToolStripMenuItem.Text = "Device Setting Description"
        '
        'SubjectDistanceRangeToolStripMenuItem
        '
        Me.SubjectDistanceRangeToolStripMenuItem.Name = "SubjectDistanceRangeToolStripMenuItem"
        Me.SubjectDistanceRangeToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.SubjectDistanceRangeToolStripMenuItem.Tag = "%SubjectDistanceRange%"
        Me.SubjectDistanceRangeToolStripMenuItem.Text = "Subject Distance Range"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(154, 6)
        '
        'ctxTags_ResetToDefault
        '
        Me.ctxTags_ResetToDefault.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ctxTags_ResetToDefault.Name = "ctxTags_ResetToDefault"
        Me.ctxTags_ResetToDefault.Size = New System.Drawing.Size(157, 22)
        Me.ctxTags_ResetToDefault.Text = "Reset to Default"
        Me.ctxTags_ResetToDefault.ToolTipText = "Resets the Naming Mask back to its default"
        '
        'labHeaderExample
        '
        Me.labHeaderExample.AutoSize = True
        Me.labHeaderExample.BackColor = System.Drawing.Color.Transparent
        Me.labHeaderExample.Location = New System.Drawing.Point(62, 81)
        Me.labHeaderExample.Name = "labHeaderExample"
        Me.labHeaderExample.Size = New System.Drawing.Size(47, 13)
        Me.labHeaderExample.TabIndex = 24
        Me.labHeaderExample.Text = "Example"
        '
        'txtTestImage
        '
        Me.txtTestImage.Location = New System.Drawing.Point(119, 256)
        Me.txtTestImage.Name = "txtTestImage"
        Me.txtTestImage.ReadOnly = True
        Me.txtTestImage.Size = New System.Drawing.Size(314, 21)
        Me.txtTestImage.TabIndex = 27
        '
        'labTestImage
        '
        Me.labTestImage.AutoSize = True
        Me.labTestImage.BackColor = System.Drawing.Color.Transparent
        Me.labTestImage.Location = New System.Drawing.Point(52, 259)
        Me.labTestImage.Name = "labTestImage"
        Me.labTestImage.Size = New System.Drawing.Size(61, 13)
        Me.labTestImage.TabIndex = 26
        Me.labTestImage.Text = "Test Image"
        '
        'labExample
        '
        Me.labExample.BackColor = System.Drawing.Color.Transparent
        Me.labExample.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample.Location = New System.Drawing.Point(116, 81)
        Me.labExample.Name = "labExample"
        Me.labExample.Size = New System.Drawing.Size(317, 14)
        Me.labExample.TabIndex = 29
        Me.labExample.Text = "- please select a Test Image below -"
        '
        'chkLimitToFormats
        '
        Me.chkLimitToFormats.AutoSize = True
        Me.chkLimitToFormats.BackColor = System.Drawing.Color.Transparent
        Me.chkLimitToFormats.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLimitToFormats.Location = New System.Drawing.Point(119, 112)
        Me.chkLimitToFormats.Name = "chkLimitToFormats"
        Me.chkLimitToFormats.Size = New System.Drawing.Size(276, 18)
        Me.chkLimitToFormats.TabIndex = 30
        Me.chkLimitToFormats.Text = "Limit EXIF checking to files ending with JPG or HEIC"
        Me.chkLimitToFormats.UseVisualStyleBackColor = False
        '
        'labLimitToFormats
        '
        Me.labLimitToFormats.BackColor = System.Drawing.Color.Transparent
        Me.labLimitToFormats.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.labLimitToFormats.Location = New System.Drawing.Point(132, 129)
        Me.labLimitToFormats.Name = "labLimitToFormats"
        Me.labLimitToFormats.Size = New System.Drawing.Size(318, 53)
        Me.labLimitToFormats.TabIndex = 31
        Me.labLimitToFormats.Text = "Only JPEG and HEIC files can contain EXIF information; enable this option to grea" & _
    "tly speed-up checking if the Source Item hasn't been set to only scan for JPGs o" & _
    "r HEICs."
        '
        'labTestImageStatus
        '
        Me.labTestImageStatus.BackColor = System.Drawing.Color.Transparent
        Me.labTestImageStatus.ForeColor = System.Drawing.Color.Red
        Me.labTestImageStatus.Location = New System.Drawing.Point(116, 285)
        Me.labTestImageStatus.Name = "labTestImageStatus"
        Me.labTestImageStatus.Size = New System.Drawing.Size(222, 14)
        Me.labTestImageStatus.TabIndex = 32
        Me.labTestImageStatus.Text = "..."
        Me.labTestImageStatus.Visible = False
        '
        'labRemoveUnusedTags
        '
        Me.labRemoveUnusedTags.BackColor = System.Drawing.Color.Transparent
        Me.labRemoveUnusedTags.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.labRemoveUnusedTags.Location = New System.Drawing.Point(132, 198)
        Me.labRemoveUnusedTags.Name = "labRemoveUnusedTags"
        Me.labRemoveUnusedTags.Size = New System.Drawing.Size(318, 33)
        Me.labRemoveUnusedTags.TabIndex = 33
        Me.labRemoveUnusedTags.Text = "Remove any (known) %codes% that don't have any values from the Name Mask above."
        '
        'chkRemoveUnusedTags
        '
        Me.chkRemoveUnusedTags.AutoSize = True
        Me.chkRemoveUnusedTags.BackColor = System.Drawing.Color.Transparent
        Me.chkRemoveUnusedTags.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRemoveUnusedTags.Location = New System.Drawing.Point(119, 181)
        Me.chkRemoveUnusedTags.Name = "chkRemoveUnusedTags"
        Me.chkRemoveUnusedTags.Size = New System.Drawing.Size(142, 18)
        Me.chkRemoveUnusedTags.TabIndex = 34
        Me.chkRemoveUnusedTags.Text = "Remove unused Codes"
        Me.chkRemoveUnusedTags.UseVisualStyleBackColor = False
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkRemoveUnusedTags)
        Me.Controls.Add(Me.labRemoveUnusedTags)
        Me.Controls.Add(Me.labTestImageStatus)
        Me.Controls.Add(Me.labLimitToFormats)
        Me.Controls.Add(Me.chkLimitToFormats)
        Me.Controls.Add(Me.labExample)
        Me.Controls.Add(Me.cmdTestImage)
        Me.Controls.Add(Me.txtTestImage)
        Me.Controls.Add(Me.labTestImage)
        Me.Controls.Add(Me.cmdExifViewer)
        Me.Controls.Add(Me.labHeaderExample)
        Me.Controls.Add(Me.txtDateTimeFormat)
        Me.Controls.Add(Me.labDateTimeFormat)
        Me.Controls.Add(Me.cmdNameMask_NameMaskCodes)
        Me.Controls.Add(Me.txtNameMask)
        Me.Controls.Add(Me.labNameMask)
        Me.Name = "SettingsEditor"
        Me.Watermark = My.Resources.Resources.camera2_faded
        Me.WatermarkOffset = New System.Drawing.Point(4, -10)
        Me.ctxTags.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
