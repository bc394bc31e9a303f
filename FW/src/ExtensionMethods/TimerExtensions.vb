Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.TimerExtensions")>
    Public Module TimerExtensions

        ''' <summary>
        ''' Sets a Timer's Interval, ensuring that the specified interval is greater than the specified minimum value, but less than the specified maximum. If the calculated interval (see above) is greater than 0, then the timer (if stopped) is restarted.
        ''' </summary>
        ''' <param name="timer">The timer to adjust.</param>
        ''' <param name="interval">The interval to provide to the timer.</param>
        ''' <param name="minimumInterval">The minimum interval value to accept.</param>
        ''' <param name="maximumInterval">The maximum interval value to accept.</param>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetInterval(ByVal timer As Timer,
         ByVal interval As Integer,
         Optional minimumInterval As Integer = 0,
         Optional maximumInterval As Integer = Integer.MaxValue - 1)

            If timer Is Nothing Then
                Throw New ArgumentNullException(NameOf(timer), $"{NameOf(timer)} is null (Nothing in Visual Basic) or is disposed.")
            End If


            ' Stopping first means an interval that ends up zero or negative leaves the timer
            ' stopped.
            timer.Stop()

            ' Zero is exempt from the minimum so it can be used to stop the timer. With a minimum
            ' of 100, 50 becomes 100 and 0 stays 0. A negative value such as -5 becomes 100 and
            ' the timer starts.
            If interval <> 0 AndAlso interval < minimumInterval Then interval = minimumInterval
            If interval > maximumInterval Then interval = maximumInterval

            ' Only a positive interval restarts the timer.
            If interval > 0 Then
                timer.Interval = interval
                timer.Start()
            End If


        End Sub


    End Module

End Namespace
