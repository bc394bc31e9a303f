' Holds the modifier's per-attribute choices: each of nine file attributes is Checked (set),
' Unchecked (cleared) or Ignore (left as found). The constructor and the DefaultValue attributes
' both give Archive as Checked and the rest as Ignore. The plugin reads these properties for each
' item in Process, asks AreAllAttributeUnset during validation, and uses GetAsSummary to extend
' its display name. The older flags-style Attributes property is kept alongside and is not
' consulted when attributes are applied.
Imports FW.ExtensionMethods

Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

Public Class Settings

#Region "Constructor"

 Sub New()
  ' Matches its DefaultValue of Archive, while Process reads only the individual tri-state
  ' properties below.
  Attributes = IO.FileAttributes.Archive

  ' Every value must be assigned explicitly, because an unassigned enum is 0, which is Unchecked
  ' rather than Ignore.
  Archive = Settings.Attribute.Checked
  Compressed = Settings.Attribute.Ignore
  Encrypted = Settings.Attribute.Ignore
  Hidden = Settings.Attribute.Ignore
  Indexed = Settings.Attribute.Ignore
  Offline = Settings.Attribute.Ignore
  [IsReadOnly] = Settings.Attribute.Ignore
  System = Settings.Attribute.Ignore
  Temporary = Settings.Attribute.Ignore
 End Sub

#End Region

#Region "Properties"

 ''' <summary>
 ''' XML serialization and property grids treat a value equal to DefaultValue as unchanged, so these
 ''' attributes must agree with the constructor.
 ''' </summary>
 <DefaultValue(GetType(FileAttributes), "Archive")>
 <Category("")>
 <Description("")>
 <Browsable(True)>
 <Obsolete("Use the attribute properties directly as this property only exists for compatibility purposes.")>
 Public Property Attributes As FileAttributes

 <DefaultValue(GetType(Settings.Attribute), "Checked")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property Archive As Settings.Attribute

 <DefaultValue(GetType(Settings.Attribute), "Ignore")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property Compressed As Settings.Attribute

 <DefaultValue(GetType(Settings.Attribute), "Ignore")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property Encrypted As Settings.Attribute

 <DefaultValue(GetType(Settings.Attribute), "Ignore")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property Hidden As Settings.Attribute

 <DefaultValue(GetType(Settings.Attribute), "Ignore")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property Indexed As Settings.Attribute

 <DefaultValue(GetType(Settings.Attribute), "Ignore")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property Offline As Settings.Attribute

 <DefaultValue(GetType(Settings.Attribute), "Ignore")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property [IsReadOnly] As Settings.Attribute

 <DefaultValue(GetType(Settings.Attribute), "Ignore")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property System As Settings.Attribute

 <DefaultValue(GetType(Settings.Attribute), "Ignore")>
 <Category("Behavior")>
 <Description("")>
 <Browsable(True)>
 Public Property Temporary As Settings.Attribute

#End Region

#Region "Methods"

 ''' <summary>
 ''' True only when all nine are Ignore, so a single Unchecked makes the modifier count as active.
 ''' </summary>
 Public Function AreAllAttributeUnset() As Boolean
  ' Modifier doesn't do anything if all attributes are set to Ignore
  Return (Archive = Settings.Attribute.Ignore AndAlso
       Compressed = Settings.Attribute.Ignore AndAlso
       Encrypted = Settings.Attribute.Ignore AndAlso
       Hidden = Settings.Attribute.Ignore AndAlso
       Indexed = Settings.Attribute.Ignore AndAlso
       Offline = Settings.Attribute.Ignore AndAlso
       [IsReadOnly] = Settings.Attribute.Ignore AndAlso
       System = Settings.Attribute.Ignore AndAlso
       Temporary = Settings.Attribute.Ignore)
 End Function

 ''' <summary>
 ''' Reverse engineer the attribute selection and compile it into a simplistic string,
 ''' the primary goal being for adding to the PluginInformation.NameExtended property,
 ''' only those attributes which are actually set are included in the string. I.e. If
 ''' an attribute is set to ignore, it is not included.
 ''' </summary>
 ''' <returns>An empty string is returned if no attribute are set.</returns>
 Public Function GetAsSummary() As String
  ' Only Checked entries are listed, so cleared attributes never appear in the summary.
  Dim summaryText As New StringBuilder

  If Me.Archive = Settings.Attribute.Checked Then summaryText.Append("Archive, ")
  If Me.Compressed = Settings.Attribute.Checked Then summaryText.Append("Compressed, ")
  If Me.Encrypted = Settings.Attribute.Checked Then summaryText.Append("Encrypted, ")
  If Me.Hidden = Settings.Attribute.Checked Then summaryText.Append("Hidden, ")
  If Me.Indexed = Settings.Attribute.Checked Then summaryText.Append("Indexed, ")
  If Me.Offline = Settings.Attribute.Checked Then summaryText.Append("Offline, ")
  ' Labelled ReadOnly rather than by the property name IsReadOnly.
  If Me.IsReadOnly = Settings.Attribute.Checked Then summaryText.Append("ReadOnly, ")
  If Me.System = Settings.Attribute.Checked Then summaryText.Append("System, ")
  If Me.Temporary = Settings.Attribute.Checked Then summaryText.Append("Temporary, ")

  ' With Archive and ReadOnly Checked, the builder holds "Archive, ReadOnly, " and the trailing
  ' separator is dropped to give "Archive, ReadOnly".
  Return summaryText.ToString.RemoveIfEndsWith(", ")
 End Function

#End Region

#Region "Nested Types"

 ''' <summary>
 ''' XmlType fixes the element name used when the enum is serialized, and the serializer writes
 ''' member names rather than the numbers 0 to 2.
 ''' </summary>
 <XmlType("Attribute")>
 <EditorBrowsable(EditorBrowsableState.Advanced)>
 Public Enum Attribute
  Unchecked = 0
  Checked = 1
  Ignore = 2
 End Enum

#End Region

End Class
