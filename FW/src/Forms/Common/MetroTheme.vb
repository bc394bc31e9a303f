Imports System.ComponentModel
Imports System.Drawing
Namespace Forms.Common
    ''' <summary>
    ''' Holds theme colours and fonts, and owns the fonts: Dispose disposes whatever fonts are held
    ''' at that time, including ones assigned from outside.
    ''' </summary>
    Public Class MetroTheme
        Implements IDisposable
        ''' <summary>
        ''' Creates fonts of 24, 10 and 8 points from one family for header, body and footer. If
        ''' creation throws partway, fonts already assigned stay set, so a partial set is possible.
        ''' CanUse is not updated here; Validate must still run.
        ''' </summary>
        Public Sub New(fontName As String)
            ' Font creation failures are swallowed and leave the fonts Nothing, which makes
            ' Validate report CanUse False.
            Try
                _headerFont = New Font(fontName, 24)
                _bodyFont = New Font(fontName, 10)
                _footerFont = New Font(fontName, 8)
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' All fonts start as Nothing, so CanUse stays False until HeaderFont and BodyFont are set
        ''' and Validate runs.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Name is a free label that Validate ignores, so an empty name does not affect CanUse.
        ''' </summary>
        Private _name As String = ""
        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property
        ''' <summary>
        ''' CanUse changes only in Validate; setting properties does not update it.
        ''' </summary>
        Private _canUse As Boolean
        ''' <summary>
        ''' DefaultValue(False) matches the field's starting value, because nothing sets CanUse
        ''' before Validate runs.
        ''' </summary>
        <Category("")>
        <DefaultValue(False)>
        <Description("")>
        <Browsable(True)>
        Public ReadOnly Property CanUse As Boolean
            Get
                Return _canUse
            End Get
        End Property
        ''' <summary>
        ''' Every colour default is a non-empty named colour, so the colour checks in Validate pass
        ''' unless a caller assigns Color.Empty.
        ''' </summary>
        Private _panelHeaderColor As Color = Color.White
        <Category("")>
        <DefaultValue(GetType(Color), "White")>
        <Description("")>
        <Browsable(True)>
        Public Property PanelHeaderColor As Color
            Get
                Return _panelHeaderColor
            End Get
            Set(value As Color)
                _panelHeaderColor = value
            End Set
        End Property
        Private _panelFooterColor As Color = Color.White
        <Category("")>
        <DefaultValue(GetType(Color), "White")>
        <Description("")>
        <Browsable(True)>
        Public Property PanelFooterColor As Color
            Get
                Return _panelFooterColor
            End Get
            Set(value As Color)
                _panelFooterColor = value
            End Set
        End Property
        ''' <summary>
        ''' Validate tests only IsEmpty, which is True for Color.Empty alone. A colour such as
        ''' Color.Transparent is not empty and still passes.
        ''' </summary>
        Private _headerColor As Color = Color.SteelBlue
        <Category("")>
        <DefaultValue(GetType(Color), "SteelBlue")>
        <Description("")>
        <Browsable(True)>
        Public Property HeaderColor As Color
            Get
                Return _headerColor
            End Get
            Set(value As Color)
                _headerColor = value
            End Set
        End Property
        Private _bodyColor As Color = Color.DimGray
        <Category("")>
        <DefaultValue(GetType(Color), "DimGray")>
        <Description("")>
        <Browsable(True)>
        Public Property BodyColor As Color
            Get
                Return _bodyColor
            End Get
            Set(value As Color)
                _bodyColor = value
            End Set
        End Property
        Private _footerColor As Color = Color.DarkGray
        <Category("")>
        <DefaultValue(GetType(Color), "DarkGray")>
        <Description("")>
        <Browsable(True)>
        Public Property FooterColor As Color
            Get
                Return _footerColor
            End Get
            Set(value As Color)
                _footerColor = value
            End Set
        End Property
        ''' <summary>
        ''' The setter only swaps the reference. A font replaced here is no longer reached by
        ''' Dispose, so the caller that replaces it keeps charge of the old one.
        ''' </summary>
        Private _headerFont As Font
        <Category("")>
        <DefaultValue(GetType(Font), Nothing)>
        <Description("")>
        <Browsable(True)>
        Public Property HeaderFont As Font
            Get
                Return _headerFont
            End Get
            Set(value As Font)
                _headerFont = value
            End Set
        End Property
        Private _bodyFont As Font
        <Category("")>
        <DefaultValue(GetType(Font), Nothing)>
        <Description("")>
        <Browsable(True)>
        Public Property BodyFont As Font
            Get
                Return _bodyFont
            End Get
            Set(value As Font)
                _bodyFont = value
            End Set
        End Property
        ''' <summary>
        ''' FooterFont is not required by Validate, so it can be Nothing while CanUse is True. Code
        ''' that draws with it must allow for that.
        ''' </summary>
        Private _footerFont As Font
        <Category("")>
        <DefaultValue(GetType(Font), Nothing)>
        <Description("")>
        <Browsable(True)>
        Public Property FooterFont As Font
            Get
                Return _footerFont
            End Get
            Set(value As Font)
                _footerFont = value
            End Set
        End Property
        ''' <summary>
        ''' ChromeColor is outside the Validate checks, so setting it to Color.Empty leaves CanUse
        ''' unchanged.
        ''' </summary>
        Private _chromeColor As Color = Color.SteelBlue
        <Category("")>
        <DefaultValue(GetType(Color), "SteelBlue")>
        <Description("")>
        <Browsable(True)>
        Public Property ChromeColor As Color
            Get
                Return _chromeColor
            End Get
            Set(value As Color)
                _chromeColor = value
            End Set
        End Property
        ''' <summary>
        ''' Requires header and body fonts plus non-empty header, body, panel header and panel
        ''' footer colours. Footer font, footer colour and chrome colour are not checked.
        ''' </summary>
        Public Sub Validate()
            ' The flag is reset first, so a check that fails after an earlier success reports
            ' False instead of keeping the old True.
            _canUse = False
            If _headerFont IsNot Nothing AndAlso
                _bodyFont IsNot Nothing AndAlso
                Not _headerColor.IsEmpty AndAlso
                Not _bodyColor.IsEmpty AndAlso
                Not _panelHeaderColor.IsEmpty AndAlso
                Not _panelFooterColor.IsEmpty Then

                ' For example, a theme made by New("Segoe UI") whose fonts were all created keeps
                ' its default colours, so it reaches this line even with a Nothing footer font.
                _canUse = True
            End If
        End Sub
        Private disposedValue As Boolean
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The disposedValue guard makes a second Dispose call do nothing, so no font is
            ' disposed twice.
            If Not Me.disposedValue Then
                If disposing Then
                    ' The disposed fonts are still returned by the properties afterwards.
                    If _headerFont IsNot Nothing Then _headerFont.Dispose()
                    ' Each font is checked on its own because any of them may be Nothing, such as
                    ' after a failed constructor or the parameterless one.
                    If _bodyFont IsNot Nothing Then _bodyFont.Dispose()
                    If _footerFont IsNot Nothing Then _footerFont.Dispose()
                End If
            End If
            ' The flag is set whether or not disposing is True, so after a Dispose(False) call a
            ' later Dispose(True) leaves the fonts undisposed.
            Me.disposedValue = True
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Calling Dispose(True) is the only path from outside that disposes the fonts. Once it
            ' runs, CanUse keeps its last value even though the fonts it relied on are disposed.
            Dispose(True)
        End Sub
    End Class
End Namespace
