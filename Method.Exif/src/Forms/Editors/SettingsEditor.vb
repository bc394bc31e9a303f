' Declares the designer-managed part of an editor control that extends the plugin framework's
' SettingsEditor. It holds menu items named after EXIF and TIFF tags, plus labels, check boxes,
' buttons, a text box and an open-file dialog for a test image and format options. Every control
' is a Friend WithEvents field, so handlers in other parts of this partial class can bind to them
' through Handles clauses. A private region adds per-instance flags, a settings reference, one
' Shared viewer-form reference common to all instances, and a string constant.
Imports System.ComponentModel
Imports FS.Plugins.Interfaces
Imports FS.Plugins.Objects
Imports FS.Plugins.Forms.Editors

Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<ToolboxItem(False)> _
Partial Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field re-binds its Handles-clause handlers whenever a new object is assigned
    ''' to it, so swapping a menu item at run time keeps its click handling, while assigning Nothing
    ''' detaches those handlers.
    ''' </summary>
    Friend WithEvents PlanarConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransferFunctionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WhitePointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrimaryChromaticitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExposureProgramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpectralSensitivityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OECFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SensitivityTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandardOutputSensitivityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecommendedExposureIndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComponentsConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Other2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrightnessValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExposureBiasValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaxApertureValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubjectDistanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubjectAreaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubsecTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubsecTimeOriginalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubsecTimeDigitizedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelatedSoundFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpatialFrequencyResponseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubjectLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExposureIndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Other3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SceneTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CFAPatternToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomRenderedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DigitalZoomRatioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SceneCaptureTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GainControlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeviceSettingDescriptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubjectDistanceRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labHeaderExample As System.Windows.Forms.Label
    Friend WithEvents cmdExifViewer As System.Windows.Forms.Button
    Friend WithEvents cmdTestImage As System.Windows.Forms.Button
    Friend WithEvents txtTestImage As System.Windows.Forms.TextBox
    Friend WithEvents labTestImage As System.Windows.Forms.Label
    Friend WithEvents labExample As System.Windows.Forms.Label
    Friend WithEvents chkLimitToFormats As System.Windows.Forms.CheckBox
    Friend WithEvents labLimitToFormats As System.Windows.Forms.Label
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxTags_ResetToDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labTestImageStatus As System.Windows.Forms.Label
    ''' <summary>
    ''' The numeric suffixes on the following names are part of the field names, and any Handles
    ''' clause must spell them exactly, so renaming one means updating every clause that refers to
    ''' it.
    ''' </summary>
    Friend WithEvents StripRowCountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PixelScaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GPSDatestampToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LensSerialNumberToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FocalLengthIn35mmFilmToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlashEnergy2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpatialFrequencyResponse2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CFAPattern2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labRemoveUnusedTags As System.Windows.Forms.Label
    Friend WithEvents chkRemoveUnusedTags As System.Windows.Forms.CheckBox

#Region "Variables"

    ''' <summary>
    ''' Per-instance Boolean that the language initialises to False, so each editor keeps its own
    ''' value independent of any other open editor.
    ''' </summary>
    Private userFired As Boolean
    ''' <summary>
    ''' Because this is Shared, every SettingsEditor instance reads and writes the same Examples
    ''' reference. It stays Nothing until something assigns it, and disposing an editor does not
    ''' clear it unless code sets it back to Nothing.
    ''' </summary>
    Friend Shared exifViewerForm As Examples

    ''' <summary>
    ''' Starts False in each new editor; as a plain Boolean it can only record a yes or no state,
    ''' not a count, so a second change to True is indistinguishable from the first.
    ''' </summary>
    Private tagHandlersAttached As Boolean

    ''' <summary>
    ''' Per-instance Settings reference that stays Nothing until assigned, so any member that reads
    ''' it needs the assignment to have happened first.
    ''' </summary>
    Private pluginSettings As Settings

#End Region

#Region "Constants"

    ''' <summary>
    ''' Being a Const, its value is substituted at each place it is used, and being Private, only
    ''' the parts of this partial class can refer to it.
    ''' </summary>
    Private Const IGNORE_HANDLER As String = "{{IGNORE_HANDLER}}"

#End Region

End Class
End Namespace
