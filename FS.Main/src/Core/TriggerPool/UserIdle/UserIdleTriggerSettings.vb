Imports System.ComponentModel

Namespace Core.TriggerPool.UserIdle
    Public Class UserIdleTriggerSettings
        Inherits Plugins.TriggerSettings

        ''' <summary>
        ''' Ten minutes by default. Keep DefaultValue below in step with this value.
        ''' </summary>
        Private _interval As New TimeSpan(0, 10, 0)
        ''' <summary>
        ''' Gets or sets the idle time required to trigger the profile.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("00:10:00")>
        Public Property Interval() As TimeSpan
            Get
                Return _interval
            End Get
            Set(value As TimeSpan)
                _interval = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 0, which the summary treats as repeating without limit.
        ''' </summary>
        Private _repeat As Integer
        ''' <summary>
        ''' Gets or sets the number of times the profile will run. If &lt; 1, it will repeat indefinately.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(0)>
        Public Property Repeat() As Integer
            Get
                Return _repeat
            End Get
            Set(value As Integer)
                _repeat = value
            End Set
        End Property

    End Class

End Namespace
