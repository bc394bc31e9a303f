' Styles the diskmag's three menu buttons (index, update and quit), each with its own fore color
' and font. The index and update buttons default to SteelBlue and the quit button to RoyalBlue,
' and all three use 24-point Segoe UI. Setters raise no event, so a change shows only where the
' value is read again.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag.DiskmagDesign

    Public Class MenuDesign
        Private _indexButtonForeColor As Color = Color.SteelBlue
        ''' <summary>
        ''' Each button gets its own Font object when the instance is created, so assigning a new
        ''' index font leaves the update and quit fonts untouched.
        ''' </summary>
        Private _indexButtonFont As Font = New Font("Segoe UI", 24.0!)
        Private _updateButtonForeColor As Color = Color.SteelBlue
        Private _updateButtonFont As Font = New Font("Segoe UI", 24.0!)
        ''' <summary>
        ''' RoyalBlue is the only default that differs between the buttons; the other two use
        ''' SteelBlue.
        ''' </summary>
        Private _quitButtonForeColor As Color = Color.RoyalBlue
        Private _quitButtonFont As Font = New Font("Segoe UI", 24.0!)

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "SteelBlue")>
        Public Property IndexButtonForeColor As Color
            Get
                Return _indexButtonForeColor
            End Get
            Set(value As Color)
                _indexButtonForeColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Font), Nothing)>
        Public Property IndexButtonFont As Font
            Get
                Return _indexButtonFont
            End Get
            Set(value As Font)
                _indexButtonFont = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "SteelBlue")>
        Public Property UpdateButtonForeColor As Color
            Get
                Return _updateButtonForeColor
            End Get
            Set(value As Color)
                _updateButtonForeColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Font), Nothing)>
        Public Property UpdateButtonFont As Font
            Get
                Return _updateButtonFont
            End Get
            Set(value As Font)
                _updateButtonFont = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "RoyalBlue")>
        Public Property QuitButtonForeColor As Color
            Get
                Return _quitButtonForeColor
            End Get
            Set(value As Color)
                _quitButtonForeColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Font), Nothing)>
        Public Property QuitButtonFont As Font
            Get
                Return _quitButtonFont
            End Get
            Set(value As Font)
                ' Fonts are immutable, so a different size or style needs a new Font assigned
                ' here.
                _quitButtonFont = value
            End Set
        End Property

    End Class

End Namespace
