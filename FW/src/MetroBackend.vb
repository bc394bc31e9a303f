' Keeps one shared theme for all themed controls, plus a list of subscriptions that can be told
' when something changes. The shared constructor sets a MetroTheme as the active theme before any
' other member runs. Setting ActiveTheme refreshes that theme's renderers. Controls register a
' Subscription, and NotifySubscriptions raises each one's PropertyChanged event with its control
' as the sender. GetThemedColor and GetThemedBrush turn an AccentedColor into a color or brush
' from the active theme, or from the back and fore colors the caller passes in.
#If Not FRAMEWORK_EXCLUDE Then
Imports System

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml.Serialization

Imports FW.Themes


''' <summary>
''' Back-end for MetroFramework UI elements.
''' </summary>
<XmlType("VellaZa.Framework.MetroBackend")>
Public NotInheritable Class MetroBackend

    ''' <summary>
    ''' Contains subscriptions to the back-end of VellaZa Framework elements.
    ''' </summary>
    ''' <remarks>Each subscription holds a control that is notified through
    ''' its <see cref="Subscription.PropertyChanged">PropertyChanged</see> event.</remarks>
    Private Shared ReadOnly subscriptions As New List(Of Subscription)

    ''' <summary>
    ''' May hold Nothing; the setter then skips the renderer refresh.
    ''' </summary>
    Private Shared _activeTheme As BaseTheme
    Public Shared Property ActiveTheme() As BaseTheme
        Get
            Return _activeTheme
        End Get
        Set(ByVal value As BaseTheme)
            _activeTheme = value
            If _activeTheme IsNot Nothing Then
                _activeTheme.UpdateRenderers()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs once, before the first use of any shared member, so ActiveTheme starts out with a
    ''' theme.
    ''' </summary>
    Shared Sub New()
        MetroBackend.ActiveTheme = New MetroTheme()
        MetroBackend.ActiveTheme.UpdateRenderers()
    End Sub

    ''' <summary>
    ''' Contains uses Subscription equality, and Subscription does not override Equals, so that
    ''' means the same instance. Adding the same object twice is ignored, but two separate
    ''' subscriptions for one control are both kept.
    ''' </summary>
    Public Shared Sub AddSubscription(ByVal subscription As Subscription)
        If Not subscriptions.Contains(subscription) Then
            subscriptions.Add(subscription)
        End If
    End Sub

    ''' <summary>
    ''' Removing a subscription that was never added does nothing.
    ''' </summary>
    Public Shared Sub RemoveSubscription(ByVal subscription As Subscription)
        If subscriptions.Contains(subscription) Then
            subscriptions.Remove(subscription)
        End If
    End Sub

    ''' <summary>
    ''' One args object is shared by every handler in this pass. If a handler adds or removes a
    ''' subscription during the loop, the list enumerator throws InvalidOperationException.
    ''' </summary>
    Public Shared Sub NotifySubscriptions()
        Dim args As New PropertyChangedEventArgs()
        For Each subscription As Subscription In subscriptions
            subscription.RaiseEvent_PropertyChanged(args)
        Next
    End Sub

    ''' <summary>
    ''' BackColor and ForeColor return the caller's own colors unchanged; every other listed value
    ''' comes from ActiveTheme.Colors. A value not listed falls out of the Select, so the function
    ''' returns the default Color, which is Color.Empty.
    ''' </summary>
    Public Shared Function GetThemedColor(ByVal themeColor As AccentedColor, ByVal backColor As Color, ByVal foreColor As Color) As Color
        Select Case themeColor
            Case AccentedColor.Accent : Return MetroBackend.ActiveTheme.Colors.Accent
            Case AccentedColor.AccentDark : Return MetroBackend.ActiveTheme.Colors.AccentDark
            Case AccentedColor.AccentDarkDark : Return MetroBackend.ActiveTheme.Colors.AccentDarkDark
            Case AccentedColor.AccentDarkest : Return MetroBackend.ActiveTheme.Colors.AccentDarkest
            Case AccentedColor.AccentLight : Return MetroBackend.ActiveTheme.Colors.AccentLight
            Case AccentedColor.AccentLightest : Return MetroBackend.ActiveTheme.Colors.AccentLightest
            Case AccentedColor.AccentLightLight : Return MetroBackend.ActiveTheme.Colors.AccentLightLight
            Case AccentedColor.AccentText : Return MetroBackend.ActiveTheme.Colors.AccentText
            Case AccentedColor.Control : Return MetroBackend.ActiveTheme.Colors.Control
            Case AccentedColor.ControlDark : Return MetroBackend.ActiveTheme.Colors.ControlDark
            Case AccentedColor.ControlGreyText : Return MetroBackend.ActiveTheme.Colors.ControlGreyText
            Case AccentedColor.ControlText : Return MetroBackend.ActiveTheme.Colors.ControlText
            Case AccentedColor.BackColor : Return backColor
            Case AccentedColor.ForeColor : Return foreColor
        End Select
    End Function

    ''' <summary>
    ''' Theme-backed values return the brush the theme already holds. BackColor and ForeColor create
    ''' a new SolidBrush on each call, and the caller owns it. A value not listed returns Nothing.
    ''' </summary>
    Public Shared Function GetThemedBrush(ByVal themeColor As AccentedColor, ByVal backColor As Color, ByVal foreColor As Color) As Brush
        Select Case themeColor
            Case AccentedColor.Accent : Return MetroBackend.ActiveTheme.Brushes.Accent
            Case AccentedColor.AccentDark : Return MetroBackend.ActiveTheme.Brushes.AccentDark
            Case AccentedColor.AccentDarkDark : Return MetroBackend.ActiveTheme.Brushes.AccentDarkDark
            Case AccentedColor.AccentDarkest : Return MetroBackend.ActiveTheme.Brushes.AccentDarkest
            Case AccentedColor.AccentLight : Return MetroBackend.ActiveTheme.Brushes.AccentLight
            Case AccentedColor.AccentLightest : Return MetroBackend.ActiveTheme.Brushes.AccentLightest
            Case AccentedColor.AccentLightLight : Return MetroBackend.ActiveTheme.Brushes.AccentLightLight
            Case AccentedColor.AccentText : Return MetroBackend.ActiveTheme.Brushes.AccentText
            Case AccentedColor.Control : Return MetroBackend.ActiveTheme.Brushes.Control
            Case AccentedColor.ControlDark : Return MetroBackend.ActiveTheme.Brushes.ControlDark
            Case AccentedColor.ControlGreyText : Return MetroBackend.ActiveTheme.Brushes.ControlGreyText
            Case AccentedColor.ControlText : Return MetroBackend.ActiveTheme.Brushes.ControlText
            Case AccentedColor.BackColor : Return New SolidBrush(backColor)
            Case AccentedColor.ForeColor : Return New SolidBrush(foreColor)
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Links one control to the PropertyChanged event that NotifySubscriptions raises.
    ''' </summary>
    <XmlType("VellaZa.Framework.MetroBackend.Subscription")>
    Public Class Subscription
        Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)

        Public Property Control() As Control

        Public Sub New(ByVal control As Control)
            Me.Control = control
        End Sub

        ''' <summary>
        ''' The event is raised with the control as sender, not the subscription, so a handler can
        ''' reach the control straight from sender.
        ''' </summary>
        Public Sub RaiseEvent_PropertyChanged(ByVal e As PropertyChangedEventArgs)
            RaiseEvent PropertyChanged(Me.Control, e)
        End Sub

    End Class

    ''' <summary>
    ''' Carries no data; Empty is a shared instance for callers that need no arguments.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.MetroBackend.PropertyChangedEventArgs")>
    Public Class PropertyChangedEventArgs
        Inherits EventArgs

        Public Shared ReadOnly Empty As New PropertyChangedEventArgs()

        Public Sub New()
            MyBase.New()
        End Sub

    End Class

End Class

#End If
