Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports FW.ExtensionMethods
Imports Newtonsoft.Json


Namespace AppFramework.Settings


''' <summary>
''' Remembers one form's bounds, window state and TopMost flag. Location and size are kept only
''' where they differ from the starting values, so unchanged bounds are not written out.
''' </summary>
<XmlInclude(GetType(Point))>
<XmlInclude(GetType(Size))>
<EditorBrowsable(EditorBrowsableState.Advanced)>
<XmlType("VellaZa.Framework.AppFramework.Settings.Metric")>
Public Class Metric

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Flags()>
    <XmlType("VellaZa.Framework.AppFramework.Settings.Metric.StoreFlags")>
    Public Enum StoreFlags
        ''' <summary>
        ''' Powers of two so the flags combine; All is 7.
        ''' </summary>
        Location = 1
        Size = 2
        State = 4

        All = Location Or Size Or State
    End Enum


    ''' <summary>
    ''' The starting values are not serialized. On a deserialized instance they stay 0 until Apply
    ''' or SetDefaults sets them.
    ''' </summary>
    <JsonIgnore>
    <XmlIgnore>
    <IgnoreDataMember>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Private startingX As Int32

    <JsonIgnore>
    <XmlIgnore>
    <IgnoreDataMember>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Private startingY As Int32

    <JsonIgnore>
    <XmlIgnore>
    <IgnoreDataMember>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Private startingWidth As Int32

    <JsonIgnore>
    <XmlIgnore>
    <IgnoreDataMember>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Private startingHeight As Int32


    Public Sub New(form As Form, storeOptions As StoreFlags)
        ' The starting values come from the form's current bounds, so an Update right away stores
        ' no location or size.
        If form.IsNotAvailable Then Throw New ArgumentNullException(NameOf(form), String.Format("{0} parameter is either null (Nothing in Visual Basic) or disposed.", NameOf(form)))
        _Form = form
        Name = form.Name
        Me.StoreOptions = storeOptions
        SetDefaults(form.Left, form.Top, form.Width, form.Height)

        ' Let's verify if we actually need to store TopMost (don't use defaults unless they differ).
        If TopMost Is Nothing OrElse TopMost <> form.TopMost Then TopMost = form.TopMost

        X = form.Left
        Y = form.Top
        Width = form.Width
        Height = form.Height
    End Sub

    Public Sub New(form As Form)
        Me.New(form, StoreFlags.All)
    End Sub

    ''' <summary>
    ''' Used by serializers. Form stays Nothing and the starting values stay 0.
    ''' </summary>
    Public Sub New()
    End Sub


    <JsonIgnore>
    <XmlIgnore>
    <IgnoreDataMember>
    Friend Property Form As Form


    <XmlAttribute>
    Public Property Name As String


    <Category("")>
    <Description("")>
    <Browsable(True)>
    <XmlAttribute>
    <DataMember(EmitDefaultValue:=False)>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Property X As Int32?
    Public Function ShouldSerializeX() As Boolean
        Return X IsNot Nothing AndAlso (X IsNot Nothing)
    End Function


    <Category("")>
    <Description("")>
    <Browsable(True)>
    <XmlAttribute>
    <DataMember(EmitDefaultValue:=False)>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Property Y As Int32?
    Public Function ShouldSerializeY() As Boolean
        Return Y IsNot Nothing AndAlso (Y IsNot Nothing)
    End Function


    <Category("")>
    <Description("")>
    <Browsable(True)>
    <XmlAttribute>
    <DataMember(EmitDefaultValue:=False)>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Property Width As Int32?
    Public Function ShouldSerializeWidth() As Boolean
        Return Width IsNot Nothing AndAlso (Width IsNot Nothing)
    End Function


    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(FormWindowState), "Normal")>
    <XmlAttribute>
    <DataMember(EmitDefaultValue:=False)>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Property State As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' Normal is not written; a missing value reads back as the Normal default.
    ''' </summary>
    Public Function ShouldSerializeState() As Boolean
        Return State <> FormWindowState.Normal
    End Function


    <Category("")>
    <Description("")>
    <Browsable(True)>
    <XmlAttribute>
    <DataMember(EmitDefaultValue:=False)>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Property Height As Int32?
    Public Function ShouldSerializeHeight() As Boolean
        Return Height IsNot Nothing AndAlso (Height IsNot Nothing)
    End Function


    <Category("")>
    <Description("")>
    <Browsable(True)>
    <XmlAttribute>
    <DataMember(EmitDefaultValue:=False)>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Property TopMost As Boolean?
    ''' <summary>
    ''' Only True is written, so a saved False reads back as Nothing and Apply leaves the form's
    ''' TopMost alone.
    ''' </summary>
    Public Function ShouldSerializeTopMost() As Boolean
        Return TopMost IsNot Nothing AndAlso (TopMost IsNot Nothing) AndAlso TopMost.Value
    End Function


    ''' <summary>
    ''' Not serialized: after loading this is All until Apply(form, options) replaces it.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(StoreFlags), "All")>
    <JsonIgnore>
    <XmlIgnore>
    <IgnoreDataMember>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Property StoreOptions As StoreFlags = StoreFlags.All


    <JsonIgnore>
    <XmlIgnore>
    <IgnoreDataMember>
    Public ReadOnly Property IsEmpty As Boolean
        Get
            ' State is not checked, so a metric holding only Maximized still counts as empty.
            Return X Is Nothing AndAlso Y Is Nothing AndAlso Width Is Nothing AndAlso Height Is Nothing AndAlso TopMost Is Nothing
        End Get
    End Property


    ''' <summary>
    ''' Reads the form, usually on close. With purgeDefaultMetrics False, values equal to the
    ''' starting ones are kept rather than cleared.
    ''' </summary>
    Public Sub Update(form As Form, Optional purgeDefaultMetrics As Boolean = True)
        If form Is Nothing Then Return

        ' An update needs to come from Form form, not from Metric (like in Apply)
        '  because the user may changed its size or position between
        '  the form load and its close event.

        If StoreOptions.HasFlag(StoreFlags.State) Then State = form.WindowState
        TopMost = form.TopMost <> False


        ' Location and size should not be retained when the form is minimized or maximized -- Windows remembers these on its own.

        If form.WindowState = FormWindowState.Normal Then

            ' By default a coordinate equal to its starting value is cleared, not stored. Example: started at
            ' Left 100, closed at 100 gives X Nothing; closed at 250 gives X 250.
            If StoreOptions.HasFlag(StoreFlags.Location) Then
                If Not purgeDefaultMetrics OrElse startingX <> form.Left Then X = form.Location.X Else X = Nothing
                If Not purgeDefaultMetrics OrElse startingY <> form.Top Then Y = form.Location.Y Else Y = Nothing
            Else
                X = Nothing
                Y = Nothing
            End If

            ' Width and height follow the same rule as the location, checked one at a time.
            If StoreOptions.HasFlag(StoreFlags.Size) Then
                If Not purgeDefaultMetrics OrElse startingWidth <> form.Width Then Width = form.Width Else Width = Nothing
                If Not purgeDefaultMetrics OrElse startingHeight <> form.Height Then Height = form.Height Else Height = Nothing
            Else
                Width = Nothing
                Height = Nothing
            End If

        End If
    End Sub


    ''' <summary>
    ''' The form's bounds are recorded before any saved value is applied. Saved bounds then differ
    ''' from the start and survive the next Update.
    ''' </summary>
    Public Sub Apply(form As Form, options As StoreFlags)
        Me.StoreOptions = options
        startingX = form.Left
        startingY = form.Top
        startingWidth = form.Width
        startingHeight = form.Height


        ' Set the state before anything else so that location and size settings are respected if not maximized.
        If options.HasFlag(StoreFlags.State) AndAlso form.WindowState <> State Then
            ' State goes first so the Normal check below sees the restored state.
            form.WindowState = State
        End If

        If TopMost IsNot Nothing Then
            form.TopMost = TopMost.Value
        End If

        ' In Minimized or Maximized no bounds are applied and the saved X/Y/Width/Height stay as
        ' they were.
        If form.WindowState = FormWindowState.Normal Then
            If options.HasFlag(StoreFlags.Location) Then
                ' A partial location applies only the coordinate that is present. If both are
                ' missing, the form's current location is copied into both.
                If X IsNot Nothing AndAlso Y IsNot Nothing Then
                    form.Location = ToPoint()
                ElseIf X IsNot Nothing Then
                    form.Left = X.Value
                ElseIf Y IsNot Nothing Then
                    form.Top = Y.Value
                Else
                    X = form.Location.X
                    Y = form.Location.Y
                End If
            End If

            If options.HasFlag(StoreFlags.Size) Then
                ' A partial size applies only the dimension that is present.
                If Width IsNot Nothing AndAlso Height IsNot Nothing Then
                    form.Size = ToSize()
                ElseIf Width IsNot Nothing Then
                    form.Width = Width.Value
                ElseIf Height IsNot Nothing Then
                    form.Height = Height.Value
                Else
                    ' The starting values were just set from this form, so Update clears every
                    ' coordinate it reaches here.
                    Update(form)
                End If
            End If

        End If
    End Sub

    Public Sub Apply(form As Form)
        Apply(form, StoreOptions)
    End Sub

    ''' <summary>
    ''' Only values of 0 or more replace a starting value. The default -1, or any negative
    ''' coordinate, leaves it unchanged.
    ''' </summary>
    Public Sub SetDefaults(Optional left As Int32 = -1, Optional top As Int32 = -1, Optional width As Int32 = -1, Optional height As Int32 = -1)
        If left > -1 Then startingX = left
        If top > -1 Then startingY = top
        If width > -1 Then startingWidth = width
        If height > -1 Then startingHeight = height
    End Sub


    '   F O L L O W I N G .   N E E D E D   F O R   X A M L   A N D   J S O N   B U T   S H O U L D   N O T   B E   A C C E S S E D   P R O G R A M M A T I C A L L Y
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.Metric.PointEx")>
    Public Class PointEx

        <DefaultValue(0)>
        <XmlAttribute>
        Public Property X As Int32

        <DefaultValue(0)>
        <XmlAttribute>
        Public Property Y As Int32

        Public Sub New(x As Int32, y As Int32)
            Me.X = x
            Me.Y = y
        End Sub

        Public Sub New(point As Point)
            X = point.X
            Y = point.Y
        End Sub

        Public Sub New()
        End Sub

        Public Function ToPoint() As Point
            Return New Point(X, Y)
        End Function

    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.Metric.SizeEx")>
    Public Class SizeEx

        <DefaultValue(0)>
        <XmlAttribute>
        Public Property Width As Int32

        <DefaultValue(0)>
        <XmlAttribute>
        Public Property Height As Int32

        Public Sub New(width As Int32, height As Int32)
            Me.Width = width
            Me.Height = height
        End Sub

        Public Sub New(size As Size)
            Width = size.Width
            Height = size.Height
        End Sub

        Public Sub New()
        End Sub

        Public Function ToSize() As Size
            Return New Size(Width, Height)
        End Function

    End Class
    '   F I N A L   P U B L I C   P R O G R A M M E R   A C C E S S I B L E   S T U F F

    Public Function ToPoint() As Point
        ' Throws InvalidOperationException if X or Y is Nothing.
        Return New Point(X.Value, Y.Value)
    End Function

    Public Function ToSize() As Size
        ' Throws InvalidOperationException if Width or Height is Nothing.
        Return New Size(Width.Value, Height.Value)
    End Function

    Public Overrides Function ToString() As String
        Return "{Name: " & Name & ", X: " & (If(X IsNot Nothing, X.ToString(), "-")) & ", Y: " & (If(Y IsNot Nothing, Y.ToString(), "-")) & ", Width: " & (If(Width IsNot Nothing, Width.ToString(), "-")) & ", Height: " & (If(Height IsNot Nothing, Height.ToString(), "-")) & ", State: " & State.ToString() & ", StoreOptions: " & StoreOptions.ToString() & "}"
    End Function

End Class

End Namespace
