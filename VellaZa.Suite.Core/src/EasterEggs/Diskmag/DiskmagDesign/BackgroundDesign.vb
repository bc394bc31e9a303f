' Describes the diskmag backdrop as a two-color linear gradient with a start color, an end color
' and a LinearGradientMode direction. By default it blends from black to navy in vertical mode.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag.DiskmagDesign

    Public Class BackgroundDesign
        Private _backgroundStartColor As Color = Color.Black
        Private _backgroundEndColor As Color = Color.Navy
        ''' <summary>
        ''' Vertical puts the start color at the top edge and the end color at the bottom.
        ''' </summary>
        Private _backgroundGradientDirection As LinearGradientMode = LinearGradientMode.Vertical

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "Black")>
        Public Property BackgroundStartColor As Color
            Get
                Return _backgroundStartColor
            End Get
            Set(value As Color)
                _backgroundStartColor = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other two properties, this one has no DefaultValue, so a designer treats its
        ''' navy value as always set.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        Public Property backgroundEndColor As Color
            Get
                Return _backgroundEndColor
            End Get
            Set(value As Color)
                _backgroundEndColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(LinearGradientMode), "Vertical")>
        Public Property BackgroundGradientDirection As LinearGradientMode
            Get
                Return _backgroundGradientDirection
            End Get
            Set(value As LinearGradientMode)
                _backgroundGradientDirection = value
            End Set
        End Property

    End Class

End Namespace
