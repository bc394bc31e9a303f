' Records one ListView column's width and text alignment under a key built from the ListView's
' full path and the column's Name, or its Tag when Name is empty. The constructor that takes a
' header captures its starting width and alignment. Update then stores only the values that differ
' from those starting values, leaving Nothing where nothing changed, and Apply writes stored
' values back onto a header. StoreOptions chooses which of the two values is handled and is not
' serialized, so a deserialized Column holds All until Apply sets it.
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports VellaZa.Suite.Controls.ExtensionMethods
Imports VellaZa.Suite.Controls.ExtensionMethodsStringEmpty

Namespace AppFramework.Settings
    Public Class Column

#Region " Enum definitions "

        ''' <summary>
        ''' Metrics (1) and Text (2) are separate bits; All is 1 Or 2 = 3, so HasFlag is True for
        ''' both.
        ''' </summary>
        <Flags(), EditorBrowsable(EditorBrowsableState.Advanced), Xml.Serialization.XmlType("Controls.AppFramework.Settings.Column.StoreFlags")>
        Public Enum StoreFlags
            Metrics = 1
            Text = 2

            All = Metrics Or Text
        End Enum

#End Region

#Region " Field definitions "

        Private _name As String = ""

#End Region

#Region " Property definitions "

        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore), ComponentModel.Category(""), Description(""), ComponentModel.Browsable(True), DefaultValue("")>
        Public Property Name As String
            Get
                Return Me._name
            End Get
            Set(ByVal value As String)
                Me._name = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing means the header keeps its own width; with DefaultValueHandling.Ignore, Json.NET
        ''' leaves a null width out of the output.
        ''' </summary>
        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore), ComponentModel.Category(""), Description(""), ComponentModel.Browsable(True)>
        Public Property Width As Integer?
            Get
                Return Me._width
            End Get
            Set(ByVal value As Integer?)
                Me._width = value
            End Set
        End Property

        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore), ComponentModel.Category(""), Description(""), ComponentModel.Browsable(True)>
        Public Property TextAlign As HorizontalAlignment?
            Get
                Return Me._textAlign
            End Get
            Set(ByVal value As HorizontalAlignment?)
                Me._textAlign = value
            End Set
        End Property

        Private _width As Integer?
        Private _textAlign As HorizontalAlignment?

        <JsonIgnore, Xml.Serialization.XmlIgnore,
         Runtime.Serialization.IgnoreDataMember(), EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Property StoreOptions As StoreFlags = StoreFlags.All

#End Region

#Region " Instance constructor & serialization constructor "

        ''' <summary>
        ''' With a ListView path P and a column Name "colSize", the key is P &amp; ".colSize"; when
        ''' Name is empty, the Tag cast to String is used. A Nothing header throws before anything
        ''' is read.
        ''' </summary>
        Public Sub New(columnHeader As ColumnHeader, storeOptions As StoreFlags)
            If columnHeader Is Nothing Then Throw New ArgumentNullException("columnHeader", String.Format("{0} is null (Nothing in Visual Basic).", "columnHeader"))
            me.StoreOptions = storeOptions
            startingWidth = columnHeader.Width
            startingTextAlign = columnHeader.TextAlign

            Me._name = String.Format("{0}.{1}", columnHeader.ListView.GetFullPath, If(columnHeader.Name.IsNotEmpty, columnHeader.Name, CType(columnHeader.Tag, String)))
        End Sub

        ''' <summary>
        ''' Used by deserializers: the starting width stays 0 and the starting alignment Left, so a
        ''' later Update on such an instance stores any width except 0 and any alignment except
        ''' Left.
        ''' </summary>
        Sub New()

        End Sub

#End Region

#Region " Public methods "

        ''' <summary>
        ''' Every serializer ignores the starting values, so they exist only in an instance built
        ''' from a header.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced),
         Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember(),
         JsonIgnore>
        Private startingWidth As Integer
        <EditorBrowsable(EditorBrowsableState.Advanced),
         Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember(),
         JsonIgnore>
        Private startingTextAlign As HorizontalAlignment = HorizontalAlignment.Left

        ''' <summary>
        ''' With a starting width of 100, a header now at 150 stores Width = 150, and a header back
        ''' at 100 stores Nothing, which Json.NET then omits. A value whose flag is not set keeps
        ''' whatever it held before.
        ''' </summary>
        Public Overloads Sub Update(columnHeader As ColumnHeader, Optional purgeDefaultMetrics As Boolean = True)
            If StoreOptions.HasFlag(StoreFlags.Metrics) Then
                Me.Width = If(startingWidth <> columnHeader.Width, columnHeader.Width, CType(Nothing, Integer?))
            End If
            If StoreOptions.HasFlag(StoreFlags.Text) Then
                TextAlign = If(startingTextAlign <> columnHeader.TextAlign, columnHeader.TextAlign, CType(Nothing, HorizontalAlignment?))
            End If
        End Sub

        ''' <summary>
        ''' Overwrites StoreOptions with the given flags, so a later Update and the parameterless
        ''' Apply use the same selection.
        ''' </summary>
        Public Overloads Sub Apply(columnHeader As ColumnHeader, options As StoreFlags)
            StoreOptions = options
            ' When Width is Nothing, the lifted comparison gives Nothing, which If treats as
            ' False, so the header is left unchanged; the same applies to TextAlign.
            If StoreOptions.HasFlag(StoreFlags.Metrics) Then If Width <> columnHeader.Width Then columnHeader.Width = Width
            If StoreOptions.HasFlag(StoreFlags.Text) Then If TextAlign <> columnHeader.TextAlign Then columnHeader.TextAlign = TextAlign
        End Sub

        Public Overloads Sub Apply(columnHeader As ColumnHeader)
            Me.Apply(columnHeader, StoreOptions)
        End Sub

#End Region

    End Class

End Namespace
