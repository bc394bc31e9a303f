' Locks, logs off, restarts, shuts down, sleeps or hibernates the Windows session. Lock calls
' User32.LockWorkStation, and Sleep and Hibernate call Application.SetSuspendState. LogOff,
' Restart and Shutdown go through Perform, which starts shutdown.exe with /l, /r or /s. Backend
' holds a shared setting whose only value is ShutdownExe. Every options enum is a flags type, but
' only the Sleep and Hibernate options are read; they become SetSuspendState's force and
' disableWakeEvent arguments.
Imports System.ComponentModel
Imports System.Diagnostics

Imports VellaZa.Suite.Core.Utility.Win32

Imports System.Windows.Forms

Public Class Session

    Private Shared _backend As Backends = Backends.ShutdownExe
    <Category(""), Browsable(True), Description(""), DefaultValue(GetType(Backends), "ShutdownExe")>
    Public Shared Property Backend As Backends
        Get
            Return _backend
        End Get
        Set
            _backend = Value
        End Set
    End Property


    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum Backends
        ShutdownExe
    End Enum

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Flags()>
    Public Enum LockOptions
        None = 0
    End Enum

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Flags()>
    Public Enum LogOffOptions
        None = 0
    End Enum


    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Flags()>
    Public Enum RestartOptions
        None = 0
    End Enum


    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Flags()>
    Public Enum ShutdownOptions
        None = 0
    End Enum

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Flags()>
    Public Enum HibernateOptions
        None = 0
        ''' <summary>
        ''' Implicit values follow None = 0, so Force is 1 and DisableWakeEvent is 2, giving
        ''' separate bits that HasFlag can test.
        ''' </summary>
        Force
        DisableWakeEvent
    End Enum


    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Flags()>
    Public Enum SleepOptions
        None = 0
        Force
        DisableWakeEvent
    End Enum

    Public Shared Function Lock(Optional options As LockOptions = LockOptions.None) As Boolean
        Return User32.LockWorkStation()
    End Function


    Public Shared Function LogOff(Optional options As LogOffOptions = LogOffOptions.None) As Boolean
        Return Perform("/l")
    End Function

    Public Shared Function Restart(Optional options As RestartOptions = RestartOptions.None) As Boolean
        Return Perform("/r")
    End Function


    Public Shared Function Sleep(Optional options As SleepOptions = SleepOptions.None) As Boolean
        ' HasFlag tests single bits: Force (1) sets the force argument, DisableWakeEvent (2) sets
        ' the third argument, both (3) set both, and None passes False, False.
        Return Application.SetSuspendState(PowerState.Suspend, options.HasFlag(SleepOptions.Force), options.HasFlag(SleepOptions.DisableWakeEvent))
    End Function


    Public Shared Function Hibernate(Optional options As HibernateOptions = HibernateOptions.None) As Boolean
        Return Application.SetSuspendState(PowerState.Hibernate, options.HasFlag(HibernateOptions.Force), options.HasFlag(HibernateOptions.DisableWakeEvent))
    End Function

    Public Shared Function Shutdown(Optional options As ShutdownOptions = ShutdownOptions.None) As Boolean
        Return Perform("/s")
    End Function

    ''' <summary>
    ''' Returns True as soon as shutdown.exe starts, without waiting for its exit code. Only an
    ''' exception from Process.Start, such as the program not being found, gives False.
    ''' </summary>
    Private Shared Function Perform(arguments As String) As Boolean
        Dim psi As New ProcessStartInfo("shutdown.exe", arguments)
        psi.CreateNoWindow = True
        psi.ErrorDialog = False
        psi.WindowStyle = ProcessWindowStyle.Hidden

        Try
            Process.Start(psi)
        Catch
            Return False
        End Try

        Return True
    End Function
End Class
