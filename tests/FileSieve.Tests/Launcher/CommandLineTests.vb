Imports System.Reflection
Imports System.Windows.Forms
Imports FS.Plugins
Imports Xunit

''' <summary>
''' The command line FileSieve4.Launcher.exe starts FileSieve4.exe with (and copies to the
''' clipboard): built by its main window from the chosen profile, copy mode and checked sources.
''' </summary>
Public Class CommandLineTests

    ''' <summary>
    ''' Both public and non-public instance members, so the form's controls and methods can be
    ''' reached by reflection.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' The launcher's main form type is looked up by name in the launcher assembly and created with
    ''' nonPublic, so a constructor that isn't public can be used; each test gets a fresh form.
    ''' </summary>
    Private ReadOnly _main As Form = DirectCast(Activator.CreateInstance(GetType(FS.Launcher.Startup).Assembly.GetType("FS.Launcher.Forms.Main"), nonPublic:=True), Form)

    ''' <summary>
    ''' Reads the named control through the form's property of that name, cast to the type asked
    ''' for.
    ''' </summary>
    Private Function Control(Of T)(name As String) As T
        Return DirectCast(_main.GetType().GetProperty(name, Flags).GetValue(_main), T)
    End Function

    ''' <summary>
    ''' Adds a source as the window does and returns its row, so the test can uncheck it.
    ''' </summary>
    Private Function AddSource(path As String) As ListViewItem
        Return DirectCast(_main.GetType().GetMethod("AddSourceItem", Flags).Invoke(_main, {path}), ListViewItem)
    End Function

    ''' <summary>
    ''' Calls the form's own builder with the given profile, and returns exactly the text the
    ''' launcher uses.
    ''' </summary>
    Private Function Build(profile As Profile) As String
        Return DirectCast(_main.GetType().GetMethod("GetCommandlineParameters", Flags).Invoke(_main, {profile}), String)
    End Function

    <Fact>
    Public Sub CommandLine_NamesTheProfileCopyModeAndCheckedSources_AndStarts()
        Control(Of RadioButton)("radProperties_CopyMode_Move").Checked = True
        AddSource("/photos/a")
        AddSource("/photos/b b")
        ' An unchecked source must be left out of /sources=.
        AddSource("/photos/skipped").Checked = False

        Dim parameters As String = Build(New Profile("Photos By Year", Nothing))

        ' Sources are quoted one by one and joined with "|", and /start comes last.
        Assert.Equal("/profile=""Photos By Year"" /copymode=move /sources=""/photos/a""|""/photos/b b"" /start", parameters)
        ' FileSieve4.exe gets /sources= without the quotes and splits it on the same delimiters.
        Assert.Equal({"/photos/a", "/photos/b b"}, parameters.Split({" /sources="}, StringSplitOptions.None)(1).Replace(" /start", "").Replace("""", "").Split(Common.CommandLine.SourceDelimiters))
        _main.Dispose()
    End Sub

    <Fact>
    Public Sub CommandLine_WithoutAutoProcessing_OrModeOrSources_LeavesThoseOut()
        ' On a fresh form with no sources added and no copy mode chosen, a profile marked
        ' DoNotAutoProcessViaLauncher leaves only /profile.
        Dim parameters As String = Build(New Profile("Manual", Nothing) With {.DoNotAutoProcessViaLauncher = True})

        Assert.Equal("/profile=""Manual""", parameters)
        _main.Dispose()
    End Sub

End Class
