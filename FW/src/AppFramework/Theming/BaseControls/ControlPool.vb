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

        ''' <summary>
        ''' The list is built on first access. Each call returns a new read-only wrapper over the
        ''' same BaseControl instances, so a change to an entry is seen by every caller.
        ''' </summary>
        Public Shared ReadOnly Property List As ReadOnlyCollection(Of BaseControl)
            Get

                If _list Is Nothing Then
                    CreatePool()
                End If

                Return _list.AsReadOnly()
            End Get
        End Property

        Private Shared Sub CreatePool()
            ' The plain BaseControl comes first and has no BaseType. Each wrapper is created once
            ' for the life of the process.
            _list = New List(Of BaseControl) From {
                    New BaseControl,
                    CType(New WinForms.Form(), BaseControl),
                    CType(New WinForms.Button(), BaseControl),
                    CType(New WinForms.CheckBox(), BaseControl),
                    CType(New WinForms.Label(), BaseControl),
                    CType(New WinForms.LinkLabel(), BaseControl),
                    CType(New WinForms.RadioButton(), BaseControl),
                    CType(New WinForms.RichTextBox(), BaseControl),
                    CType(New Custom.GradientPanel, BaseControl),
                    CType(New Custom.ListView(), BaseControl),
                    CType(New Custom.PictureBoxEx(), BaseControl),
                    CType(New Custom.Separator(), BaseControl),
                    CType(New Custom.SimpleGradientPanel(), BaseControl)
            }
        End Sub

        Private Shared _list As List(Of BaseControl)
    End Class
End Namespace
