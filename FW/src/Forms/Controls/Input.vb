Namespace Forms.Controls

    ''' <summary>
    ''' Asks the user for a line of text in FW's Metro input box.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Input")>
    Public NotInheritable Class Input

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Shows the input box with defaultText filled in. Returns the text entered when the user
        ''' clicks OK, or Nothing when the box is cancelled.
        ''' </summary>
        Public Shared Function ShowDialog(ByVal title As String, ByVal description As String, ByVal defaultText As String) As String
            Using dialog As New FW.Forms.Metro.InputBox(title, description, If(defaultText, ""), FW.InputBox.InputOptions.None, FW.InputBox.Positions.Default)
                If dialog.ShowDialog() = DialogResult.OK Then Return dialog.txtInput.Text
                Return Nothing
            End Using
        End Function

    End Class

End Namespace
