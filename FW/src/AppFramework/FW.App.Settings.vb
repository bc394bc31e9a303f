' Holds persisted layout and application settings: SplitContainer layout, system-wide settings
' collections, startup options and usage statistics, each written as XML or JSON according to the
' App's serializer flag. Splitter takes a snapshot of a container's metrics when it is built,
' Update records only the values that have drifted from that snapshot, and Apply pushes the stored
' values back onto a control. SystemSettings and StatisticalSettings load through a shared Load
' that picks the XML or JSON reader. They save through Save, which briefly removes empty
' collections so they stay out of the file, then recreates them so the live object stays usable.
' Option Strict Off lets the flag tests use CBool on enum values and lets nullable comparisons use
' lifted operators.
Option Strict Off

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.AppFramework.History
Imports FW.ExtensionMethods

Namespace AppFramework

    Namespace Settings

        ''' <summary>
        ''' Stores the state of one SplitContainer as a set of nullable metrics, where Nothing means
        ''' "unchanged from the baseline, do not persist or apply".
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.AppFramework.Settings.Splitter")>
        Public Class Splitter

            ''' <summary>
            ''' The starting fields are the baseline that Update compares against. Only the
            ''' parameterized constructor fills them, so an instance built by a deserializer has a
            ''' baseline of zero and False.
            ''' </summary>
            Private startingSplitterWidth As Integer
            Private startingSplitterDistance As Integer
            Private startingSplitterIncrement As Integer

            Private startingPanel1Collapsed As Boolean
            Private startingPanel2Collapsed As Boolean

            ''' <summary>
            ''' Captures the container twice: once into the private baseline and once into the
            ''' public nullable properties. Until the first Update, every metric therefore holds a
            ''' value.
            ''' </summary>
            Public Sub New(splitContainer As SplitContainer, storeOptions As StoreFlags)

                ' The exception is thrown whenever the IsNotAvailable extension reports true for
                ' the container, before any of its properties are read.
                If splitContainer.IsNotAvailable Then Throw New ArgumentNullException(NameOf(splitContainer), $"{NameOf(splitContainer)} is either null (Nothing in Visual Basic) or disposed.")

                startingSplitterWidth = splitContainer.SplitterWidth
                startingSplitterDistance = splitContainer.SplitterDistance
                startingSplitterIncrement = splitContainer.SplitterIncrement

                startingPanel1Collapsed = splitContainer.Panel1Collapsed
                startingPanel2Collapsed = splitContainer.Panel2Collapsed

                ' The name comes from GetFullPath and is also what ToString returns.
                Me._Name = splitContainer.GetFullPath

                Me.StoreOptions = storeOptions

                Me._SplitterWidth = splitContainer.SplitterWidth
                Me._SplitterDistance = splitContainer.SplitterDistance
                Me._SplitterIncrement = splitContainer.SplitterIncrement

                Me._Panel1Collapsed = splitContainer.Panel1Collapsed
                Me._Panel2Collapsed = splitContainer.Panel2Collapsed

            End Sub

            ''' <summary>
            ''' Parameterless constructor used by the XML and JSON deserializers. It leaves the
            ''' baseline at defaults and StoreOptions at All.
            ''' </summary>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Ignored by all three serializers, so it is never persisted. A loaded instance keeps
            ''' the All initializer until Apply replaces it with the caller's options.
            ''' </summary>
            <Newtonsoft.Json.JsonIgnore>
            <XmlIgnore>
            <IgnoreDataMember>
            <EditorBrowsable(EditorBrowsableState.Advanced)>
            Public Property StoreOptions As StoreFlags = Settings.Splitter.StoreFlags.All

            ''' <summary>
            ''' DefaultValue("") together with DefaultValueHandling.Ignore keeps an empty name out
            ''' of the JSON output.
            ''' </summary>
            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue("")>
            <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
            Public Property Name As String = ""

            ''' <summary>
            ''' Nullable metrics: Nothing is the default, so Json.NET skips them, and the matching
            ''' ShouldSerialize method also reports False for them.
            ''' </summary>
            <Category("")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
            Public Property SplitterWidth As Integer?

            ''' <summary>
            ''' Picked up by name by the serializers and the property grid. The IsNot Nothing test
            ''' and the HasValue test both express the same "has a value" condition on a nullable.
            ''' </summary>
            Public Function ShouldSerializeSplitterWidth() As Boolean
                Return Me._SplitterWidth IsNot Nothing AndAlso Me._SplitterWidth.HasValue
            End Function

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
            Public Property SplitterDistance As Integer?

            Public Function ShouldSerializeSplitterDistance() As Boolean
                Return Me._SplitterDistance IsNot Nothing AndAlso Me._SplitterDistance.HasValue
            End Function

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
            Public Property SplitterIncrement As Integer?

            Public Function ShouldSerializeSplitterIncrement() As Boolean
                Return Me._SplitterIncrement IsNot Nothing AndAlso Me._SplitterIncrement.HasValue
            End Function

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
            Public Property Panel1Collapsed As Boolean?

            Public Function ShouldSerializePanel1Collapsed() As Boolean
                Return Me._Panel1Collapsed IsNot Nothing AndAlso Me._Panel1Collapsed.HasValue
            End Function

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty(DefaultValueHandling:=DefaultValueHandling.Ignore)>
            Public Property Panel2Collapsed As Boolean?

            Public Function ShouldSerializePanel2Collapsed() As Boolean
                Return Me._Panel2Collapsed IsNot Nothing AndAlso Me._Panel2Collapsed.HasValue
            End Function


            ''' <summary>
            ''' Each metric becomes Nothing when it equals the baseline and takes the live value
            ''' otherwise. For example, with a starting distance of 200, a live distance of 250
            ''' stores 250, and a live distance of 200 stores Nothing, which drops it from the file.
            ''' A group whose flag is cleared in StoreOptions is left exactly as it was.
            ''' </summary>
            Public Sub Update(splitContainer As SplitContainer, Optional purgeDefaultMetrics As Boolean = True)

                ' CBool of the masked enum is True for any non-zero result. With All (3) both
                ' groups are processed; with PanelStates (1) only the collapsed states are.
                Dim storeAllPanelMetrics As Boolean = CBool(Me.StoreOptions And StoreFlags.PanelStates)
                Dim storeAllSpacingMetrics As Boolean = CBool(Me.StoreOptions And StoreFlags.SplitterStates)

                If storeAllPanelMetrics Then

                    If startingPanel1Collapsed <> splitContainer.Panel1Collapsed Then Me.Panel1Collapsed = splitContainer.Panel1Collapsed Else Me.Panel1Collapsed = Nothing
                    If startingPanel2Collapsed <> splitContainer.Panel2Collapsed Then Me.Panel2Collapsed = splitContainer.Panel2Collapsed Else Me.Panel2Collapsed = Nothing

                End If

                If storeAllSpacingMetrics Then

                    If startingSplitterWidth <> splitContainer.SplitterWidth Then Me.SplitterWidth = splitContainer.SplitterWidth Else Me.SplitterWidth = Nothing
                    If startingSplitterDistance <> splitContainer.SplitterDistance Then Me.SplitterDistance = splitContainer.SplitterDistance Else Me.SplitterDistance = Nothing
                    If startingSplitterIncrement <> splitContainer.SplitterIncrement Then Me.SplitterIncrement = splitContainer.SplitterIncrement Else Me.SplitterIncrement = Nothing

                End If

            End Sub

            ''' <summary>
            ''' Writes to the control only the stored values that are non-Nothing and differ from
            ''' the control's current value, so unchanged metrics never trigger a property set. The
            ''' options passed in replace StoreOptions, and the next Update then honours those
            ''' options too.
            ''' </summary>
            Public Sub Apply(splitContainer As SplitContainer, options As StoreFlags)

                Me.StoreOptions = options

                Dim storeAllPanelMetrics As Boolean = CBool(Me.StoreOptions And StoreFlags.PanelStates)
                Dim storeAllSpacingMetrics As Boolean = CBool(Me.StoreOptions And StoreFlags.SplitterStates)

                If storeAllPanelMetrics Then

                    ' Under Option Strict Off the nullable comparison is lifted. The IsNot Nothing
                    ' guard makes sure the result is a real Boolean before it is tested against
                    ' True.
                    If Me.Panel1Collapsed IsNot Nothing AndAlso (Me.Panel1Collapsed = splitContainer.Panel1Collapsed) <> True Then splitContainer.Panel1Collapsed = Me.Panel1Collapsed.Value
                    If Me.Panel2Collapsed IsNot Nothing AndAlso (Me.Panel2Collapsed = splitContainer.Panel2Collapsed) <> True Then splitContainer.Panel2Collapsed = Me.Panel2Collapsed.Value

                End If

                ' Within the spacing group the order is distance, then increment, then width.
                ' Collapsed states are always applied before any spacing metric.
                If storeAllSpacingMetrics Then

                    If Me.SplitterDistance IsNot Nothing AndAlso Me.SplitterDistance.Value <> splitContainer.SplitterDistance Then splitContainer.SplitterDistance = Me.SplitterDistance.Value
                    If Me.SplitterIncrement IsNot Nothing AndAlso Me.SplitterIncrement.Value <> splitContainer.SplitterIncrement Then splitContainer.SplitterIncrement = Me.SplitterIncrement.Value
                    If Me.SplitterWidth IsNot Nothing AndAlso Me.SplitterWidth.Value <> splitContainer.SplitterWidth Then splitContainer.SplitterWidth = Me.SplitterWidth.Value

                End If

            End Sub

            ''' <summary>
            ''' Reapplies using whatever StoreOptions currently holds: All for a freshly loaded
            ''' instance, or the options from the last two-argument Apply.
            ''' </summary>
            Public Sub Apply(splitContainer As SplitContainer)
                Me.Apply(splitContainer, Me.StoreOptions)
            End Sub

            ''' <summary>
            ''' Bit flags: PanelStates = 1 and SplitterStates = 2, so All = 3 selects both groups.
            ''' </summary>
            <Flags()>
            <EditorBrowsable(EditorBrowsableState.Advanced)>
            <XmlType("VellaZa.Framework.AppFramework.Settings.Splitter.StoreFlags")>
            Public Enum StoreFlags As Integer
                PanelStates = 1
                SplitterStates = 2
                All = PanelStates Or SplitterStates
            End Enum

            Public Overrides Function ToString() As String
                Return Me._Name
            End Function

        End Class

        ''' <summary>
        ''' Root container for persisted system settings: metrics, columns, splitter containers,
        ''' most-recently-used lists and a property collection. Each section has a ShouldSerialize
        ''' method that leaves it out of the file when it is empty.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.AppFramework.Settings.SystemSettings")>
        Public Class SystemSettings

            ''' <summary>
            ''' Both constructors create every collection so the getters never return Nothing on a
            ''' new instance. Only this overload sets the parent App that Save depends on.
            ''' </summary>
            Public Sub New(app As App)
                Me._parent = app
                Me._Metrics = New MetricsSettings()
                Me._Columns = New ColumnSettings()
                Me._properties = New PropertyCollection
                Me._SplitterContainers = New SplitterContainerSettings
                Me._MostRecentlyUsed = New MostRecentlyUsedSettings
            End Sub

            ''' <summary>
            ''' Used by deserializers. _parent stays Nothing here, so the caller must assign it
            ''' before calling Save, which reads the serializer choice from it.
            ''' </summary>
            Public Sub New()
                Me._Metrics = New MetricsSettings()
                Me._Columns = New ColumnSettings()
                Me._properties = New PropertyCollection
                Me._SplitterContainers = New SplitterContainerSettings
                Me._MostRecentlyUsed = New MostRecentlyUsedSettings
            End Sub

            ''' <summary>
            ''' Marked JsonIgnore but not XmlIgnore, so this value is written only when the XML
            ''' serializer is selected.
            ''' </summary>
            <Category("Behavior")>
            <DefaultValue(False)>
            <Description("Determines whether the application needs to restart once it has shutdown.")>
            <Browsable(True)>
            <Newtonsoft.Json.JsonIgnore>
            Public Property RestartRequired As Boolean

            <Newtonsoft.Json.JsonIgnore>
            <XmlIgnore()>
            Friend _parent As App

            <JsonIgnore()>
            <XmlIgnore()>
            Protected Friend ReadOnly Property Parent As App
                Get
                    Return Me._parent
                End Get
            End Property

            Private _Metrics As MetricsSettings
            <Category("")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty()>
            Public Property Metrics As MetricsSettings
                Get
                    Return Me._Metrics
                End Get
                Set(value As MetricsSettings)
                    Me._Metrics = value
                End Set
            End Property

            ''' <summary>
            ''' The Metrics section is omitted when its list is missing or when the IsNotEmpty
            ''' extension reports its list as empty.
            ''' </summary>
            <Browsable(False)>
            <EditorBrowsable(EditorBrowsableState.Never)>
            Public Function ShouldSerializeMetrics() As Boolean
                Return Me._Metrics IsNot Nothing AndAlso Me.Metrics.List.IsNotEmpty
            End Function


            Private _Columns As ColumnSettings
            <Category("")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty()>
            Public Property Columns As ColumnSettings
                Get
                    Return Me._Columns
                End Get
                Set(value As ColumnSettings)
                    Me._Columns = value
                End Set
            End Property

            <Browsable(False)>
            <EditorBrowsable(EditorBrowsableState.Never)>
            Public Function ShouldSerializeColumns() As Boolean
                Return Me._Columns IsNot Nothing AndAlso Me.Columns.List.Count > 0
            End Function


            Private _SplitterContainers As SplitterContainerSettings
            <Category("Behavior")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty()>
            Public Property SplitterContainers As SplitterContainerSettings
                Get
                    Return Me._SplitterContainers
                End Get
                Set(value As SplitterContainerSettings)
                    Me._SplitterContainers = value
                End Set
            End Property

            <Browsable(False)>
            <EditorBrowsable(EditorBrowsableState.Never)>
            Public Function ShouldSerializeSplitterContainers() As Boolean
                Return Me._SplitterContainers IsNot Nothing AndAlso Me.SplitterContainers.List.Count > 0
            End Function


            Private _MostRecentlyUsed As MostRecentlyUsedSettings
            <Category("Behavior")>
            <Description("")>
            <Browsable(True)>
            <JsonProperty()>
            Public Property MostRecentlyUsed As MostRecentlyUsedSettings
                Get
                    Return Me._MostRecentlyUsed
                End Get
                Set(value As MostRecentlyUsedSettings)
                    Me._MostRecentlyUsed = value
                End Set
            End Property

            ''' <summary>
            ''' Only the Colors items are counted, so other content of MostRecentlyUsed alone does
            ''' not cause the section to be written.
            ''' </summary>
            <EditorBrowsable(EditorBrowsableState.Advanced)>
            <Browsable(False)>
            Public Function ShouldSerializeMostRecentlyUsed() As Boolean
                Return Me._MostRecentlyUsed IsNot Nothing AndAlso Me.MostRecentlyUsed.Colors.Items.Count > 0
            End Function

            Private _properties As PropertyCollection
            <Category("")>
            <Description("")>
            <Browsable(True)>
            Public ReadOnly Property Properties As PropertyCollection
                Get
                    Return Me._properties
                End Get
            End Property

            <Browsable(False)>
            <EditorBrowsable(EditorBrowsableState.Never)>
            Public Function ShouldSerializeProperties() As Boolean
                Return Me._properties IsNot Nothing AndAlso Me._properties.Count > 0
            End Function

            ''' <summary>
            ''' Chooses the reader from the serializer flag. Any value other than Xml or Json throws
            ''' ArgumentOutOfRangeException before the file is touched.
            ''' </summary>
            Friend Shared Function Load(app As App, fileName As String, serializer As App.SerializerFlag) As SystemSettings

                If serializer = App.SerializerFlag.Xml Then
                    Return FW.IO.File.Xml.Load(Of SystemSettings)(fileName)
                ElseIf serializer = App.SerializerFlag.Json Then
                    Return FW.IO.File.Serializer.LoadJson(Of SystemSettings)(fileName, FW.IO.File.Serializer.SerializerOptions.None)
                Else : Throw New ArgumentOutOfRangeException(NameOf(serializer), $"{NameOf(serializer)} is not of a supported type.")
                End If

            End Function

            ''' <summary>
            ''' Prunes empty data so it is not persisted, writes the file with the parent's
            ''' serializer, and then rebuilds any collections it set to Nothing. Callers can keep
            ''' using the object after saving without null checks. If the write throws, the rebuild
            ''' step does not run.
            ''' </summary>
            Friend Sub Save(Of T)(fileName As String)

                If Me.Metrics IsNot Nothing Then
                    ' Walks the list backwards so that RemoveAt does not shift the indexes of
                    ' entries still to be checked. For example, with entries 0..3 where 1 and 3
                    ' are empty, it removes 3 and then 1.
                    For metricCount As Integer = Me._Metrics.List.Count - 1 To 0 Step -1
                        If Me._Metrics.List(metricCount).IsEmpty Then Me._Metrics.List.RemoveAt(metricCount)
                    Next
                    ' A list emptied this way is set to Nothing so the serializers have no element
                    ' to write for it.
                    If Me._Metrics.List.Count = 0 Then Me._Metrics.List = Nothing
                End If

                If Me._Columns IsNot Nothing AndAlso Me._Columns.List.Count = 0 Then Me._Columns.List = New List(Of Column)

                ' Assumes _properties is not Nothing on entry. The constructors and the restore
                ' step below both guarantee this between saves.
                If Me._properties.Count = 0 Then Me._properties = Nothing

                ' The format comes from the parent App, not from a parameter, which is why _parent
                ' must be set.
                If Me._parent.Serializer = App.SerializerFlag.Xml Then
                    FW.IO.File.Xml.Save(Me, fileName)
                ElseIf Me._parent.Serializer = App.SerializerFlag.Json Then
                    FW.IO.File.Serializer.SaveJson(Me, fileName, FW.IO.File.Serializer.SerializerOptions.None)
                Else : Throw New ArgumentOutOfRangeException(NameOf(Me._parent.Serializer), $"{NameOf(Me._parent.Serializer)} is not of a supported type.")
                End If


                '  restore lost items

                If Me._Metrics IsNot Nothing AndAlso Me._Metrics.List Is Nothing Then Me.Metrics.List = New Collection(Of Metric)

                ' Restores a usable list for any collection the serializers or callers left as
                ' Nothing. Metrics and properties pair with the pruning steps above.
                If Me._Columns IsNot Nothing AndAlso Me._Columns.List Is Nothing Then Me._Columns.List = New List(Of Column)

                If Me._properties Is Nothing Then Me._properties = New PropertyCollection

            End Sub

        End Class


        ''' <summary>
        ''' Startup options. Json.NET runs in opt-in mode here, so only members carrying
        ''' JsonProperty or DataMember are written to JSON, and EnablePGO is excluded from every
        ''' serializer explicitly.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.AppFramework.Settings.StartupSettings")>
        <JsonObject(memberSerialization:=MemberSerialization.OptIn)>
        Public Class StartupSettings

            ''' <summary>
            ''' The only constructor takes the App and stores it as the parent.
            ''' </summary>
            Public Sub New(app As App)
                Me._parent = app
            End Sub

            <XmlIgnore>
            <JsonIgnore>
            <IgnoreDataMember>
            Friend _parent As App

            <XmlIgnore>
            <JsonIgnore>
            <IgnoreDataMember>
            Protected Friend ReadOnly Property Parent As App
                Get
                    Return Me._parent
                End Get
            End Property

            ''' <summary>
            ''' Excluded from XML, JSON and data-contract serialization, so it resets to True on
            ''' every run unless code sets it.
            ''' </summary>
            <Browsable(True)>
            <Category("")>
            <Description("Determines whether Profile-Guided Optimistations should be generated and stored on-disk.")>
            <DefaultValue(True)>
            <XmlIgnore>
            <JsonIgnore>
            <IgnoreDataMember>
            Public Property EnablePGO As Boolean = True

            <Browsable(True)>
            <Category("")>
            <Description("Determines how long to wait, in milliseconds, when the application starts before performing any startup tasks (eg. checking for updates). Set to zero (0) to disable.")>
            <DefaultValue(4500)>
            Public Property TaskDelay As Integer = 4500

        End Class

        ''' <summary>
        ''' Usage statistics. Json.NET runs in opt-out mode, so every public member is written
        ''' unless it is marked JsonIgnore. TrackStatistics and IsFirstLaunch are the JsonIgnore
        ''' members.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.AppFramework.Settings.StatisticalSettings")>
        <JsonObject(memberSerialization:=MemberSerialization.OptOut)>
        Public Class StatisticalSettings

            ''' <summary>
            ''' Both constructors create an empty CustomItems dictionary. Only this one records the
            ''' parent App that Save needs.
            ''' </summary>
            Public Sub New(app As App)
                Me._parent = app
                Me._CustomItems = New Dictionary(Of String, String)
            End Sub

            Public Sub New()
                Me._CustomItems = New Dictionary(Of String, String)
            End Sub

            <JsonIgnore>
            <XmlIgnore>
            <IgnoreDataMember>
            Friend _parent As App

            <IgnoreDataMember>
            <JsonIgnore>
            <XmlIgnore>
            Protected Friend ReadOnly Property Parent As App
                Get
                    Return Me._parent
                End Get
            End Property

            ''' <summary>
            ''' Defaults to True and is never persisted, so tracking is on at every start unless
            ''' code turns it off.
            ''' </summary>
            Protected Friend _trackStatistics As Boolean = True
            <Browsable(True)>
            <Category("Behavior")>
            <Description("")>
            <DefaultValue(True)>
            <JsonIgnore>
            <XmlIgnore>
            Public Property TrackStatistics As Boolean
                Get
                    Return Me._trackStatistics
                End Get
                Set(value As Boolean)
                    Me._trackStatistics = value
                End Set
            End Property

            ''' <summary>
            ''' Initialized to the current time when the object is constructed, so a new or
            ''' deserialized instance has a launch time even before any stored value replaces it.
            ''' </summary>
            Protected Friend _lastLaunched As DateTime? = DateTime.Now
            <Browsable(True)>
            <Category("")>
            <Description("")>
            Public Property LastLaunched As DateTime?
                Get
                    Return Me._lastLaunched
                End Get
                Set(value As DateTime?)
                    Me._lastLaunched = value
                End Set
            End Property

            Public Function ShouldSerializeLastLaunched() As Boolean
                Return Me._lastLaunched IsNot Nothing AndAlso Me._lastLaunched.HasValue
            End Function

            Protected Friend _lastExited As DateTime?
            <Browsable(True)>
            <Category("")>
            <Description("")>
            Public Property LastExited As DateTime?
                Get
                    Return Me._lastExited
                End Get
                Set(value As DateTime?)
                    Me._lastExited = value
                End Set
            End Property

            Public Function ShouldSerializeLastExited() As Boolean
                Return Me._lastExited IsNot Nothing AndAlso Me._lastExited.HasValue
            End Function

            ''' <summary>
            ''' Nothing for a TimeSpan is TimeSpan.Zero, so both durations start at zero.
            ''' </summary>
            Protected Friend _lastDuration As TimeSpan = Nothing
            <Browsable(True)>
            <Category("")>
            <Description("")>
            Public Property LastDuration As TimeSpan
                Get
                    Return Me._lastDuration
                End Get
                Set(value As TimeSpan)
                    Me._lastDuration = value
                End Set
            End Property

            Protected Friend _totalDuration As TimeSpan = Nothing
            <Browsable(True)>
            <Category("")>
            <Description("")>
            Public Property TotalDuration As TimeSpan
                Get
                    Return Me._totalDuration
                End Get
                Set(value As TimeSpan)
                    Me._totalDuration = value
                End Set
            End Property

            Protected Friend _launchCount As Integer
            <DefaultValue(0)>
            <JsonProperty()>
            Public Property LaunchCount As Integer
                Get
                    Return Me._launchCount
                End Get
                Set(value As Integer)
                    Me._launchCount = value
                End Set
            End Property

            ''' <summary>
            ''' True only when the launch count is exactly 1. A count of 0, before any launch is
            ''' counted, reports False, as does any count of 2 or more.
            ''' </summary>
            <JsonIgnore>
            <XmlIgnore>
            Public ReadOnly Property IsFirstLaunch As Boolean
                Get
                    Return Me._launchCount = 1
                End Get
            End Property

            Private _CustomItems As Dictionary(Of String, String)
            <Browsable(True)>
            <Category("")>
            <Description("")>
            Public Property CustomItems As Dictionary(Of String, String)
                Get
                    Return Me._CustomItems
                End Get
                Set(value As Dictionary(Of String, String))
                    Me._CustomItems = value
                End Set
            End Property

            Public Function ShouldSerializeCustomItems() As Boolean
                Return Me._CustomItems IsNot Nothing AndAlso Me._CustomItems.Count > 0
            End Function

            ''' <summary>
            ''' Measures from LastLaunched to the current clock. For example, a launch recorded 90
            ''' seconds ago yields 00:01:30. A missing LastLaunched yields zero rather than
            ''' throwing.
            ''' </summary>
            Public Function SessionDuration() As TimeSpan
                If Me.LastLaunched Is Nothing Then Return TimeSpan.Zero
                Return DateTime.Now - Me.LastLaunched.Value
            End Function

            ''' <summary>
            ''' Reads the file in the chosen format. A Nothing result is passed through unchanged,
            ''' and a loaded instance whose CustomItems was absent from the file gets an empty
            ''' dictionary.
            ''' </summary>
            Friend Shared Function Load(fileName As String, serializer As App.SerializerFlag) As StatisticalSettings
                Dim statistics As StatisticalSettings

                If serializer = App.SerializerFlag.Xml Then
                    statistics = FW.IO.File.Xml.Load(Of StatisticalSettings)(fileName)
                ElseIf serializer = App.SerializerFlag.Json Then
                    statistics = FW.IO.File.Serializer.LoadJson(Of StatisticalSettings)(fileName, FW.IO.File.Serializer.SerializerOptions.None)
                Else : Throw New ArgumentOutOfRangeException(NameOf(serializer), $"The {NameOf(serializer)} parameter is not of a supported type.")
                End If

                If statistics IsNot Nothing Then
                    ' Save writes no CustomItems entry when the dictionary is empty, so a reloaded
                    ' file often lacks it. Recreating it here keeps the dictionary usable after a
                    ' load.
                    If statistics._CustomItems Is Nothing Then statistics._CustomItems = New Dictionary(Of String, String)
                End If

                Return statistics
            End Function

            ''' <summary>
            ''' When tracking is off, the file is removed and nothing is written. Otherwise an empty
            ''' CustomItems is temporarily set to Nothing so it is omitted, the file is saved in the
            ''' parent's format, and the dictionary is recreated. An exception from the write leaves
            ''' CustomItems as Nothing.
            ''' </summary>
            Friend Sub Save(Of T)(fileName As String)

                ' The flag is read from the parent App's Statistics instance, not from this
                ' object's own field.
                If Not Me._parent.Statistics.TrackStatistics Then
                    fileName.DeleteFromDisk(False)
                    Exit Sub
                End If


                ' Records whether CustomItems was removed so that only a dictionary nulled here is
                ' recreated afterwards.
                Dim emptyCustomItems As Boolean

                If Me._CustomItems IsNot Nothing AndAlso Me._CustomItems.Count = 0 Then
                    Me._CustomItems = Nothing
                    emptyCustomItems = True
                End If


                If Me._parent.Serializer = App.SerializerFlag.Xml Then
                    FW.IO.File.Xml.Save(Me, fileName)
                ElseIf Me._parent.Serializer = App.SerializerFlag.Json Then
                    FW.IO.File.Serializer.SaveJson(Me, fileName, FW.IO.File.Serializer.SerializerOptions.None)
                Else : Throw New ArgumentOutOfRangeException(NameOf(Me._parent.Serializer), $"The {NameOf(Me._parent.Serializer)} parameter is not of a supported type.")
                End If


                '  restore lost items

                If emptyCustomItems Then Me._CustomItems = New Dictionary(Of String, String)

            End Sub

        End Class

    End Namespace

End Namespace
