#Region " Imports "

Imports System.Drawing
Imports System.Xml.Serialization

#End Region

Namespace Utility

  ''' <summary>
  ''' XmlSerializer uses this fixed name as the XML type name instead of one built from the class's
  ''' own namespace.
  ''' </summary>
  <XmlType("FS.Plugins.Utility.Image")>
  Public Class Image

    ''' <summary>
    ''' Both caches start as Nothing and keep whatever the getters first load from resources.
    ''' </summary>
    Private Shared _getRegularExpression16, _getMetroCalendar16 As Bitmap
    Public Shared ReadOnly Property GetRegularExpression16() As Bitmap
      Get
        ' Loaded once and cached, so every caller gets the same Bitmap. Disposing it breaks later
        ' callers.
        If _getRegularExpression16 Is Nothing Then
          _getRegularExpression16 = My.Resources.regularexpression16
        End If
        Return _getRegularExpression16
      End Get
    End Property

    Public Shared ReadOnly Property GetMetroCalendar16() As Bitmap
      Get
        ' Same load-once cache as the regular-expression icon, so disposing the returned Bitmap
        ' breaks later callers here too.
        If _getMetroCalendar16 Is Nothing Then
          _getMetroCalendar16 = My.Resources.calendarMetro16
        End If
        Return _getMetroCalendar16
      End Get
    End Property
  End Class

End Namespace
