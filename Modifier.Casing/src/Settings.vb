Imports System.ComponentModel

''' <summary>
''' Holds the casing choices for the path, the filename and the extension separately, and each
''' starts at NoChange.
''' </summary>
Public Class Settings

#Region " Instance Settings "

    ''' <summary>
    ''' The DefaultValue names the same member as the initializer. Property grids compare against it
    ''' to decide whether a value is shown as changed and what Reset restores.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Casings), "NoChange")>
    Public Property PathCase As Casings = Casings.NoChange

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Casings), "NoChange")>
    Public Property FilenameCase As Casings = Casings.NoChange

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Casings), "NoChange")>
    Public Property ExtensionCase As Casings = Casings.NoChange

    ''' <summary>
    ''' ApplyForceCasing runs the lower list first for LowerUpper and the upper list first for any
    ''' other value.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(ForceOrders), "LowerUpper")>
    Public Property ForceOrder As ForceOrders = ForceOrders.LowerUpper

    ''' <summary>
    ''' "|"-separated words; an empty list leaves text unchanged.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ForceLowerCase As String = ""

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ForceUpperCase As String = ""

#End Region

#Region " Enums "

    ''' <summary>
    ''' Each member has an explicit number, so reordering members does not change what a stored
    ''' number means. NoChange is 0, the enum's default, so an unset Casings value changes nothing.
    ''' </summary>
    Public Enum Casings
        NoChange = 0
        LowerCase = 1
        InitialCase = 2
        WordCase = 3
        UpperCase = 4
        AlternateCase = 5
        RandomCase = 6
    End Enum

    ''' <summary>
    ''' LowerUpper is 0, so an unset ForceOrders value runs the lower list first.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ForceOrders
        LowerUpper = 0
        UpperLower = 1
    End Enum

#End Region

End Class
