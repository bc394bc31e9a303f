Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Windows.Forms
Imports FW.ExtensionMethods
Imports FW.AppFramework.Settings
Imports Newtonsoft.Json
Namespace AppFramework.Settings
<EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.AppFramework.Settings.PropertyCollection")>
Public Class PropertyCollection
    <JsonProperty()>
    Friend _list As Dictionary(Of String, Object) = New Dictionary(Of String, Object)

    Public Function ShouldSerializeList() As Boolean
        Return _list.IsNotEmpty
    End Function

    ''' <summary>
    ''' Throws when IsEmpty(True) reports the control's Name or the property empty, because either
    ''' would leave part of the key blank.
    ''' </summary>
    Public Sub Add(ctrl As Control, [property] As String, value As Integer)
        If ctrl.Name.IsEmpty(True) Then
            Throw New ArgumentNullException("Name", $"The specified control must have a non-empty {NameOf(Control.Name)} property.")
        End If
        If [property].IsEmpty(True) Then
            Throw New ArgumentNullException(NameOf([property]), $"{NameOf([property])} must contain the name of the property that is being saved.")
        End If
        AddItem($"{ctrl.GetFullPath}.{[property]}", value)
    End Sub

    Public Sub Add(key As String, value As List(Of String))
        AddItem(key, value)
    End Sub

    Public Sub Add(key As String, value As Integer)
        AddItem(key, value)
    End Sub

    Public Sub Add(key As String, value As String)
        AddItem(key, value)
    End Sub

    Public Sub Add(key As String, value As Boolean)
        AddItem(key, value)
    End Sub

    Public Sub Add(key As String, value As Date)
        AddItem(key, value)
    End Sub

    ''' <summary>
    ''' Removing a key that is absent does nothing.
    ''' </summary>
    Public Sub Remove(key As String)
        If _list.ContainsKey(key) Then
            _list.Remove(key)
        End If
    End Sub

    ''' <summary>
    ''' Unlike Add, an unavailable or unnamed control returns defaultValue instead of throwing, but
    ''' an empty property still throws. The stored object goes through CType, so it must be
    ''' convertible to T.
    ''' </summary>
    Public Function Item(Of T)(ctrl As Control, [property] As String, Optional defaultValue As T = Nothing) As T
        If ctrl.IsNotAvailable OrElse ctrl.Name.IsEmpty(True) Then
            Return defaultValue
        Else
            If [property].IsEmpty(True) Then
                Throw New ArgumentNullException(NameOf([property]), $"{NameOf([property])} must contain the name of the property that settings are being obtained from.")
            End If

            Dim key As String = $"{ctrl.GetFullPath}.{[property]}"
            If _list.ContainsKey(key) Then
                Return CType(_list(key), T)
            Else
                Return defaultValue
            End If
        End If
    End Function

    ''' <summary>
    ''' A missing key returns the default of T, such as 0 for Integer or False for Boolean. That
    ''' result cannot be told apart from a stored value equal to the default.
    ''' </summary>
    Public Function Item(Of T)(key As String) As T
        If _list.ContainsKey(key) Then
            Return CType(_list(key), T)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' This returns the live dictionary rather than a copy, so changes made through it affect this
    ''' collection.
    ''' </summary>
    Friend Function GetList() As Dictionary(Of String, Object)
        Return _list
    End Function

    ''' <summary>
    ''' Returns 0 instead of throwing when the field holds Nothing.
    ''' </summary>
    Public Function Count() As Integer
        If _list Is Nothing Then Return 0
        Return _list.Count
    End Function

    Private Sub AddItem(key As String, value As Object)
        If Not _list.ContainsKey(key) Then
            _list.Add(key, value)
        Else
            _list(key) = value
        End If
    End Sub
End Class
End Namespace
