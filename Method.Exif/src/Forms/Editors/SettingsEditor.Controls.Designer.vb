Imports FW

Namespace Forms.Editors
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents cmdNameMask_NameMaskCodes As Button
    Friend WithEvents txtNameMask As TextBox
    Friend WithEvents labNameMask As Label
    Friend WithEvents ctxTags As ContextMenuStrip
    Friend WithEvents ctxTags_Dates As ToolStripMenuItem
    Friend WithEvents ctxTags_Location As ToolStripMenuItem
    Friend WithEvents ctxTags_Image As ToolStripMenuItem
    Friend WithEvents PhotoTakenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtDateTimeFormat As TextBox
    Friend WithEvents labDateTimeFormat As Label
    Friend WithEvents OriginalPhotoTakenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSVersionIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSLatitudeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSLongitudeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSAltitudeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSTimestampToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSSatellitesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSStatusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSMeasureModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DPSDOPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSSpeedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSTrackToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSImageDirectionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSMapDatumToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DPSDestLatitudeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSDestLongitudeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSDestBearingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSDestDistanceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSProcessingMoethodToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSAreaInformationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSDateStampToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSDifferentialToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents RefToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPSLatitudeRefToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GPSLongitudeRefToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GPSAltitudeRefToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GPSSpeedRefToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GPSTrackRefToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GPSImageDirectionRefToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents WidthToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HeightToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BitsPerSampleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CompressionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PhotometricInterpretationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SamplesPerPixelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RowsPerStripToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ctxTags_Hardware As ToolStripMenuItem
    Friend WithEvents LensMakeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LensModelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LensSpecificationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LensSerialNumberToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PixelXDimensionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PixelYDimensionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XResolutionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents YResolutionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ResolutionUnitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SoftwareToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SoftwareToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents JPEGToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
