' Remembers ListView column state, keyed by the list view's full path plus each header's Name or
' Tag. Apply must run first. It matches every header to a stored Column and passes the header to
' that entry, or records a new entry built from the header. Update then walks the same headers,
' refreshes each stored entry, and rejects any header that Apply never recorded.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.ExtensionMethods

Namespace AppFramework.Settings
<Editorbrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<XmlType("VellaZa.Framework.AppFramework.Settings.ColumnSettings")>
Public Class ColumnSettings
    Private _List As New List(Of Column)
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <JsonProperty()>
    Public Property List As List(Of Column)
        Get
            Return Me._List
        End Get
        Set
            Me._List = Value
        End Set
    End Property
    ''' <summary>
    ''' List is written only when it exists and has at least one column.
    ''' </summary>
    Public Function ShouldSerializeList() As Boolean
        Return Me.List IsNot Nothing AndAlso Me.List.Count > 0
    End Function


    Public Sub Apply(listView As ListView, options As Column.StoreFlags)
        ' Throws for a Nothing or disposed list view, unlike Update, which does nothing in that
        ' case.
        If listView.IsNotAvailable Then
            Throw New ArgumentNullException(paramName:="listView", message:=String.Format("{0} is either null (Nothing in Visual Basic) or disposed.", "listView"))
        End If
        For Each ch As ColumnHeader In listView.Columns
            Dim columnProper As Column = GetExistingColumnByColumnHeader(ch)
            If columnProper IsNot Nothing Then
                columnProper.Apply(ch, options)
            Else
                'Add column
                Me._List.Add(New Column(ch, options))
            End If
        Next
    End Sub
    Public Sub Apply(listView As ListView)
        ' This overload always stores Column.StoreFlags.Metrics.
        Apply(listView, Column.StoreFlags.Metrics)
    End Sub
    Public Sub Update(listView As ListView)
        If Not listView.IsNotAvailable Then
            For Each ch As ColumnHeader In listView.Columns
                Dim columnProper As Column = GetExistingColumnByColumnHeader(ch)
                If columnProper IsNot Nothing Then
                    columnProper.Update(ch, True)
                Else
                    ' Throws at the first unrecorded header, and headers before it have already
                    ' been updated.
                    throw new InvalidOperationException(String.Format("Apply() was not previously called on the {0} ListView; it needs to be called before Update() can be used.", listView.Name))
                End If
            Next
        End If
    End Sub

    Private Function GetExistingColumnByColumnHeader(ch As ColumnHeader) As Column
        ' A header not attached to an available list view gets Nothing instead of a lookup.
        If ch.ListView.IsNotAvailable Then Return Nothing
        If ch.Name.IsEmpty(True) AndAlso CStr(ch.Tag).IsEmpty(True) Then Throw New InvalidOperationException(String.Format("Please ensure all ColumnHeaders within the {0} ListView have a populated Name property. If you are setting Name via the designer, also enter the name in the .Tag property as the Name property can't actually be obtained at runtime.", ch.ListView.Name))
        ' Name wins over Tag. If GetFullPath gave "Form1.ListView1" and Name were "colSize", the
        ' key would be "FORM1.LISTVIEW1.COLSIZE", compared case-insensitively with each stored
        ' Column.Name; the first match wins.
        Dim searchText As String = String.Format("{0}.{1}", ch.ListView.GetFullPath, If(ch.Name.IsNotEmpty, ch.Name, CType(ch.Tag, String)))
        searchText = searchText.ToUpperInvariant
        For Each colDefault As Column In Me._List
            If colDefault.Name.ToUpperInvariant = searchText Then
                Return colDefault
            End If
        Next
        Return Nothing
    End Function

End Class
End Namespace
