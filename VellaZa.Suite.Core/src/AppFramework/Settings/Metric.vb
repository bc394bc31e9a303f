' Captures one form's window bounds, window state and TopMost flag as nullable values that XML,
' data-contract and Json.NET serializers can persist, and restores them onto a form later. Apply
' first records the form's current bounds as starting values. It then pushes the stored state and
' TopMost, and pushes stored location and size only when the form ends up Normal. Update copies
' the form back, and with purging on it turns values equal to the starting values into Nothing.
' The constructor and SetDefaults also set the starting values, so whichever ran last sets the
' baseline, while StoreOptions decides which of location, size and state each call touches.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace AppFramework.Settings

    ''' <summary> Internal class to house data related to saving and restoring Form layout(s). </summary>
    ''' <remarks> The <see cref="Name">name property</see> is stored as an element's attribute, and is by designed to double as the Named Key in the XML file. </remarks>
    <XmlInclude(GetType(Point)), XmlInclude(GetType(Size))>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class Metric


#Region "Enums"
        ''' <summary>
        ''' Bit flags, combined with Or and tested with HasFlag: Location is 1, Size 2, State 4, and
        ''' All is their union, 7. TopMost has no flag.
        ''' </summary>
        <Flags()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("AppFramework.Settings.MetricsSettings.Metric.StoreFlags")>
        Public Enum StoreFlags
            Location = 1 << 0
            Size = 1 << 1
            State = 1 << 2
            All = Metric.StoreFlags.Location Or Metric.StoreFlags.Size Or Metric.StoreFlags.State
        End Enum


#End Region

