Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Sorters

  ''' <summary>
  ''' Default ColorSort class.
  ''' </summary>
  <XmlType("VellaZa.Framework.Sorters.ColorSort")>
  Public Class ColorSort
    Implements IComparer(Of Color)

#Region " Public Enumerations "

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Sorters.ColorSort.ColorSortBy")>
    Public Enum ColorSortBy
      [Default]
      Name
    End Enum

#End Region

#Region " Private Declarations "

    ''' <summary>
    ''' Default is the enum's zero value, so the parameterless constructor sorts by hue, then
    ''' saturation, then brightness.
    ''' </summary>
    Private _SortBy As ColorSortBy

#End Region

#Region " Constructor(s) "

    ''' <summary>
    ''' Creates a new instance of the <see cref="ColorSort" /> class.
    ''' </summary>
    ''' <param name="sortBy">How the elements will be sorted.</param>
    Public Sub New(ByVal sortBy As ColorSortBy)
      Me.SortBy = sortBy
    End Sub

    ''' <summary>
    ''' Creates a new instance of the <see cref="ColorSort" /> class.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Public Properties (Settings) "

    ''' <summary>
    ''' How the elements will be sorted.
    ''' </summary>
    ''' <value>The sort by.</value>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(ColorSortBy), "Default")>
    Public Property SortBy As ColorSortBy
      Get
        Return Me._SortBy
      End Get
      Set(ByVal value As ColorSortBy)
        Me._SortBy = value
      End Set
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Compares the specified x.
    ''' </summary>
    ''' <param name="x">The x.</param>
    ''' <param name="y">The y.</param>
    ''' <returns>The sorting order of the given elements.</returns>
    Public Function Compare(ByVal x As System.Drawing.Color, ByVal y As System.Drawing.Color) As Integer Implements System.Collections.Generic.IComparer(Of System.Drawing.Color).Compare

      If (Me.SortBy = ColorSortBy.Name) Then

        ' The comparison is culture-sensitive. Colours that are not named compare by their hex
        ' ARGB name, such as "ff102030".
        Return String.Compare(x.Name, y.Name)

      Else

        ' Alpha is never compared, so colours that differ only in transparency return 0.
        Dim xSaturation As Single = x.GetSaturation()
        Dim ySaturation As Single = y.GetSaturation()

        Dim xHue As Single = x.GetHue()
        Dim yHue As Single = y.GetHue()

        Dim xBrightness As Single = x.GetBrightness()
        Dim yBrightness As Single = y.GetBrightness()

        ' Hue decides first. Black and Red both have hue 0, but Black's saturation is 0 and Red's
        ' is 1, so Black sorts first.
        If (xHue < yHue) Then
          Return -1
        ElseIf (xHue > yHue) Then
          Return +1
        Else
          If (xSaturation < ySaturation) Then
            Return -1
          ElseIf (xSaturation > ySaturation) Then
            Return +1
          Else
            If (xBrightness < yBrightness) Then
              Return -1
            ElseIf (xBrightness > yBrightness) Then
              Return +1
            Else
              Return 0
            End If
          End If
        End If

      End If

    End Function

#End Region

  End Class

End Namespace
