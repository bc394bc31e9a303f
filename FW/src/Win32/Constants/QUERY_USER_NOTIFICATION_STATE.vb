' Results of a query of the user's notification state, numbered one to seven.
Namespace Win32.Constants

    Public Enum QUERY_USER_NOTIFICATION_STATE
        QUNS_NOT_PRESENT = 1
        QUNS_BUSY = 2
        QUNS_RUNNING_D3D_FULL_SCREEN = 3
        QUNS_PRESENTATION_MODE = 4
        QUNS_ACCEPTS_NOTIFICATIONS = 5
        QUNS_QUIET_TIME = 6
        QUNS_APP = 7
    End Enum

End Namespace
