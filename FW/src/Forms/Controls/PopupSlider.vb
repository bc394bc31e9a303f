' Shared entry point that checks the arguments for a slider popup, then creates the popup and
' shows it with the given form as owner.
Namespace Forms.Controls

  <Global.System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.PopupSlider")> _
  Public Class PopupSlider

#Region "Methods"

#Region "Public"

    ''' <summary>
    ''' Throws ArgumentNullException for a missing form or anchor control, and ArgumentException
    ''' when minimum or value is negative or maximum is zero or less; only these checks run before
    ''' the popup is built.
    ''' </summary>
    Public Overloads Shared Sub Show(ByVal parentForm As Form, ByVal parentControl As Control, ByVal valueChangedCallback As FW.Forms.PopupSlider.ValueChangedCallback, ByVal minimum As Integer, ByVal maximum As Integer, ByVal value As Integer)
      If parentForm Is Nothing Then
        Throw New ArgumentNullException("parentForm", String.Format("{0} is null (Nothing in Visual Basic).", "parentForm"))
      End If
      If parentControl Is Nothing Then
        Throw New ArgumentNullException("parentControl", String.Format("{0} is null (Nothing in Visual Basic).", "parentControl"))
      End If
      If minimum < 0 Then
        Throw New ArgumentException(String.Format("Minimum needs to be 0 (zero) or higher. It is currently {0}.", minimum.ToString()), "minimum")
      End If
      If maximum <= 0 Then
        Throw New ArgumentException(String.Format("Maximum needs to be a positive integer. It is currently {0}.", maximum.ToString()), "maximum")
      End If
      If value < 0 Then
        Throw New ArgumentException(String.Format("Value needs to be 0 (zero) or higher. It is currently {0}.", value.ToString()), "value")
      End If
      ' Nothing is returned here, so value changes reach the caller only through
      ' valueChangedCallback.
      Dim slider As New FW.Forms.PopupSlider(parentControl, valueChangedCallback, minimum, maximum, value)
      slider.Show(parentForm)
    End Sub

#End Region

#End Region

  End Class

End Namespace
