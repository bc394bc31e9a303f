' Keeps saved layouts for SplitContainer controls as a list of Splitter entries. Each entry is
' matched to a control by comparing its Name with the control's GetFullPath, ignoring case. Apply
' must run first: it restores a matching entry or, when none exists, adds a new Splitter built
' from the control. Update later refreshes the matching entry and throws if Apply never created
' one.
Option Explicit On
Option Strict On
Option Infer On

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Xml.Serialization
Imports FW.ExtensionMethods


Namespace AppFramework.Settings


<EditorBrowsable(EditorBrowsableState.Advanced)>
<XmlType("VellaZa.Framework.AppFramework.Settings.SplitterContainerSettings")>
Public Class SplitterContainerSettings

    Public Sub New()
        List = New List(Of Splitter)()
    End Sub


    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property List As List(Of Splitter)

    Public Function ShouldSerializeList() As Boolean
        ' The list is left out of serialized output when it is Nothing or empty.
        Return List IsNot Nothing AndAlso List.Count > 0
    End Function


    Public Sub Apply(splitContainer As SplitContainer, options As Splitter.StoreFlags)
        If splitContainer Is Nothing OrElse splitContainer.IsDisposed Then Throw New ArgumentNullException(NameOf(splitContainer), String.Format("{0} is either null (Nothing in Visual Basic), or disposed.", NameOf(splitContainer)))
        If splitContainer.ParentForm Is Nothing Then Throw New InvalidOperationException(String.Format("{0} needs to belong to a form before calling Apply().", NameOf(splitContainer)))
        ' Only the first matching entry is applied, and the method returns right after it.
        For Each item In List
            If item.Name.ToUpperInvariant() = splitContainer.GetFullPath.ToUpperInvariant() Then
                item.Apply(splitContainer, options)
                Return
            End If
        Next
        ' No match means this control has no saved entry yet, so one is created from the control
        ' and the given options.
        List.Add(New Splitter(splitContainer, options))
    End Sub

    Public Sub Apply(splitContainer As SplitContainer)
        Apply(splitContainer, Splitter.StoreFlags.All)
    End Sub


    Public Sub Update(splitContainer As SplitContainer)
        If splitContainer.IsNotAvailable Then Throw New ArgumentNullException(NameOf(splitContainer), String.Format("{0} is either null (Nothing in Visual Basic) or disposed.", NameOf(splitContainer)))
        If splitContainer.ParentForm.IsNotAvailable Then Throw New InvalidOperationException(String.Format("{0} needs to belong to a (non-disposed) form before calling Update().", NameOf(splitContainer)))

        For Each item In List
            If item.Name.ToUpperInvariant() = splitContainer.GetFullPath.ToUpperInvariant() Then
                item.Update(splitContainer, True)
                Return
            End If
        Next
        ' Reaching here means no entry matched; only Apply creates entries, so it must have run on
        ' this control first.
        Throw New InvalidOperationException(String.Format("Apply() was not previously called on the {0} SplitContainer; it needs to be called before Update() can be used.", splitContainer.Name))
    End Sub

End Class

End Namespace
