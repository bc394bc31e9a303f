' Carries a color change to event subscribers as three values supplied by whoever raises the
' event: a ColorHandler RGB value, a ColorHandler HSV value and a System.Drawing.Color. The
' constructor stores them, and read-only properties expose them unchanged after construction.
Imports System.Xml.Serialization

Namespace Forms.ColorPickerControlOld

<XmlType("VellaZa.Framework.Forms.ColorPickerControl.ColorChangedEventArgs")>
Public Class ColorChangedEventArgs
    Inherits EventArgs

#Region "Field Declarations"
    Private _Color As System.Drawing.Color
    Private _RGB As ColorHandler.RGB
    Private _HSV As ColorHandler.HSV
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The three arguments are stored exactly as given, with no check that they describe the same
    ''' color.
    ''' </summary>
    Public Sub New(ByVal RGB As ColorHandler.RGB, ByVal HSV As ColorHandler.HSV, ByVal color As System.Drawing.Color)
        _RGB = RGB
        _HSV = HSV
        _Color = color
    End Sub
#End Region

#Region "Public Methods"
    Public ReadOnly Property Color() As System.Drawing.Color
        Get
            Return _Color
        End Get
    End Property

    Public ReadOnly Property RGB() As ColorHandler.RGB
        Get
            Return _RGB
        End Get
    End Property

    Public ReadOnly Property HSV() As ColorHandler.HSV
        Get
            Return _HSV
        End Get
    End Property
#End Region

End Class

End Namespace
