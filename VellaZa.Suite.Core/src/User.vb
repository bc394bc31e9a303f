Imports System.Runtime.InteropServices

Public Class User
    ''' <summary>
    ''' Values 1 to 7 equal the native QUERY_USER_NOTIFICATION_STATE values; Error is 0, which
    ''' is not a native value and marks failure.
    ''' </summary>
    Public Enum UserNotificationStates

        ''' <summary>
        ''' Not known.
        ''' </summary>
        ''' <remarks>
        ''' Windows XP or less.
        ''' </remarks>
        [Error] = 0

        ''' <remarks>
        ''' No user or screen saver active.
        ''' </remarks>
        NotPresent = 1

        ''' <summary>
        ''' Maximized app running (could be games).
        ''' </summary>
        ''' <remarks>
        ''' Some games maximized can enable this.
        ''' </remarks>
        Busy = 2

        ''' <remarks>
        ''' Game running in Direct3d fullscreen mode (exclusive fullscreen). Windows and some gaming apps can enable this.
        ''' </remarks>
        RunningDirect3dFullScreen = 3

        ''' <remarks>
        ''' Presentation mode is on (typically maps to running D3D fullscreen).
        ''' </remarks>
        PresentationMode = 4

        ''' <remarks>
        ''' Notifications allowed.
        ''' </remarks>
        AcceptsNotifications = 5

        ''' <remarks>
        ''' Quiet time active (time when you don't want to be disturbed).
        ''' </remarks>
        QuietTime = 6

        ''' <summary>
        ''' Windows store app.
        ''' </summary>
        ''' <remarks>
        ''' If app calling this API runs in UWP container (IE certain type of mobile app) OR Windows store app calling in metro OS only this will be called.
        ''' </remarks>
        App = 7
    End Enum

    ''' <summary>
    ''' Returns Error when the shell call fails or reports a state outside the mapped values.
    ''' </summary>
    Public Shared Function UserNotificationState() As UserNotificationStates
        Dim notificationState As UnsafeNativeMethods.QUERY_USER_NOTIFICATION_STATE
        ' SHQueryUserNotificationState returns an HRESULT, and notificationState is only meaningful
        ' when it is 0 (S_OK).
        If UnsafeNativeMethods.SHQueryUserNotificationState(notificationState) = 0 Then
            ' Mapping member by member, rather than casting, sends any native value outside 1
            ' to 7 to Error instead of producing an undefined enum value.
            Select Case notificationState
                Case UnsafeNativeMethods.QUERY_USER_NOTIFICATION_STATE.QUNS_ACCEPTS_NOTIFICATIONS
                    Return UserNotificationStates.AcceptsNotifications
                Case UnsafeNativeMethods.QUERY_USER_NOTIFICATION_STATE.QUNS_APP
                    Return UserNotificationStates.App
                Case UnsafeNativeMethods.QUERY_USER_NOTIFICATION_STATE.QUNS_BUSY
                    Return UserNotificationStates.Busy
                Case UnsafeNativeMethods.QUERY_USER_NOTIFICATION_STATE.QUNS_NOT_PRESENT
                    Return UserNotificationStates.NotPresent
                Case UnsafeNativeMethods.QUERY_USER_NOTIFICATION_STATE.QUNS_PRESENTATION_MODE
                    Return UserNotificationStates.PresentationMode
                Case UnsafeNativeMethods.QUERY_USER_NOTIFICATION_STATE.QUNS_QUIET_TIME
                    Return UserNotificationStates.QuietTime
                Case UnsafeNativeMethods.QUERY_USER_NOTIFICATION_STATE.QUNS_RUNNING_D3D_FULL_SCREEN
                    Return UserNotificationStates.RunningDirect3dFullScreen
            End Select
        End If
        Return UserNotificationStates.Error
    End Function

    Friend Class UnsafeNativeMethods
        ''' <summary>
        ''' Without an EntryPoint the export is found by the method name, so the name must stay
        ''' exactly as written.
        ''' </summary>
        <DllImport("shell32.dll")>
        Friend Shared Function SHQueryUserNotificationState(ByRef pquns As QUERY_USER_NOTIFICATION_STATE) As Integer
        End Function

    End Class

End Class
