' Keeps the saved Column entries for ListView columns and matches them to live headers by the same
' path-plus-name key that Column builds. Apply must run first for a ListView: it restores stored
' values onto matching headers and creates new entries, with their starting metrics, for headers
' not yet known. Update then refreshes each entry from the current headers and throws if any
' header has no entry. The list is written only when it holds entries.
Imports VellaZa.Suite.Core.AppFramework.Settings.Column
Imports VellaZa.Suite.Controls.ExtensionMethodsStringEmpty
Imports VellaZa.Suite.Controls.ExtensionMethods
Imports Newtonsoft.Json

Namespace AppFramework.Settings
    Public Class ColumnSettings

        Public Sub New()

        End Sub

        <JsonProperty, ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.Description("")>
        Public Property List As List(Of Column)
            Get
                Return Me._list
            End Get
            Set(ByVal value As List(Of Column))
                Me._list = value
            End Set
        End Property

        ''' <summary>
        ''' Json.NET's ShouldSerialize convention: a Nothing or empty list is left out of the
        ''' output.
        ''' </summary>
        Public Function ShouldSerializeList() As Boolean
            Return Me._list IsNot Nothing AndAlso Me._list.Count > 0
        End Function

        ''' <summary>
        ''' Each known column receives the options, which become its StoreOptions. A header without
        ''' an entry gets a new Column that only records its starting values; nothing is applied to
        ''' that header.
        ''' </summary>
        Public Overloads Sub Apply(listView As ListView, options As Column.StoreFlags)
            If listView Is Nothing OrElse listView.IsDisposed Then Throw New ArgumentNullException("listView", String.Format("{0} is either null (Nothing in Visual Basic), or disposed.", "listView"))
            With listView.Columns
                For Each col As ColumnHeader In listView.Columns
                    Dim existingColumn As Column = GetExistingColumnByColumnHeader(col)
                    If existingColumn IsNot Nothing Then
                        existingColumn.Apply(col, options)
                    Else
                        Me._list.Add(New Column(col, options))
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' Defaults to Metrics only, so text alignment is neither restored here nor recorded by the
        ''' later Update.
        ''' </summary>
        Public Overloads Sub Apply(listView As ListView)
            Me.Apply(listView, StoreFlags.Metrics)
        End Sub

        ''' <summary>
        ''' Each entry refreshes according to the StoreOptions it was given by the last Apply.
        ''' </summary>
        Public Sub Update(listView As ListView)
            If listView Is Nothing OrElse listView.IsDisposed Then Throw New ArgumentNullException("listView", String.Format("{0} is either null (Nothing in Visual Basic), or disposed.", "listView"))
            With listView.Columns
                For Each col As ColumnHeader In listView.Columns
                    Dim existingColumn As Column = GetExistingColumnByColumnHeader(col)
                    If existingColumn IsNot Nothing Then
                        existingColumn.Update(col)
                    Else
                        Throw New InvalidOperationException(String.Format("Apply() was not previously called on the {0} ListView; it needs to be called before Update() can be used.", listView.Name))
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' Throws when the header is not in a ListView, or when both its Name and its Tag are
        ''' empty. The key is upper-cased on both sides, so entries differing only in case match,
        ''' and the first match in list order is returned. The key must stay identical to the one
        ''' built by Column's constructor, or saved entries will never be found.
        ''' </summary>
        Private Function GetExistingColumnByColumnHeader(ch As ColumnHeader) As Column
            If ch.ListView Is Nothing Then Throw New InvalidOperationException("Please ensure the ColumnHeader has previously been added to an existing ListView.")
            If ch.Name.IsEmpty AndAlso CType(ch.Tag, String).IsEmpty Then
                Throw New InvalidOperationException(String.Format("Please ensure all ColumnHeaders within the {0} ListView have a populated Name property. If you are setting Name via the designer, also enter the name in the .Tag property as the Name property can't actually be obtained at runtime.", ch.ListView.Name))
            End If

            Dim name As String = ch.ListView.GetFullPath & "." & If(ch.Name.IsNotEmpty, ch.Name, CType(ch.Tag, String))
            name = name.ToUpperInvariant
            For Each c As Column In Me._list
                If c.Name.ToUpperInvariant = name Then Return c
            Next
            Return Nothing
        End Function

        Private _list As New List(Of Column)

    End Class

End Namespace
