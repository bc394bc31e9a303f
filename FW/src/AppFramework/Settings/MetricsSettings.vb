' Keeps a list of Metric records matched to Windows Forms by form name, used to restore stored
' state onto a form or to start a new record. The list is serialized through the DataMember
' attribute and ShouldSerializeList, while the forms collection is excluded. Apply binds a form
' instance to its entry, and Update later finds entries by that bound reference. As a result,
' Update does nothing for a form that has not been passed to Apply. SetDefaults matches by name,
' as Apply does.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports System.Windows.Forms
Imports System.Runtime.Serialization

Namespace AppFramework.Settings

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.AppFramework.Settings.MetricsSettings")>
  Public Class MetricsSettings
    ' ReSharper disable InconsistentNaming
    Public Sub New()
    End Sub

    <XmlIgnore()> <JsonIgnore()> Private _forms As New List(Of Form)
    <XmlIgnore()> <JsonIgnore()> <Browsable(True)> <Category("Behavior")> <Description("")>
    Public ReadOnly Property Forms() As ReadOnlyCollection(Of Form)
      Get
        ' Each call returns a new read-only wrapper over _forms.
        Return New ReadOnlyCollection(Of Form)(_forms)
      End Get
    End Property

    Private _List As New Collection(Of Metric)
    <DataMember(EmitDefaultValue:=False)>
    <Browsable(True)> <Category("Behavior")> <Description("")>
    Public Property List() As Collection(Of Metric)
      Get
        Return _List
      End Get
      Set(value As Collection(Of Metric))
        _List = value
      End Set
    End Property
    ''' <summary>
    ''' XmlSerializer and Json.NET recognise the ShouldSerialize&lt;Property&gt; pattern and omit
    ''' List when this returns False, which here means the list is empty.
    ''' </summary>
    Public Function ShouldSerializeList() As Boolean
      Return _List.IsNotEmpty
    End Function

    ''' <summary>
    ''' Returns the number of entries removed.
    ''' </summary>
    Public Function Clear() As Int32
      Dim c As Int32 = List.Count
      List.Clear()
      Return c
    End Function

    ''' <summary>
    ''' Throws for a null or disposed form. Names are compared case-insensitively, and the first
    ''' matching entry is bound to the form and applied. Without a match, a new Metric built from
    ''' the form is appended. Two forms with the same Name therefore share one entry.
    ''' </summary>
    Public Sub Apply(form As Form, options As Metric.StoreFlags)
      If form.IsNotAvailable Then Throw New ArgumentNullException("form", String.Format("The {0} is either null (Nothing in Visual Basic), or disposed.", "form"))
      For I As Int32 = 0 To _List.Count - 1
        Dim item As Metric = _List(I)
        If item.Name.ToUpperInvariant = form.Name.ToUpperInvariant Then
          item.Form = form
          item.Apply(item.Form, options)
          Exit Sub
        End If
      Next
      _List.Add(New Metric(form, options))
    End Sub

    Public Sub Apply(form As Form)
      Apply(form, Metric.StoreFlags.All)
    End Sub

    ''' <summary>
    ''' Matches by object reference, not by name, and returns silently when no entry is bound to
    ''' this form.
    ''' </summary>
    Public Sub Update(form As Form)
      If form.IsNotAvailable Then Throw New ArgumentNullException("form", String.Format("{0} is either null (Nothing in Visual Basic), or disposed.", "form"))
      For I As Int32 = 0 To _List.Count - 1
        Dim item As Metric = _List(I)
        If item.Form IsNot Nothing AndAlso item.Form Is form Then
          item.Update(form, True)
          Exit Sub
        End If
      Next
    End Sub

    ''' <summary>
    ''' Unlike Apply, this updates every entry whose name matches rather than stopping at the first.
    ''' The -1 defaults are passed to Metric.SetDefaults unchanged. There is no null check on form,
    ''' so Nothing throws when form.Name is read.
    ''' </summary>
    Public Sub SetDefaults(form As Form, Optional left As Int32 = -1, Optional top As Int32 = -1, Optional width As Int32 = -1, Optional height As Int32 = -1)
      For I As Int32 = 0 To _List.Count - 1
        Dim item As Metric = _List(I)
        If item.Name.ToUpperInvariant = form.Name.ToUpperInvariant Then
          item.SetDefaults(left, top, width, height)
        End If
      Next
    End Sub
    ' ReSharper restore InconsistentNaming
  End Class

End Namespace
