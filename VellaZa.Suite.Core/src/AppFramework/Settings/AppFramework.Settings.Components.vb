' Holds the settings objects an App persists: splitter layouts, startup options, usage statistics
' and UI state. Splitter snapshots a SplitContainer when built, keeps only metrics that later
' differ from that snapshot, and writes stored values back onto a control. StatisticalSettings and
' SystemSettings load from and save to a file with the XML or JSON writer, chosen by an
' App.Serializers value or the parent App's Serializer. Before saving they set empty collections
' to Nothing so the ShouldSerialize methods omit them, then put empty collections back so callers
' never see Nothing after a completed save.
Imports System.Collections.ObjectModel
Imports System.Windows.Forms
Imports VellaZa.Suite.Controls.ExtensionMethods.ControlExtensions
Imports VellaZa.Suite.FileSystem
Imports Newtonsoft.Json

Namespace AppFramework.Settings

    ''' <summary>
    ''' Records one SplitContainer's layout as differences from the values it had when this object
    ''' was built, so a saved instance carries only metrics the user changed.
    ''' </summary>
    Public Class Splitter

        ''' <summary>
        ''' Bit flags that choose which groups Update and Apply handle; All is 3, both bits set.
        ''' </summary>
        <Flags()>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
        <System.Xml.Serialization.XmlType("Controls.AppFramework.Settings.Splitter.StoreFlags")>
        Public Enum StoreFlags
            PanelStates = 1
            SplitterStates = 2
            All = PanelStates + SplitterStates
        End Enum

        ''' <summary>
        ''' Baseline read once in the constructor and compared against by every Update; the
        ''' parameterless constructor leaves these at 0 and False.
        ''' </summary>
        Private startingSplitterWidth As Integer
        Private startingSplitterDistance As Integer
        Private startingSplitterIncrement As Integer
        Private startingPanel1Collapsed As Boolean
        Private startingPanel2Collapsed As Boolean
        Private _name As String = ""
        ''' <summary>
        ''' Nothing means no stored value, which Apply treats as leave the control unchanged.
        ''' </summary>
        Private _splitterWidth As Integer?
        Private _splitterDistance As Integer?
        Private _splitterIncrement As Integer?
        Private _panel1Collapsed As Boolean?
        Private _panel2Collapsed As Boolean?

        ''' <summary>
        ''' Excluded from every serializer, so a deserialized instance reverts to All until
        ''' Apply(splitContainer, options) assigns it.
        ''' </summary>
        <JsonIgnore()>
        <System.Xml.Serialization.XmlIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Property StoreOptions As StoreFlags = StoreFlags.All

        ''' <summary>
        ''' Throws for a null or disposed control. Both the baseline and the stored values are
        ''' filled from the control, so every metric has a value until the first Update clears
        ''' unchanged ones.
        ''' </summary>
        Public Sub New(splitContainer As SplitContainer, storeOptions As StoreFlags)
            If splitContainer Is Nothing OrElse splitContainer.IsDisposed Then Throw New ArgumentNullException(NameOf(splitContainer), $"{NameOf(splitContainer)} is either null (Nothing in Visual Basic) or disposed.")
            startingSplitterWidth = splitContainer.SplitterWidth
            startingSplitterDistance = splitContainer.SplitterDistance
            startingSplitterIncrement = splitContainer.SplitterIncrement
            startingPanel1Collapsed = splitContainer.Panel1Collapsed
            startingPanel2Collapsed = splitContainer.Panel2Collapsed
            ' The control's path from GetFullPath becomes the identity returned by Name and
            ' ToString.
            _name = splitContainer.GetFullPath()
            Me.StoreOptions = storeOptions
            _splitterWidth = splitContainer.SplitterWidth
            _splitterDistance = splitContainer.SplitterDistance
            _splitterIncrement = splitContainer.SplitterIncrement
            _panel1Collapsed = splitContainer.Panel1Collapsed
            _panel2Collapsed = splitContainer.Panel2Collapsed
        End Sub

        ''' <summary>
        ''' With no control, the baseline stays at zeros and False and the stored values come only
        ''' from property setters such as a deserializer's.
        ''' </summary>
        Public Sub New()
        End Sub

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue("")>
        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing is the default of a nullable, so with DefaultValueHandling.Ignore a metric
        ''' cleared by Update is left out of the JSON.
        ''' </summary>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
        Public Property SplitterWidth As Integer?
            Get
                Return _splitterWidth
            End Get
            Set(value As Integer?)
                _splitterWidth = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
        Public Property SplitterDistance As Integer?
            Get
                Return _splitterDistance
            End Get
            Set(value As Integer?)
                _splitterDistance = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
        Public Property SplitterIncrement As Integer?
            Get
                Return _splitterIncrement
            End Get
            Set(value As Integer?)
                _splitterIncrement = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
        Public Property Panel1Collapsed As Boolean?
            Get
                Return _panel1Collapsed
            End Get
            Set(value As Boolean?)
                _panel1Collapsed = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
        Public Property Panel2Collapsed As Boolean?
            Get
                Return _panel2Collapsed
            End Get
            Set(value As Boolean?)
                _panel2Collapsed = value
            End Set
        End Property

        ''' <summary>
        ''' For each group enabled in StoreOptions, each metric is copied from the control when it
        ''' differs from the baseline and cleared to Nothing when it matches. For example, a
        ''' baseline distance of 200 and a current 250 stores 250, and dragging back to 200 stores
        ''' Nothing. Groups not enabled keep whatever value they already had.
        ''' </summary>
        Public Sub Update(splitContainer As SplitContainer, Optional purgeDefaultMetrics As Boolean = True)

            If StoreOptions.HasFlag(StoreFlags.PanelStates) Then
                If startingPanel1Collapsed <> splitContainer.Panel1Collapsed Then
                    Panel1Collapsed = splitContainer.Panel1Collapsed
                Else
                    Panel1Collapsed = Nothing
                End If
                If startingPanel2Collapsed <> splitContainer.Panel2Collapsed Then
                    Panel2Collapsed = splitContainer.Panel2Collapsed
                Else
                    Panel2Collapsed = Nothing
                End If
            End If

            If StoreOptions.HasFlag(StoreFlags.SplitterStates) Then
                If startingSplitterWidth <> splitContainer.SplitterWidth Then
                    SplitterWidth = splitContainer.SplitterWidth
                Else
                    SplitterWidth = Nothing
                End If
                If startingSplitterDistance <> splitContainer.SplitterDistance Then
                    SplitterDistance = splitContainer.SplitterDistance
                Else
                    SplitterDistance = Nothing
                End If
                If startingSplitterIncrement <> splitContainer.SplitterIncrement Then
                    SplitterIncrement = splitContainer.SplitterIncrement
                Else
                    SplitterIncrement = Nothing
                End If
            End If

        End Sub

        ''' <summary>
        ''' StoreOptions is overwritten first, so options also governs later Update calls on this
        ''' instance; then each stored value that is present and differs from the control is written
        ''' to it.
        ''' </summary>
        Public Sub Apply(splitContainer As SplitContainer, options As StoreFlags)

            StoreOptions = options

            If StoreOptions.HasFlag(StoreFlags.PanelStates) Then
                ' HasValue is tested first so the lifted Boolean? comparison never meets Nothing,
                ' and a value equal to the control's is not written.
                If Panel1Collapsed.HasValue AndAlso Not Panel1Collapsed = splitContainer.Panel1Collapsed Then splitContainer.Panel1Collapsed = Panel1Collapsed.Value
                If Panel2Collapsed.HasValue AndAlso Not Panel2Collapsed = splitContainer.Panel2Collapsed Then splitContainer.Panel2Collapsed = Panel2Collapsed.Value
            End If

            If StoreOptions.HasFlag(StoreFlags.SplitterStates) Then
                ' Each metric is written only when it is present and differs from the control's
                ' current value, so an unchanged control receives no property sets.
                If SplitterDistance.HasValue Then
                    If SplitterDistance.Value <> splitContainer.SplitterDistance Then splitContainer.SplitterDistance = SplitterDistance.Value
                End If
                If SplitterIncrement.HasValue Then
                    If SplitterIncrement.Value <> splitContainer.SplitterIncrement Then splitContainer.SplitterIncrement = SplitterIncrement.Value
                End If
                If SplitterWidth.HasValue Then
                    If SplitterWidth.Value <> splitContainer.SplitterWidth Then splitContainer.SplitterWidth = SplitterWidth.Value
                End If
            End If

        End Sub

        ''' <summary>
        ''' Reuses the current StoreOptions, which is All unless an earlier Apply or a setter
        ''' changed it.
        ''' </summary>
        Public Sub Apply(splitContainer As SplitContainer)
            Apply(splitContainer, StoreOptions)
        End Sub

        ''' <summary>
        ''' Returns the control path taken in the constructor, or "" for an instance built without a
        ''' control.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _name
        End Function

    End Class

    ''' <summary>
    ''' With OptIn serialization only members marked JsonProperty are written; none here are, and
    ''' EnablePGO is also XmlIgnore, so neither writer stores any of these members.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
    Public Class StartupSettings

        <System.Xml.Serialization.XmlIgnore()>
        <JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Friend _parent As App

        Public Sub New(app As App)
            _parent = app
        End Sub

        <System.Xml.Serialization.XmlIgnore()>
        <JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Protected Friend ReadOnly Property Parent() As App
            Get
                Return _parent
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(True)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.Xml.Serialization.XmlIgnore()>
        <JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Public Property EnablePGO As Boolean = True

    End Class

    ''' <summary>
    ''' Per-App usage figures kept in their own file through Load and Save. Without OptIn, public
    ''' properties are serialized unless marked JsonIgnore.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Class StatisticalSettings

        <System.Xml.Serialization.XmlIgnore()>
        <JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Friend _parent As App

        Protected Friend _trackStatistics As Boolean = True
        ''' <summary>
        ''' Every new instance, including one a deserializer creates, starts with the current time;
        ''' a loaded value replaces it only when the file contains one.
        ''' </summary>
        Protected Friend _lastLaunched As DateTime? = DateTime.Now
        Protected Friend _lastExited As DateTime?
        Protected Friend _lastDuration As TimeSpan = New TimeSpan()
        Protected Friend _totalDuration As TimeSpan = New TimeSpan()
        Protected Friend _launchCount As Int32

        Private _customItems As Dictionary(Of String, String)

        Public Sub New(app As App)
            _parent = app
            _customItems = New Dictionary(Of String, String)()
        End Sub

        ''' <summary>
        ''' Deserializers use this constructor, so CustomItems starts as an empty dictionary before
        ''' the file is read.
        ''' </summary>
        Public Sub New()
            _customItems = New Dictionary(Of String, String)()
        End Sub

        <System.Xml.Serialization.XmlIgnore()>
        <JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Protected Friend ReadOnly Property Parent() As App
            Get
                Return _parent
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(True)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonIgnore()>
        Public Property TrackStatistics As Boolean
            Get
                Return _trackStatistics
            End Get
            Set(value As Boolean)
                _trackStatistics = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property LastLaunched As DateTime?
            Get
                Return _lastLaunched
            End Get
            Set(value As DateTime?)
                _lastLaunched = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property LastExited As DateTime?
            Get
                Return _lastExited
            End Get
            Set(value As DateTime?)
                _lastExited = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property LastDuration As TimeSpan
            Get
                Return _lastDuration
            End Get
            Set(value As TimeSpan)
                _lastDuration = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property TotalDuration As TimeSpan
            Get
                Return _totalDuration
            End Get
            Set(value As TimeSpan)
                _totalDuration = value
            End Set
        End Property

        <JsonProperty()>
        Public Property LaunchCount As Int32
            Get
                Return _launchCount
            End Get
            Set(value As Int32)
                _launchCount = value
            End Set
        End Property

        <JsonIgnore()>
        <System.Xml.Serialization.XmlIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Public ReadOnly Property IsFirstLaunch As Boolean
            Get
                Return _launchCount = 1
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property CustomItems As Dictionary(Of String, String)
            Get
                Return _customItems
            End Get
            Set(value As Dictionary(Of String, String))
                _customItems = value
            End Set
        End Property

        ''' <summary>
        ''' Read by the serializers through the ShouldSerialize naming pattern, so a Nothing or
        ''' empty dictionary is left out of the file.
        ''' </summary>
        Public Function ShouldSerializeCustomItems() As Boolean
            Return (_customItems IsNot Nothing AndAlso _customItems.Count > 0)
        End Function

        ''' <summary>
        ''' Picks the reader from serializer and throws ArgumentException for any other value before
        ''' the file is touched. A Nothing result passes through unchanged.
        ''' </summary>
        Friend Shared Function Load(fileName As String, serializer As App.Serializers) As StatisticalSettings
            Dim settings As StatisticalSettings

            Select Case serializer
                Case App.Serializers.Xml
                    settings = IO.File.Xml.Load(Of StatisticalSettings)(fileName)
                Case App.Serializers.Json
                    settings = IO.File.Serializer.LoadJson(Of StatisticalSettings)(fileName, IO.File.Serializer.SerializerOptions.None)
                Case Else
                    Throw New ArgumentException("The serializer parameter is not of a supported type.", NameOf(serializer))
            End Select

            ' A file can set CustomItems to null, so a Nothing dictionary is replaced to let
            ' callers add items without a check.
            If Not settings Is Nothing AndAlso settings._customItems Is Nothing Then settings._customItems = New Dictionary(Of String, String)()
            Return settings

        End Function

        ''' <summary>
        ''' Requires _parent to be set, since both the tracking check and the choice of writer read
        ''' the parent App rather than this instance.
        ''' </summary>
        Friend Sub Save(Of T)(fileName As String)

            ' When the parent's tracking is off, the file is deleted instead of written, so no
            ' earlier statistics remain on disk.
            If _parent.Statistics.TrackStatistics = False Then
                IO.File.Delete(fileName)
                Exit Sub
            End If

            Dim restorePropCollection As Boolean

            ' An empty dictionary is set to Nothing only for the duration of the write, and the
            ' flag records that a new empty one must be put back afterwards.
            If _customItems IsNot Nothing AndAlso _customItems.Count = 0 Then
                _customItems = Nothing
                restorePropCollection = True
            End If

            Select Case _parent.Serializer
                Case App.Serializers.Xml
                    IO.File.Xml.Save(Me, fileName)
                Case App.Serializers.Json
                    IO.File.Serializer.SaveJson(Me, fileName, IO.File.Serializer.SerializerOptions.None)
                Case Else
                    Throw New ArgumentException("The App.Serializer parameter is not of a supported type.", "serializer")
            End Select

            ' Runs only after a completed write; if the writer throws, CustomItems stays Nothing.
            If restorePropCollection = True Then _customItems = New Dictionary(Of String, String)()

        End Sub

    End Class

    ''' <summary>
    ''' Layout state for an App's UI: metrics, columns, splitter containers and a property
    ''' collection. Save prunes and blanks empty collections before writing and restores them
    ''' afterwards.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Class SystemSettings

        ''' <summary>
        ''' A runtime flag. The property below also carries JsonIgnore and IgnoreDataMember, but not
        ''' XmlIgnore, so XML writes it only when it is True.
        ''' </summary>
        <JsonIgnore()>
        <System.Xml.Serialization.XmlIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Private _restartRequired As Boolean

        <JsonIgnore()>
        <System.Xml.Serialization.XmlIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Friend _parent As App

        Private _metrics As MetricsSettings
        Private _columns As ColumnSettings
        Private _splitterContainers As SplitterContainerSettings
        Private _properties As PropertyCollection

        ''' <summary>
        ''' Both constructors create all four containers, so a new instance never returns Nothing
        ''' from these properties.
        ''' </summary>
        Public Sub New(app As App)
            _parent = app
            _metrics = New MetricsSettings()
            _columns = New ColumnSettings()
            _properties = New PropertyCollection()
            _splitterContainers = New SplitterContainerSettings()
        End Sub

        Public Sub New()
            _metrics = New MetricsSettings()
            _columns = New ColumnSettings()
            _properties = New PropertyCollection()
            _splitterContainers = New SplitterContainerSettings()
        End Sub

        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(False)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Public Property RestartRequired As Boolean
            Get
                Return _restartRequired
            End Get
            Set(value As Boolean)
                _restartRequired = value
            End Set
        End Property

        <JsonIgnore()>
        <System.Xml.Serialization.XmlIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Protected Friend ReadOnly Property Parent() As App
            Get
                Return _parent
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonProperty()>
        Public Property Metrics() As MetricsSettings
            Get
                Return _metrics
            End Get
            Set(value As MetricsSettings)
                _metrics = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Public Function ShouldSerializeMetrics() As Boolean
            Return (_metrics IsNot Nothing AndAlso _metrics.List IsNot Nothing AndAlso _metrics.List.Count > 0)
        End Function

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonProperty()>
        Public Property Columns() As ColumnSettings
            Get
                Return _columns
            End Get
            Set(value As ColumnSettings)
                _columns = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Public Function ShouldSerializeColumns() As Boolean
            ' Columns are written only when their list has entries.
            Return (_columns IsNot Nothing AndAlso _columns.List.Count > 0)
        End Function

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <JsonProperty()>
        Public Property SplitterContainers() As SplitterContainerSettings
            Get
                Return _splitterContainers
            End Get
            Set(value As SplitterContainerSettings)
                _splitterContainers = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Public Function ShouldSerializeSplitterContainers() As Boolean
            Return (_splitterContainers IsNot Nothing AndAlso _splitterContainers.List.Count > 0)
        End Function

        ''' <summary>
        ''' There is no setter; Save assigns the field directly, so while a write is in progress an
        ''' empty collection is Nothing here.
        ''' </summary>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public ReadOnly Property Properties As PropertyCollection
            Get
                Return _properties
            End Get
        End Property

        <System.ComponentModel.Browsable(False)>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Public Function ShouldSerializeProperties() As Boolean
            Return (_properties IsNot Nothing AndAlso _properties.Count > 0)
        End Function

        ''' <summary>
        ''' Throws for an unsupported serializer and returns the loader's result as it is. Unlike
        ''' StatisticalSettings.Load, it does not replace Nothing collections, and it does not
        ''' assign app to _parent.
        ''' </summary>
        Friend Shared Function Load(app As App, fileName As String, serializer As App.Serializers) As SystemSettings
            Dim settings As SystemSettings

            Select Case serializer
                Case App.Serializers.Xml
                    settings = IO.File.Xml.Load(Of SystemSettings)(fileName)
                Case App.Serializers.Json
                    settings = IO.File.Serializer.LoadJson(Of SystemSettings)(fileName, IO.File.Serializer.SerializerOptions.None)
                Case Else
                    Throw New ArgumentException($"{NameOf(serializer)} is not of a supported type.", NameOf(serializer))
            End Select
            Return settings
        End Function

        ''' <summary>
        ''' Removes empty metrics, sets empty collections to Nothing so the ShouldSerialize methods
        ''' skip them, writes with the parent App's Serializer, and then restores empty collections.
        ''' _parent must be set, and _properties must not be Nothing on entry because its Count is
        ''' read directly.
        ''' </summary>
        Friend Sub Save(Of T)(fileName As String)
            If Metrics IsNot Nothing Then
                ' Walking backwards keeps RemoveAt from shifting items not yet visited. With three
                ' metrics where items 1 and 2 are empty, i=2 and i=1 are removed and item 0 stays.
                For i = _metrics.List.Count - 1 To 0 Step -1
                    If _metrics.List(i).IsEmpty = True Then _metrics.List.RemoveAt(i)
                Next
                ' An emptied list becomes Nothing, which makes ShouldSerializeMetrics return
                ' False.
                If _metrics.List.Count = 0 Then _metrics.List = Nothing
            End If
            If _columns IsNot Nothing Then
                ' An empty column list is swapped for a new empty one, which
                ' ShouldSerializeColumns still leaves out.
                If _columns.List.Count = 0 Then _columns.List = New List(Of Column)()
            End If
            If _properties.Count = 0 Then _properties = Nothing
            ' The writer is chosen by the parent App's Serializer and not by a parameter, unlike
            ' Load.
            Select Case _parent.Serializer
                Case App.Serializers.Xml
                    IO.File.Xml.Save(Me, fileName)
                Case App.Serializers.Json
                    IO.File.Serializer.SaveJson(Me, fileName, IO.File.Serializer.SerializerOptions.None)
                Case Else
                    Throw New ArgumentException($"{NameOf(_parent.Serializer)} is not of a supported type.", NameOf(_parent.Serializer))
            End Select
            ' The collections are restored only when the write completes; if it throws,
            ' Metrics.List and Properties stay Nothing.
            If _metrics IsNot Nothing Then
                If _metrics.List Is Nothing Then Metrics.List = New Collection(Of Metric)()
            End If
            If _columns IsNot Nothing Then
                If _columns.List Is Nothing Then _columns.List = New List(Of Column)()
            End If
            If _properties Is Nothing Then _properties = New PropertyCollection()
        End Sub

    End Class

End Namespace
