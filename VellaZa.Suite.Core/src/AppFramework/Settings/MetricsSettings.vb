' Keeps the persisted list of per-form metrics and routes each form to its entry. Apply looks a
' form up by name, ignoring case, then binds the live form to the first match and restores it.
' When nothing matches, it adds a new Metric built from the form's current state. Update instead
' finds the entry by that bound reference, so a form is recorded only after Apply has run for it
' in the same session.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace AppFramework.Settings
<EditorBrowsable(EditorBrowsableState.Advanced)>
Public Class MetricsSettings

#Region "Constructors"
    Public Sub New()


    End Sub

#End Region

#Region "Properties"
    ''' <summary> Returns a collection of <see cref="Form">Forms</see> that are currently being managed by the application framework. </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore()>
    <IgnoreDataMember()>
    <JsonIgnore()>
    Public ReadOnly Property Forms As ReadOnlyCollection(Of Form)
        Get
            Return New ReadOnlyCollection(Of Form)(_forms)
        End Get
    End Property
    <JsonIgnore()>
    <IgnoreDataMember()>
    Private _forms As New List(Of Form)

    ''' <summary>
    ''' The methods below use _list, the backing field VB generates for this auto-property, so they
    ''' work on this same collection.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DataMember(EmitDefaultValue:=False)>
    Public Property List As New Collection(Of Metric)

    ''' <summary>
    ''' XmlSerializer and Json.NET consult this method and skip an empty list.
    ''' </summary>
    Public Function ShouldSerializeList() As Boolean
        Return _list IsNot Nothing AndAlso _list.Count > 0
    End Function



#End Region


#Region "Methods"

    Public Sub Apply(form As Form, ByVal options As Metric.StoreFlags)
        If form Is Nothing OrElse form.IsDisposed Then
            Throw New ArgumentNullException("form", "The form is either null (Nothing in Visual Basic), or disposed.")
        End If
        For Each formMetric As Metric In _list
            ' Every stored Name must be non-null here, and the first match ends the loop.
            If formMetric.Name.ToLowerInvariant = form.Name.ToLowerInvariant Then
                formMetric.Form = form
                formMetric.Apply(formMetric.Form, options)
                Return
            End If
        Next
        ' Create a new Metric; and default metrics based on the form's properties.
        _list.Add(New Metric(form, options))
    End Sub

    Public Sub Apply(form As Form)
        Me.Apply(form, Metric.StoreFlags.All)
    End Sub

    ''' <summary>
    ''' Does nothing when no entry is bound to this exact form object.
    ''' </summary>
    Public Sub Update(form As Form)
        If form Is Nothing OrElse form.IsDisposed Then
            Throw New ArgumentNullException(paramName:="form", message:=$"{NameOf(form)} is either null (Nothing in Visual Basic), or disposed.")
        End If
        For Each formMetric As Metric In _list
            If formMetric.Form IsNot Nothing AndAlso formMetric.Form Is form Then
                formMetric.Update(form)
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike Apply, this updates every name match, and form must not be null.
    ''' </summary>
    Public Sub SetDefaults(form As Form, Optional left As Integer = -1, Optional top As Integer = -1, Optional width As Integer = -1, Optional height As Integer = -1)
        For Each formMetric As Metric In _list
            If formMetric.Name.ToLowerInvariant = form.Name.ToLowerInvariant Then
                formMetric.SetDefaults(left, top, width, height)
            End If
        Next
    End Sub

#End Region


End Class
End Namespace
