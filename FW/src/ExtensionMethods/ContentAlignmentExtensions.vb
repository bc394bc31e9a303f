' Maps a ContentAlignment position to the matching vertical and horizontal TextFormatFlags and
' adds them onto caller-supplied flags, so the result can be passed to text-drawing calls that
' take TextFormatFlags.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace ExtensionMethods

  ''' <summary>
  ''' The <see cref="ContentAlignmentExtensions"/> module contains extension methods for the <see cref="ContentAlignment"/> enumeration.
  ''' </summary>
  ''' <remarks></remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.ExtensionMethods.ContentAlignmentExtensions")>
  Public Module ContentAlignmentExtensions

#Region " Methods "

    ''' <summary>
    ''' (<see cref="Extension()"/>) Converts a <see cref="ContentAlignment"/> value to a <see cref="TextFormatFlags"/> value.
    ''' </summary>
    ''' <param name="value">The <see cref="ContentAlignment"/> enumeration value.</param>
    ''' <param name="defaultFlags">Indicates default formatting flags.</param>
    ''' <returns>A <see cref="TextFormatFlags"/> object.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function ToTextFormatFlags(value As ContentAlignment, Optional defaultFlags As TextFormatFlags = TextFormatFlags.Default) As TextFormatFlags
      ' A zero alignment returns TextFormatFlags.Default and discards defaultFlags entirely.
      If value = 0 Then
        Return TextFormatFlags.Default
      End If

      ' Starting from defaultFlags keeps caller options such as NoPrefix; alignment bits are only
      ' added with Or and never cleared, so any alignment bits already in defaultFlags stay set.
      Dim flags As TextFormatFlags = defaultFlags
      ' Each named ContentAlignment member is a distinct single bit, so exactly one case matches
      ' it; a combined or undefined value matches no case and returns defaultFlags unchanged.
      ' Example: MiddleRight with NoPrefix gives NoPrefix Or VerticalCenter Or Right.
      Select Case value
        Case ContentAlignment.TopLeft
          flags = flags Or TextFormatFlags.Top Or TextFormatFlags.Left

        Case ContentAlignment.TopCenter
          flags = flags Or TextFormatFlags.Top Or TextFormatFlags.HorizontalCenter

        Case ContentAlignment.TopRight
          flags = flags Or TextFormatFlags.Top Or TextFormatFlags.Right

        Case ContentAlignment.MiddleLeft
          flags = flags Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Left

        Case ContentAlignment.MiddleCenter
          flags = flags Or TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter

        Case ContentAlignment.MiddleRight
          flags = flags Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Right

        Case ContentAlignment.BottomLeft
          flags = flags Or TextFormatFlags.Bottom Or TextFormatFlags.Left

        Case ContentAlignment.BottomCenter
          flags = flags Or TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter

        Case ContentAlignment.BottomRight
          flags = flags Or TextFormatFlags.Bottom Or TextFormatFlags.Right

      End Select

      Return flags
    End Function

#End Region

  End Module
End Namespace
