' Drives an integer counter with a timer, stepping CurrentValue once per tick according to
' Direction and raising SequencePlaying after every step. Start seeds the value, marks IsPlaying
' and raises SequenceStarting before enabling the timer, and Stop disables it, clears IsPlaying
' and raises SequenceEnding. The tick walks values between 0 and EndValue - 1, wrapping, bouncing,
' stopping or jumping randomly depending on the mode. Interval reaches the timer only when Start
' runs.
Imports System.ComponentModel
Namespace Forms.Controls
    <DefaultEvent("SequencePlaying"), DefaultProperty("EndValue") _
    , System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Controls.Sequence")> _
    Public Class Sequence

        Public Event SequenceStarting(ByVal sender As Object, ByVal e As SequenceStartingEventArgs)
        Public Event SequencePlaying(ByVal sender As Object, ByVal e As SequenceEventArgs)
        Public Event SequenceEnding(ByVal sender As Object, ByVal e As SequenceEndingEventArgs)

        ''' <summary>
        ''' Its Tick drives every step; within this class only Start and Stop enable or disable it.
        ''' </summary>
        Private WithEvents timer As New Timer
        Private rnd As New Random
        <Category("Behavior"), Description(""), Browsable(True), DefaultValue(False)> _
        Public Property Enabled As Boolean
        <Category("Behavior"), Description("The direction of the sequence. Default: Forward"), Browsable(True), DefaultValue(GetType(DirectionFlag), "Forward")> _
        Public Property Direction As DirectionFlag = DirectionFlag.Forward
        <Category("Behavior"), Description(""), Browsable(True), DefaultValue(0)> _
        Public Property StartValue As Integer
        <Category("Behavior"), Description(""), Browsable(True), DefaultValue(100)> _
        Public Property EndValue As Integer = 100
        <Category("Behavior"), Description(""), Browsable(False), DefaultValue(0)> _
        Public Property CurrentValue As Integer
        <Category("Behavior"), Description(""), Browsable(True), DefaultValue(1)> _
        Public Property IncrementBy As Integer = 1
        <Category("Behavior"), Description(""), Browsable(True), DefaultValue(30)> _
        Public Property Interval As Integer
            Get
                Return _interval
            End Get
            Set(ByVal value As Integer)
                ' Non-positive intervals are replaced by 5 rather than rejected, e.g. setting 0 or
                ' -10 stores 5. The value reaches the timer only in Start, so changing it while
                ' playing affects the next run.
                If value <= 0 Then value = 5
                _interval = value
            End Set
        End Property
        <Category("Behavior"), Description(""), Browsable(False), DefaultValue(False)> _
        Public ReadOnly Property IsPlaying As Boolean

        Private _interval As Integer = 30
        ''' <summary>
        ''' Current leg of ForwardBounce. Start does not reset it, so a restarted bounce continues
        ''' in whichever direction the last run ended.
        ''' </summary>
        Private animatingForward As Boolean = True

        ''' <summary>
        ''' Each tick moves CurrentValue within 0 to EndValue - 1 and then raises SequencePlaying,
        ''' even on the tick that stopped a one-shot.
        ''' </summary>
        Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
            If Direction = DirectionFlag.Forward OrElse Direction = DirectionFlag.ForwardOneShot Then
                ' With EndValue 100, forward counts 1, 2 ... 99, and the tick after 99 either
                ' wraps to 0 or ends a one-shot.
                If CurrentValue < EndValue - 1 Then
                    CurrentValue += 1
                ElseIf Direction = DirectionFlag.ForwardOneShot Then
                    ' Stop raises SequenceEnding while CurrentValue still holds the last value;
                    ' the -1 set next is what the final SequencePlaying reports for a finished
                    ' one-shot.
                    [Stop]()
                    CurrentValue = -1
                Else
                    CurrentValue = 0
                End If
            ElseIf Direction = DirectionFlag.Backward OrElse Direction = DirectionFlag.BackwardOneShot Then
                If CurrentValue > 0 Then
                    CurrentValue -= 1
                ElseIf Direction = DirectionFlag.BackwardOneShot Then
                    [Stop]()
                    CurrentValue = -1
                Else
                    ' Backward wraps from 0 to the top, e.g. 0 becomes 99 when EndValue is 100.
                    CurrentValue = EndValue - 1
                End If
            ElseIf Direction = DirectionFlag.ForwardBounce Then
                If animatingForward Then
                    If CurrentValue < EndValue - 1 Then
                        CurrentValue += 1
                    Else
                        ' At the top the leg flips and the same tick already steps down, so with
                        ' EndValue 100 the values run 98, 99, 98; at the bottom they run 1, 0, 1,
                        ' so neither end is repeated.
                        animatingForward = False
                        CurrentValue -= 1
                    End If
                Else
                    If CurrentValue > 0 Then
                        CurrentValue -= 1
                    Else
                        animatingForward = True
                        CurrentValue = 1
                    End If
                End If
            ElseIf Direction = DirectionFlag.Random Then
                ' Random.Next excludes its upper bound, so values fall in 0 to EndValue - 1;
                ' EndValue 0 yields 0.
                CurrentValue = rnd.Next(0, EndValue)
            End If
            RaiseEvent SequencePlaying(Me, New SequenceEventArgs(StartValue, EndValue, CurrentValue))
        End Sub

        Public Sub Start()
            ' Calling Start while running does nothing, so it neither resets the value nor raises
            ' SequenceStarting again.
            If timer.Enabled Then Exit Sub
            timer.Interval = _interval
            ' Backward modes begin at EndValue - 1, all others at 0; the first tick moves off this
            ' value before any SequencePlaying is raised.
            CurrentValue = If(Direction = DirectionFlag.Backward OrElse Direction = DirectionFlag.BackwardOneShot, EndValue - 1, 0)
            _IsPlaying = True
            ' Raised before the timer is enabled, so handlers see the seeded CurrentValue before
            ' any tick runs.
            RaiseEvent SequenceStarting(Me, New SequenceStartingEventArgs)
            timer.Enabled = True
        End Sub

        Public Sub [Stop]()
            ' This guard makes SequenceEnding fire once per run even if Stop is called repeatedly.
            If timer.Enabled = False Then Exit Sub
            timer.Enabled = False
            _IsPlaying = False
            RaiseEvent SequenceEnding(Me, New SequenceEndingEventArgs)
        End Sub

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced) _
        , System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Controls.Sequence.SequenceStartingEventArgs")> _
        Public Class SequenceStartingEventArgs : Inherits EventArgs
        End Class
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced) _
        , System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Controls.Sequence.SequenceEndingEventArgs")> _
        Public Class SequenceEndingEventArgs : Inherits EventArgs
        End Class
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced) _
        , System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Controls.Sequence.SequenceEventArgs")> _
        Public Class SequenceEventArgs : Inherits EventArgs
            ''' <summary>
            ''' Snapshot of the sequence's values at the moment the event is raised.
            ''' </summary>
            Public Sub New(ByVal startValue As Integer, ByVal endValue As Integer, ByVal currentValue As Integer)
                _StartValue = startValue
                _EndValue = endValue
                _CurrentValue = currentValue
            End Sub
            Public ReadOnly Property StartValue As Integer
            Public ReadOnly Property EndValue As Integer
            Public ReadOnly Property CurrentValue As Integer
        End Class

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced) _
 , System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Controls.Sequence.DirectionFlag")> _
 Public Enum DirectionFlag
            Forward
            ForwardBounce
            ForwardOneShot
            Backward
            BackwardOneShot
            Random
        End Enum

    End Class

End Namespace
