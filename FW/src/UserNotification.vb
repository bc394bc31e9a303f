Imports System.Windows.Forms
Imports System.Xml.Serialization

Imports FW.Win32
Imports FW.Win32.Constants
Imports FW.Win32.Shell32

<XmlType("VellaZa.Framework.UserNotification")>
Public NotInheritable Class UserNotification

    ''' <summary>
    ''' Represents a state of the user notification system.
    ''' </summary>
    <XmlType("VellaZa.Framework.UserNotification.UserNotificationStateFlag")>
    Public Enum UserNotificationStateFlag
        ''' <summary>
        ''' Not a shell state. It is returned both when the shell query fails and when it
        ''' reports a value this method does not map.
        ''' </summary>
        [Error] ' Indicates an error.
        NotPresent ' A full-screen application is running or Presentation Settings are applied. Do not present.
        Busy ' A full-screen (exclusive-mode) application is running. Do not interrupt the user with notifications or dialogs.
        RunningDirect3dFullScreen ' A full-screen Direct3D application is running.
        PresentationMode ' Windows is in Presentation Settings.
        AcceptsNotifications ' A notification can be delivered.
        QuietTime ' Not currently used.
        App ' The calling app is the presentation app. Requires Windows 7.
    End Enum

    ''' <summary>
    ''' Notifies the caller of the current user notification state.
    ''' </summary>
    Public Shared Function UserNotificationState() As UserNotificationStateFlag

        Dim result As Integer
        Dim notificationState As QUERY_USER_NOTIFICATION_STATE

        ' The call fills notificationState by reference, and the value is read only when the
        ' call returns zero.
        result = Win32.Shell32.Shell32.UnsafeNativeMethods.SHQueryUserNotificationState(notificationState)

        ' Only zero counts as success; any other return value, success codes included, gives
        ' Error.
        If result <> 0 Then
            Return UserNotificationStateFlag.Error
        End If

        ' Each shell state maps one-to-one to a flag. An unrecognised value falls to Case Else
        ' and also gives Error, so callers cannot tell it from a failed call.
        Select Case notificationState
            Case QUERY_USER_NOTIFICATION_STATE.QUNS_ACCEPTS_NOTIFICATIONS
                Return UserNotificationStateFlag.AcceptsNotifications
            Case QUERY_USER_NOTIFICATION_STATE.QUNS_APP
                Return UserNotificationStateFlag.App
            Case QUERY_USER_NOTIFICATION_STATE.QUNS_BUSY
                Return UserNotificationStateFlag.Busy
            Case QUERY_USER_NOTIFICATION_STATE.QUNS_NOT_PRESENT
                Return UserNotificationStateFlag.NotPresent
            Case QUERY_USER_NOTIFICATION_STATE.QUNS_PRESENTATION_MODE
                Return UserNotificationStateFlag.PresentationMode
            Case QUERY_USER_NOTIFICATION_STATE.QUNS_QUIET_TIME
                Return UserNotificationStateFlag.QuietTime
            Case QUERY_USER_NOTIFICATION_STATE.QUNS_RUNNING_D3D_FULL_SCREEN
                Return UserNotificationStateFlag.RunningDirect3dFullScreen
            Case Else
                Return UserNotificationStateFlag.Error
        End Select

    End Function

End Class
