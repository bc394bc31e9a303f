' Declares the Windows Forms window class Main as a partial class: the fields the designer keeps
' for its controls, dialogs and menu items, plus a few fields of its own. Every control field is
' Friend WithEvents, so any method in this class can handle that control's events through a
' Handles clause, and other code in the same assembly can reach the control directly. The names
' fall into groups by prefix: a menu strip of buttons, panels for introduction, source items,
' destination, options and review settings, a toolbar for the source item list, and a large set of
' ctxDestination_Codes menu items. The XmlType attribute sets the type name XmlSerializer uses for
' this class. Option Strict On rules out implicit narrowing conversions and late binding, and
' Option Infer Off means each local needs an explicit As type.
Option Explicit On
Option Infer Off
Option Strict On

Imports FS.ComponentModel
Imports FS.Directories
Imports FS.Files
Imports FS.Main.ComponentModel
Imports FS.Main.Forms
Imports FS.Main.ThreadedOperations
Imports FS.Options
Imports FS.Options.FileSizeOptions
Imports FS.PluginFramework
Imports FS.Structures
Imports FS.Windows.Forms
Imports FW.ComponentModel
Imports FW.Diagnostics
Imports FW.Drawing
Imports FW.Expressions
Imports FW.Files.Finder
Imports FW.Forms.Components
Imports FW.Forms.Controls
Imports FW.Linq
Imports FW.Numerics
Imports FW.Objects.Transport
Imports FW.OperatingSystemHooks
Imports FW.Parsers
Imports FW.Runtime
Imports FW.String
Imports FW.Strings
Imports FW.Text
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms.ComponentModel.Com2Interop

Namespace Forms
<System.Xml.Serialization.XmlType("FS.Main.Forms.Main")>
Partial Public Class Main

    Inherits System.Windows.Forms.Form


#Region "Variables"


    ''' <summary>
    ''' Declared WithEvents, unlike PreviousSectionButton below, so a method can subscribe to this
    ''' ColorRamp's events with a Handles clause. A handler for PreviousSectionButton would have to
    ''' be attached with AddHandler.
    ''' </summary>
    Friend WithEvents LogHasErrorColorRamp As FW.Forms.Components.ColorRamp

    ' This is True if a user actions the step, allowing the program suppress events that may cause confusion. 

    Friend PreviousSectionButton As FW.Forms.Controls.Button

    ''' <summary>
    ''' Private to this class and of type Single, so it holds 0.0 until code assigns it.
    ''' </summary>
    Private startButtonOpacity As Single


