Imports FW.Forms.Controls
Imports FW.Win32

Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace ExtensionMethods

  ''' <summary>
  ''' The <see cref="ComboBoxExtensions"/> module contains extension methods for the <see cref="ComboBox"/> class.
  ''' </summary>
  ''' <remarks></remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.ExtensionMethods.ComboBoxExtensions")>
  Public Module ComboBoxExtensions

#Region " Methods "

    ''' <summary>
    ''' (<see cref="Extension()"/>) Checks whether the <see cref="ComboBox"/> contains the specified text value.
    ''' </summary>
    ''' <param name="value">The <see cref="ComboBox"/> collection.</param>
    ''' <param name="text">The <see cref="String"/> value to search for.</param>
    ''' <returns>
    ''' <c>True</c> if the <paramref name="value"/> contains the specified <paramref name="text"/>,
    ''' <c>False</c> otherwise.
    ''' </returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function ContainsItemWithText(value As ComboBox, text As String) As Boolean
      ' Returns False for a Nothing or disposed combo box or an empty list before text is touched.
      ' Once the list has items, text must not be Nothing, because ToUpper is called on it.
      If value.IsNotAvailable OrElse value.Items.Count = 0 Then Return False
      ' Both sides are upper-cased with the current culture, so the match ignores case under that
      ' culture's casing rules. The search stops at the first matching item.
      text = text.ToUpper(CultureInfo.CurrentCulture)
      For Each item As Object In value.Items
        If item.ToString.ToUpper(CultureInfo.CurrentCulture) = text Then Return True
      Next

      Return False
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Sets the specified text as the <see cref="ComboBox"/> cue banner.
    ''' </summary>
    ''' <param name="value">The <see cref="ComboBox"/> control.</param>
    ''' <param name="text">The <see cref="String"/> value to set as the cue banner.</param>
    ''' <remarks>The cue banner is a placeholder text that appears in the edit field when it is empty and 
    ''' does not have the keyboard focus to let the user know what is expected in the edit field.</remarks>
    <Extension>
    Public Sub SetCueBanner(value As ComboBox, text As String)
      If value.IsNotAvailable Then Return
      ' On systems older than XP the message is never sent and the call silently does nothing.
      If Not OperatingSystem.IsWindowsXpOrAbove Then Return
      User32.UnsafeNativeMethods.Message.SendMessage(value.Handle, &H1703UI, IntPtr.Zero, text)
    End Sub

    ''' <summary>
    ''' (<see cref="Extension()"/>) Selects the specified <see cref="ComboBox"/> item
    ''' based on the matched text value.
    ''' </summary>
    ''' <param name="value">The <see cref="ComboBox"/> control.</param>
    ''' <param name="text">The <see cref="String"/> to match against.</param>
    ''' <returns>A value that indicates the index of the selected ComboBox item, if any.</returns>
    ''' <exception cref="ArgumentNullException"><paramref name="value"/> is <c>Nothing</c>.</exception>
    ''' <remarks>If the <paramref name="text"/> matches the ComboBox item text, the corresponding ComboBox item 
    ''' will be selected. Otherwise, the ComboBox selection will be set to -1 (no selection).</remarks>
    <Extension>
    Public Function SelectItemByText(value As ComboBox, text As String) As Integer
      If value.IsNotAvailable Then
        Throw New ArgumentNullException(NameOf(value),
                                        String.Format("{0} cannot be null (Nothing in Visual Basic) or disposed.", NameOf(value)))
      End If
      ' An empty list returns -1 and leaves the selection as it is. A Nothing text with a
      ' non-empty list clears the selection instead.
      If value.Items.IsEmpty Then Return -1
      If text Is Nothing Then
        ' The DirectCast makes the assignment go through the SelectedIndex declared on ComboBoxEx
        ' rather than the one on ComboBox.
        If TypeOf value IsNot ComboBoxEx Then
          value.SelectedIndex = -1
        Else
          DirectCast(value, ComboBoxEx).SelectedIndex = -1
        End If
        Return -1
      End If

      ' Matching ignores case under the current culture. The index of the first match is returned,
      ' so later items with the same text are never selected.
      text = text.ToUpper(CultureInfo.CurrentCulture)
      For i As Integer = 0 To value.Items.Count - 1
        If value.Items(i).ToString.ToUpper(CultureInfo.CurrentCulture) = text Then
          If TypeOf value IsNot ComboBoxEx Then
            value.SelectedIndex = i
          Else
            DirectCast(value, ComboBoxEx).SelectedIndex = i
            ' Only a ComboBoxEx is repainted right after the selection changes.
            value.Refresh()
          End If
          Return i
        End If
      Next

      ' When no item matches, any previous selection is cleared and -1 is returned.
      If TypeOf value IsNot ComboBoxEx Then
        value.SelectedIndex = -1
      Else
        DirectCast(value, ComboBoxEx).SelectedIndex = -1
      End If
      Return -1
    End Function

#End Region

  End Module
End Namespace
