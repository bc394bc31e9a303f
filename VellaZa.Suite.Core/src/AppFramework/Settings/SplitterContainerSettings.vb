' Does for SplitContainer controls what MetricsSettings does for forms, keying each Splitter entry
' by the container's GetFullPath, compared case-insensitively with ToUpperInvariant. Apply
' restores a matching entry or adds a new one. Update records into a matching entry and throws
' InvalidOperationException when none exists, so Apply must come first. Both methods require a
' live container that already has a parent form.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports VellaZa.Suite.Controls.ExtensionMethods.ControlExtensions

Namespace AppFramework.Settings
Public Class SplitterContainerSettings

#Region "Constructors"

    Public Sub New()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' In the methods below, _list is this property's backing field.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property List As New List(Of Splitter)

    ''' <summary>
    ''' Serializers that honor the ShouldSerialize pattern leave out an empty list.
    ''' </summary>
    Public Function ShouldSerializeList() As Boolean
        Return _list IsNot Nothing AndAlso _list.Count > 0
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Both checks run before the search, so a container not yet placed on a form throws even if a
    ''' matching entry exists.
    ''' </summary>
    Public Sub Apply(ByVal splitContainer As SplitContainer, ByVal options As Splitter.StoreFlags)
        If splitContainer Is Nothing OrElse splitContainer.IsDisposed Then
            Throw New ArgumentNullException(paramName:=NameOf(splitContainer), message:=$"{NameOf(splitContainer)} is either null (Nothing in Visual Basic), or disposed.")
        ElseIf splitContainer.ParentForm Is Nothing Then
            Throw New InvalidOperationException(message:=$"{NameOf(splitContainer)} needs to belong to a form before calling Apply().")
        End If

        For Each splitter As Splitter In _list
            If splitter.Name.ToUpperInvariant = splitContainer.GetFullPath.ToUpperInvariant Then
                splitter.Apply(splitContainer, options)
                Return
            End If
        Next

        _list.Add(New Splitter(splitContainer, options))
    End Sub

    Public Sub Apply(ByVal splitContainer As SplitContainer)
        Me.Apply(splitContainer, Splitter.StoreFlags.All)
    End Sub

    Public Sub Update(ByVal splitContainer As SplitContainer)
        If splitContainer Is Nothing OrElse splitContainer.IsDisposed Then
            Throw New ArgumentNullException(paramName:=NameOf(splitContainer), message:=$"{NameOf(splitContainer)} is either null (Nothing in Visual Basic), or disposed.")
        ElseIf splitContainer.ParentForm Is Nothing Then
            Throw New InvalidOperationException(message:=$"{NameOf(splitContainer)} needs to belong to a form before calling Update().")
        End If

        For Each splitter As Splitter In _list
            If splitter.Name.ToUpperInvariant = splitContainer.GetFullPath.ToUpperInvariant Then
                splitter.Update(splitContainer, True)
                Return
            End If
        Next

        ' Unlike MetricsSettings.Update, a missing entry is an error here rather than a no-op.
        Throw New InvalidOperationException(message:=$"Apply() was not previously called on the {splitContainer.Name} SplitContainer; it needs to be called before Update() can be used.")
    End Sub

#End Region

End Class
End Namespace