#End Region


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Gradient-filled panel whose name pairs it with the cmdMenu_ buttons and lnkMenu_Settings
    ''' declared below.
    ''' </summary>
    Friend WithEvents graMenu As FW.Forms.Controls.GradientPanel
    ''' <summary>
    ''' A LinkLabel raises LinkClicked rather than behaving like a button, so a handler for this
    ''' field must handle that event.
    ''' </summary>
    Friend WithEvents lnkMenu_Settings As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The field keeps the designer's spelling "Seperator1", so any code that refers to it must use
    ''' that exact name.
    ''' </summary>
    Friend WithEvents Seperator1 As FW.Forms.Controls.Separator
    ''' <summary>
    ''' Four panels share suffixes with cmdMenu_ buttons: Introduction, SourceItems, Destination,
    ''' ReviewSettings. panelOptions shares its suffix with cmdMenu_Options.
    ''' </summary>
    Friend WithEvents panelIntroduction As System.Windows.Forms.Panel
    Friend WithEvents labIntroduction_Introduction As System.Windows.Forms.Label
    Friend WithEvents cmdMenu_Introduction As FW.Forms.Controls.Button
    ''' <summary>
    ''' The source items panel's own controls use the SourceItems infix, for example
    ''' cmdSourceItems_ProfilesManager and cboSourceItems_Profile.
    ''' </summary>
    Friend WithEvents panelSourceItems As System.Windows.Forms.Panel
    Friend WithEvents cmdSourceItems_ProfilesManager As System.Windows.Forms.Button
    ''' <summary>
    ''' Uses the FW.Forms.Controls ComboBoxEx type, not the standard ComboBox.
    ''' </summary>
    Friend WithEvents cboSourceItems_Profile As FW.Forms.Controls.ComboBoxEx
    ''' <summary>
    ''' Together with cmdMenu_Introduction above, these six buttons are of the FW.Forms.Controls
    ''' Button type, the same type as PreviousSectionButton.
    ''' </summary>
    Friend WithEvents cmdMenu_SourceItems As FW.Forms.Controls.Button
    Friend WithEvents cmdMenu_Destination As FW.Forms.Controls.Button
    Friend WithEvents cmdMenu_Options As FW.Forms.Controls.Button
    Friend WithEvents cmdMenu_Results As FW.Forms.Controls.Button
    Friend WithEvents cmdMenu_Processing As FW.Forms.Controls.Button
    Friend WithEvents cmdMenu_ReviewSettings As FW.Forms.Controls.Button
    Friend WithEvents BorderPanel1 As FW.Forms.Controls.BorderPanel
    Friend WithEvents GradientPanel1 As FW.Forms.Controls.GradientPanel
    ''' <summary>
    ''' This ListView has only one declared column field, the Name header on the next line.
    ''' </summary>
    Friend WithEvents lvwIntroduction_InstalledPremiumPlugins As FW.Forms.Controls.ListView
    Friend WithEvents lvwIntroduction_InstalledPremiumPlugins_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    ''' <summary>
    ''' Its three ColumnHeader fields, Name, SearchPattern and IgnorePattern, are the columns shown
    ''' when the ListView is in Details view.
    ''' </summary>
    Friend WithEvents lvwSourceItems_List As FW.Forms.Controls.ListView
    Friend WithEvents lvwSourceItems_List_Name As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Each FolderBrowserDialog instance keeps its own SelectedPath between ShowDialog calls, so
    ''' this one and dlgFolder remember separate folders.
    ''' </summary>
    Friend WithEvents dlgSourceItems_Folder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lvwSourceItems_List_SearchPattern As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwSourceItems_List_IgnorePattern As System.Windows.Forms.ColumnHeader
    Friend WithEvents panelDestination As System.Windows.Forms.Panel
    ''' <summary>
    ''' Plain TextBox for the destination. labDestination_Destination_Preview is a separate Label
    ''' declared further down.
    ''' </summary>
    Friend WithEvents txtDestination_Destination As System.Windows.Forms.TextBox
    Friend WithEvents labDestination_Destination As System.Windows.Forms.Label
    Friend WithEvents cmdDestination_Destination As System.Windows.Forms.Button
    ''' <summary>
    ''' General-purpose folder dialog, kept apart from the source-items one so the two selections
    ''' never overwrite each other.
    ''' </summary>
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents sepDestination_OverwriteRules As FW.Forms.Controls.Separator
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labDestination_OverwriteRules_Description As System.Windows.Forms.Label
    Friend WithEvents panelReviewSettings As System.Windows.Forms.Panel
    Friend WithEvents BorderPanel2 As FW.Forms.Controls.BorderPanel
    Friend WithEvents SimpleGradientPanel2 As FW.Forms.Controls.SimpleGradientPanel
    ''' <summary>
    ''' Unlike the other list views, this one is the standard System.Windows.Forms.ListView, so
    ''' members that exist only on the FW type are not available on it.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GradientPanel2 As FW.Forms.Controls.GradientPanel
    ''' <summary>
    ''' A RichTextBox can hold formatted RTF content as well as plain text in its Text property.
    ''' </summary>
    Friend WithEvents rtbReviewSettings_Text As System.Windows.Forms.RichTextBox
    Friend WithEvents panelOptions As System.Windows.Forms.Panel
    Friend WithEvents labOptions_Method As System.Windows.Forms.Label
    ''' <summary>
    ''' Options panel controls: a method label and button, plus a modifiers label on the next line.
    ''' </summary>
    Friend WithEvents cmdOptions_Method As System.Windows.Forms.Button
    Friend WithEvents labOptions_Modifiers As System.Windows.Forms.Label
    ''' <summary>
    ''' Start of the ctxDestination_Codes menu items, grouped by their second name part: Date, Time,
    ''' System, Profile, SourceItem, PathNameComponents, FileComponents and FileContents.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_Time_24Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_CurrentDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_Time_CurrentTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Time_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_Time_AmPm As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' System group: User, Machine and Domain here, then Ticks after its own separator further
    ''' down.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_System As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_System_User As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_System_Machine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_System_Domain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_Year2Digits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_DayName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_DayNameFull As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Designer-default names. HToolStripMenuItem1 and the other single- and double-letter items
    ''' keep those names as they stand.
    ''' </summary>
    Friend WithEvents HToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labDestination_Destination_Preview As System.Windows.Forms.Label
    Friend WithEvents DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MMMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MMMMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' VB identifiers are case-insensitive, so the trailing 1 is what keeps this field distinct
    ''' from MToolStripMenuItem declared above.
    ''' </summary>
    Friend WithEvents MToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyyyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Profile group: Name, Method, CopyMode and, after Profile_Separator1, Destination.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_Profile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Profile_Name As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_Profile_Method As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Profile_CopyMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_SourceItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripDropDownButton opens a drop-down rather than raising a plain click action.
    ''' LoadList and SaveList on the next two lines are the natural candidates for its
    ''' DropDownItems.
    ''' </summary>
    Friend WithEvents tbrSourceItems_IO As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrSourceItems_IO_LoadList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrSourceItems_IO_SaveList As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Plain ToolStripButton. tbrSourceItems_Redesign further down is the same type.
    ''' </summary>
    Friend WithEvents tbrSourceItems_Duplicate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrSourceItems_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_PathNameComponents As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' SiName1 to SiName9 are nine numbered items, followed by SiNameLast and SiNameRoot after
    ''' Separator1.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiName9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_Separator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Separator1 splits the numbered SiName items from SiNameLast, SiNameRoot and
    ''' ActiveSourceItem.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiNameLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_SiNameRoot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_ActiveSourceItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' PathNameComponents uses four separators in all; Separator3 and Separator4 sit before
    ''' FolderDepth and FolderHashCode further down.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_PathNameComponents_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_System_Separator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Sits after System_Separator1, apart from User, Machine and Domain.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_System_Ticks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileComponents As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' FileComponents group: FileSize, FileExtension and FileIndex first, then FileHashCode and
    ''' ExtensionHashCode after Separator1.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_FileComponents_FileSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileComponents_FileExtension As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileComponents_FileIndex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_Separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_PathNameComponents_FolderDepth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileContents As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Submenu under FileContents. Its six items Crc32, Md5, Sha1, Sha256, Sha384 and Sha512 are
    ''' split by Hashing_Separator1 after Md5.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_FileContents_Hashing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileContents_Hashing_Crc32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileContents_Hashing_Md5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileContents_Hashing_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_FileContents_Hashing_Sha1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileContents_Hashing_Sha256 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileContents_Hashing_Sha384 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileContents_Hashing_Sha512 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileComponents_Separator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Declared after FileComponents_Separator1, as is ExtensionHashCode two lines below.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_FileComponents_FileHashCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_PathNameComponents_Separator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_PathNameComponents_FolderHashCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_FileComponents_ExtensionHashCode As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Declared after tbrSourceItems_Duplicate but of the same ToolStripButton type, so any handler
    ''' for it follows the same Click pattern.
    ''' </summary>
    Friend WithEvents tbrSourceItems_Redesign As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctxDestination_Codes_Profile_Separator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Last Profile-group item, declared after Profile_Separator1 on the line above.
    ''' </summary>
    Friend WithEvents ctxDestination_Codes_Profile_Destination As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
