' Keeps a shared theme and a shared registry of per-control subscriptions, and turns theme color
' choices into concrete colors. Controls are wrapped in a Subscription, registered through
' AddSubscription, and get a PropertyChanged callback each time NotifySubscriptions walks the
' registry. GetThemedColor reads whatever ActiveTheme holds when it is called; assigning
' ActiveTheme does not itself notify anyone.
Imports VellaZa.Suite.Metro.Forms
Imports VellaZa.Suite.Metro.Themes
Imports System.ComponentModel

Namespace Global.VellaZa.Suite.Metro
Public Class MetroBackend

#Region "Private Fields"

    ''' <summary>
    ''' Shared by all callers, and entries stay until RemoveSubscription runs, so each registered
    ''' Control stays reachable until then.
    ''' </summary>
    Private Shared subscriptions As New List(Of Subscription)

#End Region

#Region "Internal Classes"

    ''' <summary>
    ''' Matched by reference because Equals is not overridden, so two wrappers around one control
    ''' are two separate entries.
    ''' </summary>
    Friend Class Subscription
        Friend Delegate Sub PropertyChangedEventHandler(ByVal e As PropertyChangedEventArgs)

        Friend Event PropertyChanged As PropertyChangedEventHandler

        Friend Property Control As Control

        Friend Sub RaiseEvent_PropertyChanged(e As PropertyChangedEventArgs)
            RaiseEvent PropertyChanged(e)
        End Sub

        Public Sub New(ByVal control As Control)
            Me.Control = control
        End Sub
    End Class

#End Region

#Region "Public Classes"

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class PropertyChangedEventArgs
        Inherits EventArgs
    End Class

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Starts as a MetroTheme built with Nothing, so color lookups work before any theme is
    ''' assigned.
    ''' </summary>
    Public Shared Property ActiveTheme As BaseTheme = New MetroTheme(Nothing)

#End Region

#Region "Internal Methods"

    ''' <summary>
    ''' Adding the same instance twice leaves one entry.
    ''' </summary>
    Friend Shared Sub AddSubscription(subscription As Subscription)
        If Not subscriptions.Contains(subscription) Then
            subscriptions.Add(subscription)
        End If
    End Sub

    Friend Shared Sub RemoveSubscription(subscription As Subscription)
        If subscriptions.Contains(subscription) Then
            subscriptions.Remove(subscription)
        End If
    End Sub

    ''' <summary>
    ''' All handlers share one args instance. Handlers must not add or remove subscriptions, because
    ''' changing the list during For Each throws.
    ''' </summary>
    Friend Shared Sub NotifySubscriptions()
        Dim e As New PropertyChangedEventArgs
        For Each s As Subscription In subscriptions
            s.RaiseEvent_PropertyChanged(e)
        Next
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' BackColor and ForeColor pass the caller's colors through unchanged, and every other listed
    ''' value comes from the active theme.
    ''' </summary>
    Public Shared Function GetThemedColor(themeColor As AccentedColors, backColor As Color, foreColor As Color) As Color
        Select Case themeColor
            Case AccentedColors.Accent
                Return ActiveTheme.Colors.Accent
            Case AccentedColors.AccentDark
                Return ActiveTheme.Colors.AccentDark
            Case AccentedColors.AccentDarkDark
                Return ActiveTheme.Colors.AccentDarkDark
            Case AccentedColors.AccentLight
                Return ActiveTheme.Colors.AccentLight
            Case AccentedColors.AccentLightest
                Return ActiveTheme.Colors.AccentLightest
            Case AccentedColors.AccentLightLight
                Return ActiveTheme.Colors.AccentLightLight
            Case AccentedColors.AccentText
                Return ActiveTheme.Colors.AccentText
            Case AccentedColors.Control
                Return ActiveTheme.Colors.Control
            Case AccentedColors.ControlDark
                Return ActiveTheme.Colors.ControlDark
            Case AccentedColors.ControlGreyText
                Return ActiveTheme.Colors.ControlGreyText
            Case AccentedColors.ControlText
                Return ActiveTheme.Colors.ControlText
            Case AccentedColors.BackColor
                Return backColor
            Case AccentedColors.ForeColor
                Return foreColor
        End Select
        ' Any unlisted enum value returns the default Color, which is Color.Empty.
        Return Nothing
    End Function

#End Region

End Class
End Namespace
