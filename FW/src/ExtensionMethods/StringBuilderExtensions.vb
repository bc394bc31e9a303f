Imports System.Text
Imports FW.ExtensionMethods

Namespace ExtensionMethods
''' <summary>
''' Does extensions methods for <see cref="StringBuilder"/>.
''' </summary>
Public Module StringBuilderExtensions
        ''' <summary> 
        ''' Removes characters from the right of a <see cref="StringBuilder"/>.
        ''' </summary>
        ''' <param name="value">The <see cref="StringBuilder"/> instances.</param>
        ''' <param name="length">The number of characters to remove.</param>
        ''' <param name="startIndex">The position to start removing from.</param>
        ''' <returns>The substring as a <see cref="System.String"/>.</returns>
        <Runtime.CompilerServices.Extension()>
        Public Function RemoveRight(ByVal value As StringBuilder,
                                    Optional ByVal length As Integer = 2, Optional ByVal startIndex As Integer = 0) As String
        If value Is Nothing Then
                Throw New ArgumentNullException("value", "Parameter cannot be null (Nothing in Visual Basic).")
            End If

            ' Zero or negative counts are rejected before the text is read.
            If length <= 0 Then
                Throw New ArgumentOutOfRangeException("length", _
                    String.Format("Parameter must be a positive integer. Length: {0}", length.ToString()))
            End If
            ' Text of two characters or fewer is returned whole, whatever length asks for.
            If value.Length <= 2 Then
                Return value.ToString()
            End If

            ' Both the removed tail and the skipped prefix shorten the result. For example, text
            ' of 10 characters with length 2 and startIndex 1 gives index 7, returning characters
            ' 1 through 7.
            Dim index As Integer = value.Length - length - startIndex
            If index < 0 Then
                Return String.Empty
            ElseIf index > value.Length Then
                Return value.ToString(startIndex, (value.Length - startIndex))
            Else
                Return value.ToString(startIndex, index)
            End If
        End Function
End Module
End Namespace
