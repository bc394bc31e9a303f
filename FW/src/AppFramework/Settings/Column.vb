' Records how a ListView column header differs from its starting layout so the difference can be
' saved and later restored. The constructor takes the header's width and text alignment as a
' baseline and builds a Name from the owning ListView's path. Update stores only values that
' differ from that baseline and sets Width or TextAlign to Nothing when a value is unchanged.
' Apply writes any stored non-null values back onto a header. StoreFlags decides whether width,
' alignment or both take part in each step.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization
Imports FW.ExtensionMethods
Imports FW.AppFramework.Settings
Imports Newtonsoft.Json
Imports System.Windows.Forms
Namespace AppFramework.Settings
<EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.AppFramework.Settings.ColumnSettings.Column")>
Public Class Column
    ''' <summary>
    ''' Neither JSON nor XML serializes this, so an instance built with the parameterless
    ''' constructor keeps All until Apply is called with explicit options.
    ''' </summary>
    <JsonIgnore, XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Property StoreOptions As Column.StoreFlags = Column.StoreFlags.All
    ''' <summary>
    ''' This baseline is taken from the header at construction and is never serialized. With the
    ''' parameterless constructor it stays 0, and the alignment below stays Left, so Update compares
    ''' against those values.
    ''' </summary>
    <JsonIgnore, XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)> Private startingWidth As Integer
    <JsonIgnore, XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)>
    Private startingTextAlign As HorizontalAlignment = HorizontalAlignment.Left

    Public Sub New(columnHeader As ColumnHeader, storeOptions As Column.StoreFlags)
        If columnHeader Is Nothing Then
            Throw New ArgumentNullException("columnHeader", $"{NameOf(columnHeader)} is null (Nothing in Visual Basic).")
        End If
        Me.StoreOptions = storeOptions
        Me.startingWidth = columnHeader.Width
        Me.startingTextAlign = columnHeader.TextAlign
        ' The key is the owning ListView's GetFullPath result, a dot, and then the column Name, or
        ' the Tag converted to a string when the Name is empty.
        Me._Name = $"{columnHeader.ListView.GetFullPath}.{If(columnHeader.Name.IsNotEmpty, columnHeader.Name, CStr(columnHeader.Tag))}"
    End Sub
    Sub New()
    End Sub

    <Category(""), Description(""), Browsable(True), DefaultValue(""), JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
    Public Property Name As String = ""

    ''' <summary>
    ''' Nothing means the width still matches the baseline, and DefaultValueHandling.Ignore then
    ''' leaves it out of the JSON.
    ''' </summary>
    <Category(""), Description(""), Browsable(True), JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
    Public Property Width As Integer?
    <EditorBrowsable(EditorBrowsableState.Advanced), Browsable(False)>
    Public Function ShouldSerializeWidth() As Boolean
        Return _Width.HasValue AndAlso _Width.HasValue
    End Function

    <Category(""), Description(""), Browsable(True), JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
    Public Property TextAlign As HorizontalAlignment?
    <EditorBrowsable(EditorBrowsableState.Advanced), Browsable(False)>
    Public Function ShouldSerializeTextAlign() As Boolean
        Return _TextAlign.HasValue AndAlso _TextAlign.HasValue
    End Function

    ''' <summary>
    ''' For example, with a baseline width of 100, a header now 150 wide stores Width = 150. If the
    ''' header is dragged back to 100, Width is reset to Nothing, so only real changes are kept. A
    ''' flag left out of StoreOptions leaves its property untouched.
    ''' </summary>
    Public Sub Update(columnHeader As ColumnHeader, Optional purgeDefaultMetrics As Boolean = True)
        If StoreOptions.HasFlag(StoreFlags.Metrics) Then
            If Me.startingWidth <> columnHeader.Width Then
                Width = columnHeader.Width
            Else
                Width = Nothing
            End If
        End If
        If StoreOptions.HasFlag(StoreFlags.Text) Then
            If Me.startingTextAlign <> columnHeader.TextAlign Then
                TextAlign = columnHeader.TextAlign
            Else
                TextAlign = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' This overwrites StoreOptions with options, so later calls to the single-argument overload
    ''' reuse them. A property that is Nothing, or that already equals the header's value, is not
    ''' written.
    ''' </summary>
    Public Sub Apply(columnHeader As ColumnHeader, options As Column.StoreFlags)
        Me.StoreOptions = options
        If StoreOptions.HasFlag(StoreFlags.Metrics) Then
            If Me.Width IsNot Nothing Then
                If Width <> columnHeader.Width Then
                    columnHeader.Width = Width.Value
                End If
            End If
        End If
        If StoreOptions.HasFlag(StoreFlags.Text) Then
            If Me.TextAlign IsNot Nothing Then
                If TextAlign <> columnHeader.TextAlign Then
                    columnHeader.TextAlign = TextAlign.Value
                End If
            End If
        End If
    End Sub

    Public Sub Apply(columnHeader As ColumnHeader)
        Apply(columnHeader, Me.StoreOptions)
    End Sub

    ''' <summary>
    ''' These are bit flags: Metrics covers width, Text covers alignment, and All is 3, which is
    ''' both together.
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.AppFramework.Settings.ColumnSettings.Column.StoreFlags")>
    Public Enum StoreFlags
        Metrics = 1
        Text = 2
        All = Metrics Or Text
    End Enum
End Class
End Namespace
