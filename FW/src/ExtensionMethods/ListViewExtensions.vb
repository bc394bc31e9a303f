' Saves ListView column widths and restores them later, using each header's Name, or its Tag text
' when the Name is blank, as the key. GetColumnHeaderMetrics turns every column into a
' ColumnHeaderMetric holding that key and the current width. SetColumnHeaderMetrics takes such a
' list, finds the matching entry for each column without regard to case, and applies its width.
' Both methods first require the ListView to pass the IsNotAvailable check.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace ExtensionMethods

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.ExtensionMethods.ListViewExtensions")>
    Public Module ListViewExtensions

        <XmlType("VellaZa.Framework.ExtensionMethods.ListViewExtensions.ColumnHeaderMetric")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Class ColumnHeaderMetric

            ''' <summary>
            ''' The public parameterless constructor lets a serializer such as XmlSerializer create
            ''' an instance and then fill in Name and Width.
            ''' </summary>
            Sub New()
            End Sub

            Sub New(ByVal columnHeader As ColumnHeader)

                Me.Width = columnHeader.Width

                ' A header with neither a usable Name nor usable Tag text is rejected, because
                ' nothing would identify it when widths are restored.
                If StringExtensions.IsEmpty(columnHeader.Name, True) AndAlso (columnHeader.Tag Is Nothing OrElse StringExtensions.IsEmpty(columnHeader.Tag.ToString, True)) Then
                    Throw New ArgumentNullException(paramName:=NameOf(ColumnHeaderMetric.Name),
                                                    message:=String.Format("{0} cannot be null (Nothing in Visual Basic) or empty otherwise it cannot be persisted. The WinForms designer doesn't seem to set the Name property correctly, so you can either set it in-code or set it using the Tag property and this method will use it instead.",
                                                    NameOf(ColumnHeaderMetric.Name)))
                End If

                ' Name takes precedence over Tag. For example, a header with Name "" and Tag
                ' "Size" produces a metric named "Size".
                Me.Name = If(StringExtensions.IsNotEmpty(columnHeader.Name), columnHeader.Name, columnHeader.Tag.ToString)

            End Sub

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue("")>
            Public Property Name As String

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(0)>
            Public Property Width As Integer

        End Class

        ''' <summary>
        ''' Returns a <see cref="List(Of ColumnHeaderMetric)"/> of column name <see cref="String"/> / width <see cref="Integer"/> values for the specified <see cref="ListView"/>.
        ''' </summary>
        ''' <param name="listView">The <see cref="ListView"/> whose column header widths need to be retrieved.</param>
        ''' <returns>Returns a <c>List(Of ColumnHeaderMetric)</c> object.</returns>
        <Extension()>
        Public Function GetColumnHeaderMetrics(ByVal listView As ListView) As List(Of ColumnHeaderMetric)

            ' Columns are only read from a ListView that passes the availability check; otherwise
            ' the call throws before anything is collected.
            If listView.IsNotAvailable() Then Throw New InvalidOperationException("ListView is either null (Nothing in Visual Basic) or is disposed.")

            Dim metrics As New List(Of ColumnHeaderMetric)

            For Each header As ColumnHeader In listView.Columns

                ' Repeats the constructor's check here, so the whole call throws on the first
                ' unidentifiable column and returns no partial list.
                If StringExtensions.IsEmpty(header.Name, True) Then
                    If header.Tag Is Nothing OrElse StringExtensions.IsEmpty(header.Tag.ToString, True) Then
                        Throw New ArgumentNullException(paramName:="Name",
                                                        message:="Name cannot be null (Nothing in Visual Basic) or empty otherwise it cannot be persisted. The WinForms designer doesn't seem to set the Name property correctly, so you can either set it in-code or set it using the Tag property and this method will use it instead.")
                    End If
                End If

                ' Adds one metric per column, in the order of the Columns collection.
                metrics.Add(New ColumnHeaderMetric(header))
            Next

            Return metrics

        End Function

        ''' <summary>
        ''' Sets the specified <see cref="ListView"/> column header names and widths to the values provided by the <paramref name="metrics"/> parameter.
        ''' </summary>
        ''' <param name="listView">The <see cref="ListView"/> whose <paramref name="metrics"/> needs to be set.</param>
        ''' <param name="metrics">A <see cref="List(Of ColumnHeaderMetric)"/> created by the <see cref="GetColumnHeaderMetrics(ListView)"/> operation.</param>
        <Extension()>
        Public Sub SetColumnHeaderMetrics(ByVal listView As ListView, ByVal metrics As List(Of ColumnHeaderMetric))

            If listView.IsNotAvailable Then Throw New InvalidOperationException("ListView is either null (Nothing in Visual Basic) or is disposed.")

            ' An empty or missing list leaves every column width unchanged.
            If metrics Is Nothing OrElse metrics.Count = 0 Then Return

            For Each header As ColumnHeader In listView.Columns

                ' Unlike GetColumnHeaderMetrics, restoring skips headers that have no identifier
                ' instead of throwing.
                If StringExtensions.IsEmpty(header.Name, True) AndAlso (header.Tag Is Nothing OrElse StringExtensions.IsEmpty(header.Tag.ToString, True)) Then Continue For

                For Each metric As ColumnHeaderMetric In metrics
                    If Not StringExtensions.IsEmpty(metric.Name, True) Then
                        ' Both sides are upper-cased with the current UI culture, so the match
                        ' ignores case. A metric can match either the header's Name or its Tag
                        ' text; for example, a metric "SIZE" matches a header tagged "size".
                        If header.Name.ToUpper(Globalization.CultureInfo.CurrentUICulture) = metric.Name.ToUpper(Globalization.CultureInfo.CurrentUICulture) OrElse
                            (header.Tag IsNot Nothing AndAlso header.Tag.ToString.ToUpper(Globalization.CultureInfo.CurrentUICulture) = metric.Name.ToUpper(Globalization.CultureInfo.CurrentUICulture)) Then
                            header.Width = metric.Width
                            ' Only the first matching metric is used, so later duplicates are
                            ' ignored. Headers with no matching metric keep their current width.
                            Exit For
                        End If
                    End If
                Next

            Next

        End Sub

    End Module

End Namespace
