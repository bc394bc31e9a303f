' Keeps one shared list holding a descriptor instance for each themable control kind. The list is
' built the first time List is read and reused for every later read.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls
    <XmlType("VellaZa.AppFramework.Theming.BaseControls.ControlPool")>
    Public NotInheritable Class ControlPool

        Public Sub New()

        End Sub

        Shared Sub New()

        End Sub

        Public Shared ReadOnly Property List As ReadOnlyCollection(Of BaseControl)
            Get

                If _list Is Nothing Then
                    CreatePool()
                End If

                ' Each read wraps the same list in a new read-only view. Callers cannot add or
                ' remove entries, but they all share the same descriptor objects.
                Return _list.AsReadOnly()
            End Get
        End Property

        Private Shared Sub CreatePool()
            ' The first entry is a plain BaseControl whose BaseType is Nothing and whose origin is
            ' None.
            _list = New List(Of BaseControl) From {
                    New BaseControl,
                    New WinForms.Form(),
                    New WinForms.Button(),
                    New WinForms.CheckBox(),
                    New WinForms.Label(),
                    New WinForms.LinkLabel(),
                    New WinForms.RadioButton(),
                    New WinForms.RichTextBox(),
                    New Custom.GradientPanel,
                    New Custom.ListView(),
                    New Custom.PictureBoxEx(),
                    New Custom.Separator(),
                    New Custom.SimpleGradientPanel()
            }
        End Sub

        Private Shared _list As List(Of BaseControl)
    End Class
End Namespace
