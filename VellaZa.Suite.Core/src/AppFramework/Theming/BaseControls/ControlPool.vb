' Keeps one shared catalogue of theme settings objects, one per supported control kind. The
' catalogue is built on the first read of List and reused for the life of the process. Callers get
' a read-only view, so they cannot add or remove entries, but the entries are the shared instances
' themselves.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Collections.ObjectModel

Namespace AppFramework.Theming.BaseControls
    Public Class ControlPool

        Private Shared _list As List(Of BaseControl)
        Public Shared ReadOnly Property List As ReadOnlyCollection(Of BaseControl)
            Get
                If _list Is Nothing Then
                    CreatePool()
                End If
                Return _list.AsReadOnly
            End Get
        End Property

        ''' <summary>
        ''' Fills the list in a fixed order: the plain BaseControl first, then seven Windows Forms
        ''' kinds, then five custom kinds, for thirteen entries in total.
        ''' </summary>
        Private Shared Sub CreatePool()
            _list = New List(Of BaseControl)

#Region " Base"
            _list.Add(New BaseControl)
#End Region

#Region " Windows Forms"
            _list.Add(New WinForms.Form)
            _list.Add(New WinForms.Button)
            _list.Add(New WinForms.CheckBox)
            _list.Add(New WinForms.Label)
            _list.Add(New WinForms.LinkLabel)
            _list.Add(New WinForms.RadioButton)
            _list.Add(New WinForms.RichTextBox)
#End Region

#Region " Custom"
            _list.Add(New Custom.GradientPanel)
            _list.Add(New Custom.ListView)
            _list.Add(New Custom.PictureBoxEx)
            _list.Add(New Custom.Separator)
            _list.Add(New Custom.SimpleGradientPanel)
#End Region

        End Sub

    End Class
End Namespace
