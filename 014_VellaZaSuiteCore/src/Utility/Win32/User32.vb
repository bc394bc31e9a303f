Namespace Utility.Win32
Public Class User32
    ''' <summary>
    ''' Only requests the lock; True means the request was started, not that the desktop is already
    ''' locked.
    ''' </summary>
    Public Declare Function LockWorkStation Lib "user32.dll" () As Boolean
End Class
End Namespace
