#If Not FRAMEWORK_EXCLUDE Then
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Threading
Imports System.Windows.Forms
Imports FW.ExtensionMethods
Imports FW.Win32.User32.UnsafeNativeMethods
Imports Microsoft.Win32
Imports System.ComponentModel.DescriptionAttribute
Imports System.Xml.Serialization


Namespace Hardware.Computer
    ''' <summary>
    ''' The XML type name is fixed here and does not follow the CLR namespace FW.Hardware.Computer.
    ''' </summary>
    <XmlType("VellaZa.Framework.Hardware.Computer.Session")>
    Public NotInheritable Class Session
        ' Form management
        Private Shared attachedForms As List(Of Form)
        ''' <summary>
        ''' True while the shared SessionEnding handler is attached. It keeps that handler from
        ''' being added once per form.
        ''' </summary>
        Private Shared attachedToSessionEvents As Boolean

        ''' <summary>
        ''' Registers the form and sets the text the user sees while this application holds up the
        ''' end of the session. Throws InvalidOperationException when the form is already
        ''' registered, and returns the result of the native call.
        ''' </summary>
        Public Shared Function CreateShutdownReason(ByVal form As Form, ByVal reason As String) As Boolean
            If attachedForms Is Nothing Then
                attachedForms = New List(Of Form)
            End If
            If attachedForms.Contains(form) Then
                Throw New InvalidOperationException("A reason has already been set for the specified form.")
            End If
            attachedForms.Add(form)
            AddHandler form.FormClosing, AddressOf Form_FormClosing
            If Not attachedToSessionEvents Then
                AddHandler SystemEvents.SessionEnding, AddressOf Session_Ending
                attachedToSessionEvents = True
            End If
            ' The native call must run on the thread that created the window handle, so calls from
            ' other threads go through Invoke.
            Return If(form.InvokeRequired, CBool(form.Invoke(New Func(Of Boolean)(
                Function() FW.Win32.User32.UnsafeNativeMethods.Session.ShutdownBlockReasonCreate(form.Handle, reason)))),
                FW.Win32.User32.UnsafeNativeMethods.Session.ShutdownBlockReasonCreate(form.Handle, reason))
        End Function

        ''' <summary>
        ''' Returns the reason currently set on the form, or Nothing when none is set or a query
        ''' fails, never an empty string.
        ''' </summary>
        Public Shared Function GetShutdownReason(ByVal form As Form) As String
            Dim size As UInt32, ret As Boolean
            Dim reason As String = ""
            ' The first query passes no buffer and only reports the size needed in characters,
            ' with the terminating null included. A size of 1 or less means there is no text to
            ' read.
            If (FW.Win32.User32.UnsafeNativeMethods.Session.ShutdownBlockReasonQuery(form.Handle, Nothing, size) AndAlso
                     size > 1) Then
                reason = " ".Repeat(CInt(size))
                ret = FW.Win32.User32.UnsafeNativeMethods.Session.ShutdownBlockReasonQuery(form.Handle, reason, size)
            End If
            If Not ret Then Return Nothing
            ' Drops the last character, which is the slot reserved for the terminating null. A
            ' six-character reason reports size 7 and yields 6 characters.
            Return reason.Substring(0, reason.Length - 1)
        End Function

        ''' <summary>
        ''' Releases a form's block reason and its handlers. A form that was never registered, or
        ''' was already released, is ignored and reports True.
        ''' </summary>
        Public Shared Function DestroyShutdownReason(ByVal form As Form) As Boolean
            If attachedForms.IsEmpty() OrElse
                Not attachedForms.Contains(form) Then Return True
            RemoveHandler form.FormClosing, AddressOf Form_FormClosing
            ' The flag is reset along with the handler, so the next CreateShutdownReason attaches
            ' it again.
            If attachedToSessionEvents AndAlso attachedForms.Count = 1 Then
                RemoveHandler SystemEvents.SessionEnding, AddressOf Session_Ending
                attachedToSessionEvents = False
            End If
            attachedForms.Remove(form)
            Return If(form.InvokeRequired, CBool(form.Invoke(New Func(Of Boolean)(
                Function() FW.Win32.User32.UnsafeNativeMethods.Session.ShutdownBlockReasonDestroy(form.Handle)))),
                FW.Win32.User32.UnsafeNativeMethods.Session.ShutdownBlockReasonDestroy(form.Handle))
        End Function

        ''' <summary>
        ''' Closing a form releases its reason, so a closed form does not stay in the list.
        ''' </summary>
        Private Shared Sub Form_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
            DestroyShutdownReason(DirectCast(sender, Form))
        End Sub

        Private Shared Sub Session_Ending(ByVal sender As Object, ByVal e As SessionEndingEventArgs)
            ' While this handler is attached, every session end is cancelled. Meanwhile the user
            ' sees the text set by CreateShutdownReason.
            e.Cancel = True
        End Sub

#Region "Session Management"
        '''<Summary>
        ''' Lock options
        '''</Summary>
        <Flags>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Session.LockOptions")>
        Public Enum LockOptions
            None = 0
        End Enum
        '<Summary>
        ' Log off options
        '</Summary>
        <Flags>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Session.LogOffOptions")>
        Public Enum LogOffOptions
            None = 0
        End Enum
        '<Summary>
        ' Restart options
        '</Summary>
        <Flags>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Session.RestartOptions")>
        Public Enum RestartOptions
            None = 0
        End Enum
        '<Summary>
        ' Shutdown given options
        '</Summary>
        <Flags>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Session.ShutdownOptions")>
        Public Enum ShutdownOptions
            None = 0
        End Enum
        '<Summary>
        ' Sleep options
        '</Summary>
        <Flags>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Session.SleepOptions")>
        Public Enum SleepOptions
            None = 0
            [Force] = 1
            [DisableWakeEvent] = 2
        End Enum
        '<Summary>
        ' Hibernate options
        '</Summary>
        <Flags>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Session.HibernateOptions")>
        Public Enum HibernateOptions
            None = 0
            [Force] = 1
            [DisableWakeEvent] = 2
        End Enum
        ''' <summary>
        ''' Method used to allow the back-end of VellaZa Framework to perform its task.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Session.BackendMechanism")>
        Public Enum BackendMechanism
            ''' <summary>
            ''' Use the executable name 'shutdown.exe' in the target system. 
            ''' </summary>
            ShutdownExe
        End Enum
        ''' <summary>
        ''' Gets or sets the way for VellaZa Framework tasks to be performed.
        ''' <para>By default, this value is set to <see cref="BackendMechanism.ShutdownExe"/>.</para>
        ''' </summary>
        ''' <value>
        ''' A constant of type <see cref="BackendMechanism"/> containing the method used
        ''' to allow the back-end of VellaZa Framework to perform its task. Default is 
        ''' <see cref="BackendMechanism.ShutdownExe"/>.
        ''' </value>
        ''' <remarks>This value is user-configurable.</remarks>
        <Category(""),
        Description(""),
        Browsable(True), DefaultValue(GetType(BackendMechanism), "ShutdownExe")>
        Public Shared Property Backend As BackendMechanism = BackendMechanism.ShutdownExe
        ''' <summary>
        ''' Locks the session.
        ''' </summary>
        ''' <param name="options">Lock options.</param>
        Public Shared Function Lock(Optional options As LockOptions = LockOptions.None) As Boolean
            Return FW.Win32.User32.LockWorkStation()
        End Function
        ''' <summary>
        ''' Logs the logged-on user off from his systems.
        ''' </summary>
        ''' <param name="options">Log off options.</param>
        Public Shared Function LogOff(Optional options As LogOffOptions = LogOffOptions.None) As Boolean
            ' shutdown.exe /l logs off; the /r and /s switches below restart and shut down. True
            ' only means the process started.
            Return Perform("/l")
        End Function
        ''' <summary>
        ''' Restarts the session.
        ''' </summary>
        ''' <param name="options">Restart options.</param>
        Public Shared Function Restart(Optional options As RestartOptions = RestartOptions.None) As Boolean
            Return Perform("/r")
        End Function
        ''' <summary>
        ''' Suspends (sleeps) the session.
        ''' </summary>
        ''' <param name="options">Options for the Suspend parameter.</param>
        Public Shared Function Sleep(Optional options As SleepOptions = SleepOptions.None) As Boolean
            ' Force and DisableWakeEvent map to the force and disableWakeEvent arguments of
            ' SetSuspendState.
            Return Application.SetSuspendState(PowerState.Suspend, options.HasFlag(SleepOptions.Force),
                                               options.HasFlag(SleepOptions.DisableWakeEvent))
        End Function
        ''' <summary>
        ''' Suspends (hibernates) the session.
        ''' </summary>
        ''' <param name="options">Options for the Suspend parameter.</param>
        Public Shared Function Hibernate(Optional options As HibernateOptions = HibernateOptions.None) As Boolean
            Return Application.SetSuspendState(PowerState.Hibernate, options.HasFlag(HibernateOptions.Force),
                                               options.HasFlag(HibernateOptions.DisableWakeEvent))
        End Function
        ''' <summary>
        ''' Shuts down the session.  
        ''' </summary>
        Public Shared Function Shutdown(Optional options As ShutdownOptions = ShutdownOptions.None) As Boolean
            Return Perform("/s")
        End Function

        ''' <summary>
        ''' Starts shutdown.exe with the given switch and does not wait for it. True reports a
        ''' launch, not a completed operation, and any exception from Process.Start gives False.
        ''' </summary>
        Private Shared Function Perform(ByVal arguments As String) As Boolean
            Dim info As New ProcessStartInfo("shutdown.exe",
                                                arguments)
            ' No console window appears. With ErrorDialog off, a start failure shows no dialog and
            ' surfaces as the exception caught below.
            info.CreateNoWindow = True
            info.ErrorDialog = False
            info.WindowStyle = ProcessWindowStyle.Hidden
            Try
                Using started As Process = Process.Start(info)
                End Using
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
#End Region

    End Class

End Namespace

#End If
