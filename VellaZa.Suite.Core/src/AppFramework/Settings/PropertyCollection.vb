' Stores named setting values in a string-keyed dictionary, which Json.NET writes as the class's
' only member. Values go in through typed Add overloads that all route to AddItem, which inserts a
' new key or overwrites an existing one; the control-based overload builds its key from the
' control's full path, a dot and the property name. Item reads a value back as T through
' ConvertValue, which also handles values that came back from JSON as tokens or other types rather
' than their original types.
Imports System.ComponentModel
Imports VellaZa.Suite.Controls.ExtensionMethods
Imports VellaZa.Suite.Controls.ExtensionMethodsStringEmpty
Imports Newtonsoft.Json

Namespace AppFramework.Settings
    Public Class PropertyCollection

        ''' <summary>
        ''' With a control path P and property "SplitterDistance", the key is P &amp;
        ''' ".SplitterDistance"; a control without a Name, or an empty property name, throws before
        ''' anything is stored.
        ''' </summary>
        Public Sub Add(ctrl As Control, [property] As String, value As Integer)
            If ctrl.Name.IsEmpty Then Throw New ArgumentNullException("ctrl.Name", "The specified control must have a non-empty Name property.")
            If [property].IsEmpty Then Throw New ArgumentNullException("property", String.Format("{0} must contain the name of the property that is being saved.", "property"))
            AddItem(String.Format("{0}.{1}", ctrl.GetFullPath, [property]), value)
        End Sub

        Public Sub Add(ByVal key As String, value As List(Of String))
            AddItem(key, value)
        End Sub

        Public Sub Add(ByVal key As String, ByVal value As Integer)
            AddItem(key, value)
        End Sub

        Public Sub Add(ByVal key As String, ByVal value As String)
            AddItem(key, value)
        End Sub

        Public Sub Add(ByVal key As String, ByVal value As Boolean)
            AddItem(key, value)
        End Sub

        Public Sub Add(ByVal key As String, ByVal value As DateTime)
            AddItem(key, value)
        End Sub

        ''' <summary>
        ''' Removes the specified <c>key</c> and its associated value from the collection.
        ''' </summary>
        ''' <param name="key"></param>
        ''' <remarks></remarks>
        Public Sub Remove(key As String)
            ' A key that is not present is silently ignored.
            If _list.ContainsKey(key) Then
                _list.Remove(key)
            End If
        End Sub

        ''' <summary>
        ''' A Nothing control, or one without a Name, returns defaultValue instead of throwing,
        ''' unlike Add, which requires a Name. A missing key also returns defaultValue.
        ''' </summary>
        Public Function Item(Of T)(ctrl As Control, [property] As String, Optional defaultValue As T = Nothing) As T
            If ctrl Is Nothing OrElse ctrl.Name.IsEmpty Then Return defaultValue
            If [property].IsEmpty Then Throw New ArgumentNullException("property", String.Format("{0} must contain the name of the property that settings are being obtained from.", "property"))

            Dim name As String = String.Format("{0}.{1}", ctrl.GetFullPath, [property])
            If _list.ContainsKey(name) Then
                Return ConvertValue(Of T)(_list(name))
            Else
                Return defaultValue
            End If
        End Function

        ''' <summary>
        ''' A missing key returns the default of T, for example 0 for Integer or False for Boolean,
        ''' so a stored 0 and a missing key look the same to the caller.
        ''' </summary>
        Public Function Item(Of T)(key As String) As T
            If _list.ContainsKey(key) Then
                Return ConvertValue(Of T)(_list(key))
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' A value already of type T is cast directly. After a JSON round trip, Json.NET gives a
        ''' number as Long and a list as a JArray, so a Long 42 is wrapped by JToken.FromObject and
        ''' converted by ToObject(Of Integer) to 42, and a JArray converts straight to List(Of
        ''' String).
        ''' </summary>
        Private Shared Function ConvertValue(Of T)(value As Object) As T
            If value Is Nothing OrElse TypeOf value Is T Then Return CType(value, T)
            Dim token As Newtonsoft.Json.Linq.JToken = TryCast(value, Newtonsoft.Json.Linq.JToken)
            If token Is Nothing Then token = Newtonsoft.Json.Linq.JToken.FromObject(value)
            Return token.ToObject(Of T)()
        End Function

        ''' <summary>
        ''' Returns the live dictionary and not a copy, so changes made through it alter this
        ''' collection.
        ''' </summary>
        Friend Function GetList() As Dictionary(Of String, Object)
            Return _list
        End Function

        Public Function Count() As Integer
            If _list Is Nothing Then Return 0
            Return _list.Count
        End Function

        ''' <summary>
        ''' The last write wins. Keys use the dictionary's default comparer, so "Width" and "width"
        ''' are separate entries.
        ''' </summary>
        Private Sub AddItem(key As String, value As Object)
            If Not _list.ContainsKey(key) Then
                _list.Add(key, value)
            Else
                _list(key) = value
            End If
        End Sub

        ''' <summary>
        ''' Marked JsonProperty without a name, so Json.NET serializes it under the member name
        ''' "_list".
        ''' </summary>
        <JsonProperty>
        Friend _list As Dictionary(Of String, Object) = New Dictionary(Of String, Object)

        Public Function ShouldSerializeList() As Boolean
            Return _list IsNot Nothing AndAlso _list.Count > 0
        End Function
    End Class
End Namespace
