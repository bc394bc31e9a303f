Imports System.Runtime.CompilerServices

Namespace ExtensionMethods

    ''' <summary>
    ''' Contains extension methods for <see cref="System.Uri"/> objects.
    ''' </summary>
    Public Module UriExtensionMethods

        ''' <summary>
        ''' Launches the URI in the web browser.
        ''' </summary>
        ''' <param name="value">The URI to browse.</param>
        ''' <exception cref="ArgumentException">The scheme identified by the URI is not html, https, or file.</exception>
        ''' <exception cref="ArgumentNullException"><paramref name="value"/> is null (Nothing in Visual Basic).</exception>
        ''' <exception cref="Win32Exception">There was an error in opening the associated file.</exception>
        ''' <exception cref="ObjectDisposedException">The object has already been disposed.</exception>
        ''' <exception cref="PlatformNotSupportedException">The current operating system is not Windows XP or above.</exception>
        ''' <exception cref="NotSupportedException">An invalid filename was specified.-or- No text was specified.</exception>
        ''' <exception cref="InvalidOperationException"><paramref name="value"/> is either not a physical file, does not exist (e.g. was removed or renamed), or the physical file was moved.</exception>
        ''' <returns>If successful, returns a value of True, Nothing otherwise.</returns>
        <Extension()>
        Public Function LaunchInBrowser(value As Uri) As (Success As Boolean, Result As String)
            ' The Uri's escaped absolute form is passed to the shell, so an address that is already
            ' percent-encoded is not escaped again. The tuple from LaunchBrowser is returned unchanged.
            Return Shell.LaunchBrowser(value.AbsoluteUri)
        End Function

        ''' <summary>
        ''' Asynchronously launches the URI in the web browser.
        ''' </summary>
        ''' <param name="value">The URI to browse.</param>
        ''' <exception cref="ArgumentException">The scheme identified by the URI is not html, https, or file.</exception>
        ''' <exception cref="ArgumentNullException"><paramref name="value"/> is null (Nothing in Visual Basic).</exception>
        ''' <exception cref="Win32Exception">There was an error in opening the associated file.</exception>
        ''' <exception cref="ObjectDisposedException">The object has already been disposed.</exception>
        ''' <exception cref="PlatformNotSupportedException">The current operating system is not Windows XP or above.</exception>
        ''' <exception cref="NotSupportedException">An invalid filename was specified.-or- No text was specified.</exception>
        ''' <exception cref="InvalidOperationException"><paramref name="value"/> is either not a physical file, does not exist (e.g. was removed or renamed), or the physical file was moved.</exception>
        ''' <returns>If successful, returns a value of True, Nothing otherwise.</returns>
        ''' <remarks>To use asynchrounously with UI threads, be sure <see cref="CaptureStackTraceOption.All"/> is disabled (unchecked) within the Visual Studio options dialog (Tools -> Options -> Debugging -> General -> StackTraceOptions). If not, the spawned asynchronous thread will encounter issues with regards to cross-thread manipulation not being permitted on specific objects. 
        '''          </remarks>
        <Extension>
        Public Async Function LaunchInBrowserAsync(value As Uri) As Task(Of (Success As Boolean, Result As String))
            ' The launch runs on a thread-pool thread, so the UI thread is not held while the
            ' browser starts. ConfigureAwait(True) resumes on the captured context, so a UI caller
            ' continues on its own thread after the await.
            Return Await Task.Run(Function() Shell.LaunchBrowser(value.AbsoluteUri)).ConfigureAwait(True) ' Enable True to avoid cross-thread issues with UI.
        End Function

    End Module

End Namespace