#Region "Properties"
        ''' <summary>
        ''' Runtime link to the live form, never serialized. It is set by the full constructor and
        ''' by MetricsSettings.Apply, and MetricsSettings.Update finds a metric by this reference,
        ''' so a deserialized metric holds Nothing here until Apply binds it.
        ''' </summary>
        <JsonIgnore()>
        <XmlIgnore()>
        <IgnoreDataMember()>
        Friend Property Form As Form

        ''' <summary> 
        '''  Represents the actual form name that is being managed; or a Unique ID that identifies the form. This property
        '''  can be the same as the form <see cref="Form.Name">name</see>, or you can manually specify the name, should
        '''  the form hold a duplicate form of another instance.
        ''' </summary>
        ''' <remarks> The <see cref="Name">name property</see> is stored as an element's attribute, and is by designed to double as the Named Key in the XML file. </remarks>
        <XmlAttribute()>
        Public Property Name As String

        ''' <summary>
        ''' Nothing means no stored value: Apply then leaves that coordinate alone, and
        ''' EmitDefaultValue:=False keeps a null out of data-contract output. Y, Width, Height and
        ''' TopMost work the same way.
        ''' </summary>
        <XmlElement()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <DataMember(EmitDefaultValue:=False)>
        Public Property X As Integer?

        <XmlElement()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <DataMember(EmitDefaultValue:=False)>
        Public Property Y As Integer?

        <XmlElement()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <DataMember(EmitDefaultValue:=False)>
        Public Property Width As Integer?

        <XmlElement()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <DataMember(EmitDefaultValue:=False)>
        Public Property Height As Integer?

        ''' <summary>
        ''' Because the default is Normal, XmlSerializer omits the attribute for Normal, and a
        ''' missing attribute reads back as Normal.
        ''' </summary>
        <DefaultValue(GetType(FormWindowState), "Normal")>
        <XmlAttribute()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <DataMember(EmitDefaultValue:=False)>
        Public Property State As FormWindowState = FormWindowState.Normal

        <XmlElement()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <DataMember(EmitDefaultValue:=False)>
        Public Property TopMost As Boolean?

        ''' <summary>
        ''' Not persisted, so a deserialized metric starts with All; Apply(form, options) replaces
        ''' it with the options it is given.
        ''' </summary>
        <JsonIgnore()>
        <XmlIgnore()>
        <IgnoreDataMember()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Property StoreOptions As StoreFlags = StoreFlags.All
    
        <JsonIgnore()>
        <XmlIgnore()>
        <IgnoreDataMember()>
        Public ReadOnly Property IsEmpty As Boolean
            Get
                ' State is not consulted, so a metric holding only Maximized still counts as
                ' empty.
                Return X Is Nothing AndAlso Y Is Nothing AndAlso Width Is Nothing AndAlso Height Is Nothing AndAlso TopMost Is Nothing
            End Get
        End Property

        ''' <summary>
        ''' Baseline X that Update compares with the current Left. None of the four starting fields
        ''' is serialized, so each stays 0 after deserialization until Apply or SetDefaults sets it.
        ''' </summary>
        <JsonIgnore()>
        <XmlIgnore()>
        <IgnoreDataMember()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Private startingX As Integer

        <JsonIgnore()>
        <XmlIgnore()>
        <IgnoreDataMember()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Private startingY As Integer

        <JsonIgnore()>
        <XmlIgnore()>
        <IgnoreDataMember()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Private startingWidth As Integer

        <JsonIgnore()>
        <XmlIgnore()>
        <IgnoreDataMember()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Private startingHeight As Integer

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Starting values and stored bounds both come from the current form. For example, a form
        ''' at 100,50 sized 800 by 600 stores those numbers, and an Update before it moves, with
        ''' purging on, clears all four to Nothing. A disposed form gets the same
        ''' ArgumentNullException as a null one.
        ''' </summary>
        Public Sub New(ByVal form As Form, ByVal storeOptions As StoreFlags)
            If form Is Nothing OrElse form.IsDisposed Then
                Throw New ArgumentNullException(paramName:="form", message:=$"{NameOf(form)} parameter is either null (Nothing in Visual Basic) or disposed.")
            End If

            Me.Form = form
            Me.Name = form.Name
            Me.StoreOptions = storeOptions

            ' Set Defaults
            Me.SetDefaults(form.Left, form.Top, form.Width, form.Height)

            If Me.TopMost Is Nothing OrElse Not Me.TopMost = form.TopMost Then
                Me.TopMost = form.TopMost
            End If

            Me.X = form.Left
            Me.Y = form.Top
            Me.Width = form.Width
            Me.Height = form.Height
        End Sub
        Public Sub New(ByVal form As Form)
            Me.New(form, StoreFlags.All)
        End Sub
        Public Sub New()
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' Bounds are only recorded while the form is Normal, because maximized or minimized bounds
        ''' are not the restore bounds; otherwise the previous X through Height are kept. When
        ''' purgeDefaultMetrics is True, a value equal to its default becomes Nothing. For example, starting width 800 and current 800
        ''' gives Nothing, while 1024 gives 1024. TopMost is always recorded.
        ''' </summary>
        Public Sub Update(form As Form, Optional ByVal purgeDefaultMetrics As Boolean = True)
            ' A null form changes nothing. State and TopMost are recorded whatever the window
            ' state, but bounds are recorded only in Normal.
            If form IsNot Nothing Then
                If StoreOptions.HasFlag(StoreFlags.State) Then
                    State = form.WindowState
                End If
                TopMost = form.TopMost

                If form.WindowState = FormWindowState.Normal Then
                    If Me.StoreOptions.HasFlag(StoreFlags.Location) Then
                        ' With purging on, an unchanged coordinate is cleared: starting X 100 and
                        ' Left 100 give Nothing, so a later Apply leaves Left untouched.
                        If Not purgeDefaultMetrics OrElse startingX <> form.Left Then
                            X = New Integer?(form.Location.X)
                        Else
                            X = Nothing
                        End If

                        If Not purgeDefaultMetrics OrElse startingY <> form.Top Then
                            Y = New Integer?(form.Location.Y)
                        Else
                            Y = Nothing
                        End If
                    Else
                        ' With the Location flag off, the stored coordinates are dropped, so a
                        ' later Apply that does include Location has nothing to restore.
                        X = Nothing
                        Y = Nothing
                    End If

                    If Me.StoreOptions.HasFlag(StoreFlags.Size) Then
                        If Not purgeDefaultMetrics OrElse startingWidth <> form.Width Then
                            Width = New Integer?(form.Width)
                        Else
                            Width = Nothing
                        End If

                        If Not purgeDefaultMetrics OrElse startingHeight <> form.Height Then
                            Height = New Integer?(form.Height)
                        Else
                            Height = Nothing
                        End If
                    Else
                        Width = Nothing
                        Height = Nothing
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Starting values are taken before anything changes, and state is applied before bounds.
        ''' Bounds are pushed only if the form is Normal afterwards, which matches Update recording
        ''' bounds only in Normal.
        ''' </summary>
        Public Sub Apply(form As Form, options As StoreFlags)
            Me.StoreOptions = options

            ' These overwrite any earlier SetDefaults values, so the next Update's baseline is the
            ' form's bounds just before this restore.
            startingX = form.Left
            startingY = form.Top
            startingWidth = form.Width
            startingHeight = form.Height

            'Try-and-apply current state
            If options.HasFlag(StoreFlags.State) Then
                ' State goes first, so a stored Maximized leaves the form non-Normal and skips the
                ' bounds below.
                If form.WindowState <> Me.State Then
                    form.WindowState = Me.State
                End If
            End If

            If Me.TopMost IsNot Nothing Then
                form.TopMost = Me.TopMost.Value
            End If

            ''Update our values as Windows handles the metrics in the normal state.
            If form.WindowState = FormWindowState.Normal Then

                If options.HasFlag(StoreFlags.Location) Then
                    ' The location is restored from whichever coordinates exist. When neither exists, the
                    ' current location is recorded so that Update can later compare it.
                    If Me.X IsNot Nothing AndAlso Me.Y IsNot Nothing Then
                        form.Location = Me.ToPoint
                    ElseIf Me.X IsNot Nothing Then
                        form.Left = Me.X.Value
                    ElseIf Me.Y IsNot Nothing Then
                        form.Top = Me.Y.Value
                    Else
                        Me.X = New Integer?(form.Location.X)
                        Me.Y = New Integer?(form.Location.Y)
                    End If
                End If
                If options.HasFlag(StoreFlags.Size) Then
                    If Me.Width IsNot Nothing AndAlso Me.Height IsNot Nothing Then
                        form.Size = Me.ToSize
                    ElseIf Me.Width IsNot Nothing Then
                        form.Width = Me.Width.Value
                    ElseIf Me.Height IsNot Nothing Then
                        form.Height = Me.Height.Value
                    Else
                        ' With no stored size, Update records the form with purging on. Width and
                        ' Height equal the starting values just taken, so they become Nothing. If
                        ' the location branch above had just recorded the current X and Y, those
                        ' also equal the baselines and become Nothing again.
                        Me.Update(form, True)
                    End If
                End If
            End If
        End Sub

        Public Sub Apply(form As Form)
            Me.Apply(form, Me.StoreOptions)
        End Sub

        ''' <summary>
        ''' Sets the baselines that Update compares against. Any negative argument, not only the
        ''' default -1, leaves its baseline unchanged, so left = -8 keeps the previous starting X.
        ''' </summary>
        Public Sub SetDefaults(Optional left As Integer = -1, Optional top As Integer = -1, Optional width As Integer = -1, Optional height As Integer = -1)
            If left > -1 Then
                Me.startingX = left
            End If
            If top > -1 Then
                Me.startingY = top
            End If
            If width > -1 Then
                Me.startingWidth = width
            End If
            If height > -1 Then
                Me.startingHeight = height
            End If
        End Sub

        ''' <summary>
        ''' Both X and Y must have values, because reading Value of an empty Integer? throws
        ''' InvalidOperationException. ToSize has the same rule for Width and Height.
        ''' </summary>
        Public Function ToPoint() As Point
            Return New Point(Me.X.Value, Me.Y.Value)
        End Function
        Public Function ToSize() As Size
            Return New Size(Me.Width.Value, Me.Height.Value)
        End Function

        Public Overrides Function ToString() As String
            Return "{Name: " & Name & ", X: " & If(X.HasValue, X.ToString, "-") & ", Y: " & If(Y.HasValue, Y.ToString, "-") & ", Width: " & If(Width.HasValue, Width.ToString, "-") & ", Height: " & If(Height.HasValue, Height.ToString, "-") & ", State: " & State.ToString & ", StoreOptions: " & StoreOptions.ToString & "}"
        End Function

#End Region

#Region "Point EX"
        ''' <summary>
        ''' Holds a Point's coordinates as XML attributes; with DefaultValue(0), XmlSerializer omits
        ''' a coordinate that is 0, and ToPoint converts back.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Class PointEx

