' Holds a dialog title, a colour and an optional change callback, all settable in the designer.
' Each ShowDialog overload fills any missing arguments from the current properties and passes them
' to the five-argument overload. That overload writes its arguments back into those properties and
' returns DialogResult.Cancel. The nested callback class passes a colour on to whoever handles its
' event.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Xml.Serialization

Namespace Forms.Controls

<DefaultProperty("Color")>
<ToolboxItem(True)>
<ToolboxBitmap(GetType(ColorPicker), "ColorPicker.bmp")>
<XmlType("VellaZa.Framework.Forms.Controls.ColorPicker")>
Public Class ColorPicker

    Public Sub New()
        ' Matches the DefaultValue attribute on Title, so the designer treats this value as
        ' unchanged and does not serialize it.
        Title = "Colour Picker"
        Color = Color.Empty
    End Sub

    <Category("")>
    <Description("")>
    <Browsable(true)>
    <DefaultValue("Colour Picker")>
    Public Property Title As String

    <Category("")>
    <Description("")>
    <Browsable(true)>
    Public Property Color As Color

    <Category("")>
    <Description("")>
    <Browsable(true)>
    Public Property ColorChangeCallback As ColorChangingCallback

    <XmlType("VellaZa.Framework.Forms.Controls.ColorPicker.ColorChangingCallback")>
    Public Class ColorChangingCallback
        Public Event ColorHasChanged(newColor As Color)

        Public Sub ColorChanged(ByVal newColor as Color)
            ' Handlers run synchronously on the caller's thread, and nothing happens if no handler
            ' is attached.
            RaiseEvent ColorHasChanged(newColor)
        End Sub
    End Class

    Public Function ShowDialog() As DialogResult
        Return ShowDialog(Nothing, Title, Color)
    End Function

    Public Function ShowDialog(ByVal parent As Form) As DialogResult
        Return ShowDialog(parent, Title, Color)
    End Function

    Public Function ShowDialog(ByVal parent As Form, ByVal colour as Color) As DialogResult
        ' Passes Nothing for the callback, so any callback stored by an earlier call is cleared.
        Return ShowDialog(parent, Title, colour, Nothing)
    End Function

    Public Function ShowDialog(ByVal parent As Form, ByVal title As String, ByVal colour As color) As DialogResult
        Return ShowDialog(parent, title, colour, Nothing)
    End Function

    Public Function ShowDialog(ByVal parent As Form, ByVal title As String, ByVal colour As color, ByVal colorChangeCallback As ColorChangingCallback) As DialogResult
        ' Overwrites the stored state, so later parameterless calls reuse these values.
        Me.Title = title
        Me.Color = colour
        Me.ColorChangeCallback = colorChangeCallback

        Return DialogResult.Cancel
    End Function


End Class

End Namespace