#Region "Properties"

            <DefaultValue(0)>
            <XmlAttribute()>
            Public Property X As Integer

            <DefaultValue(0)>
            <XmlAttribute()>
            Public Property Y As Integer

#End Region

#Region "Constructors"

            Public Sub New(ByVal x As Integer, ByVal y As Integer)
                Me.X = x
                Me.Y = y
            End Sub
            Public Sub New(ByVal point As Point)
                Me.X = point.X
                Me.Y = point.Y
            End Sub

            Public Sub New()
            End Sub

#End Region

#Region "Methods"

            Public Function ToPoint() As Point
                Return New Point(Me.X, Me.Y)
            End Function

#End Region

        End Class
#End Region

#Region "Size EX"
        ''' <summary>
        ''' The Size counterpart of PointEx, with the same attribute and zero-omission behaviour.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Class SizeEx

#Region "Properties"

            <DefaultValue(0)>
            <XmlAttribute()>
            Public Property Width As Integer

            <DefaultValue(0)>
            <XmlAttribute()>
            Public Property Height As Integer

#End Region

#Region "Constructors"

            Public Sub New(ByVal width As Integer, ByVal height As Integer)
                Me.Width = width
                Me.Height = height
            End Sub
            Public Sub New(ByVal size As Size)
                Me.Width = size.Width
                Me.Height = size.Height
            End Sub

            Public Sub New()
            End Sub

#End Region

#Region "Methods"

            Public Function ToSize() As Size
                Return New Size(Me.Width, Me.Height)
            End Function

#End Region

        End Class
#End Region

    End Class

End Namespace
