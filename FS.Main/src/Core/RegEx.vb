Imports System.Text.RegularExpressions
Imports FW.ExtensionMethods
Imports FW.AppFramework.Logging

Namespace Core

    ''' <summary>
    ''' The regular expression examples offered in the editors' example menus, and the source
    ''' item regex benchmark.
    ''' </summary>
    <Xml.Serialization.XmlType("FS.Main.Core.RegEx")>
    Friend Class RegEx

        ''' <summary>
        ''' Iterations of the benchmark (the Source Item Editor's message names the same number).
        ''' </summary>
        Private Const BENCHMARK_ITERATIONS As Integer = 2000000

        ''' <summary>
        ''' Starts as an empty list and is replaced as a whole by LoadExamples, which never leaves
        ''' it Nothing, so AddExamples can always loop over it.
        ''' </summary>
        Private Shared _examples As New List(Of FS.Plugins.RegexItem)

        ''' <summary>
        ''' Returns the live list, not a copy, so changes made through it show up in the next
        ''' AddExamples call.
        ''' </summary>
        Friend Shared ReadOnly Property Examples() As List(Of FS.Plugins.RegexItem)
            Get
                Return _examples
            End Get
        End Property

        ''' <summary>
        ''' Loads the examples from RegEx.Examples.jso, or else from the regex items that
        ''' Matches.CreateDefaultItems writes.
        ''' </summary>
        Friend Shared Sub LoadExamples()
            ' The Exists call returns a tuple whose Item1 is the yes/no answer; when the examples
            ' file is absent, the "RegexItems" file is read as the same list type instead.
            Dim examplesFile As String = Startup.App.Locations.File.Custom("AppData-RegExExamples")
            If Not FW.IO.File.Exists(examplesFile).Item1 Then examplesFile = Startup.App.Locations.File.Custom("RegexItems")

            Dim loaded As List(Of FS.Plugins.RegexItem) = Nothing
            Try
                ' Any failure to read or parse is only logged and leaves loaded as Nothing.
                loaded = FW.IO.File.Serializer.LoadJson(Of List(Of FS.Plugins.RegexItem))(examplesFile, FW.IO.File.Serializer.SerializerOptions.None)
            Catch ex As Exception
                Startup.App.Logging.Add($"Couldn't load the regex examples: {ex.Message}", LogLevel.Information, "RegEx.LoadExamples")
            End Try
            ' A failed or empty load gives an empty list, so the example menus are left empty
            ' instead of throwing.
            _examples = If(loaded, New List(Of FS.Plugins.RegexItem))
        End Sub

        ''' <summary>
        ''' Fills the menu with the examples; choosing one puts its expression in textBox.
        ''' </summary>
        Friend Shared Sub AddExamples(menu As ContextMenuStrip, textBox As Control)
            ' Clearing first means that filling the same menu again neither duplicates items nor
            ' stacks handlers.
            RemoveExamples(menu)
            For Each example As FS.Plugins.RegexItem In _examples
                ' The Tag pairs the target control with the expression, so one shared
                ' Example_Click handler serves every item of every menu.
                Dim item As New ToolStripMenuItem(example.Name) With {
                    .ToolTipText = example.Expression,
                    .Tag = New Tuple(Of Control, String)(textBox, example.Expression)
                }
                AddHandler item.Click, AddressOf Example_Click
                menu.Items.Add(item)
            Next
        End Sub

        Friend Shared Sub RemoveExamples(menu As ContextMenuStrip)
            ' Every item of the menu is removed and disposed, walking from the end so RemoveAt
            ' doesn't shift the items still to be visited.
            For i As Integer = menu.Items.Count - 1 To 0 Step -1
                Dim item As ToolStripItem = menu.Items(i)
                ' For an item that never got this handler, RemoveHandler does nothing.
                RemoveHandler item.Click, AddressOf Example_Click
                menu.Items.RemoveAt(i)
                item.Dispose()
            Next
        End Sub

        Private Shared Sub Example_Click(sender As Object, e As EventArgs)
            ' Items whose Tag isn't this tuple give Nothing here and are ignored.
            Dim target As Tuple(Of Control, String) = TryCast(DirectCast(sender, ToolStripItem).Tag, Tuple(Of Control, String))
            ' The target control may have been closed and disposed since the menu was filled.
            If target Is Nothing OrElse target.Item1 Is Nothing OrElse target.Item1.IsDisposed Then Exit Sub
            target.Item1.Text = target.Item2
            target.Item1.Focus()
        End Sub

        ''' <summary>
        ''' Times BENCHMARK_ITERATIONS matches of the source item's search pattern and enabled
        ''' patterns (with its regex options) against sample file names. TimeSpan.MinValue when a
        ''' pattern doesn't compile.
        ''' </summary>
        Friend Shared Function Benchmark(sourceItem As FS.Plugins.SourceItem) As TimeSpan
            ' The same MinValue signals "not run" for a missing source item and for a pattern that
            ' doesn't compile.
            If sourceItem Is Nothing Then Return TimeSpan.MinValue

            Dim regexes As New List(Of System.Text.RegularExpressions.Regex)
            Try
                ' An empty search pattern is timed as ".*", so at least one regex is always
                ' measured. The Regex constructor throws ArgumentException for an invalid pattern
                ' or options, which the Catch below handles.
                regexes.Add(New System.Text.RegularExpressions.Regex(If(sourceItem.SearchPatternFileItems.IsEmpty(True), ".*", sourceItem.SearchPatternFileItems), sourceItem.RegExOptions))
                For Each rp As FS.Plugins.RegexPattern In sourceItem.RegexPatterns
                    ' Disabled patterns aren't timed.
                    If Not rp.IsEnabled Then Continue For
                    regexes.Add(New System.Text.RegularExpressions.Regex(rp.Pattern, sourceItem.RegExOptions))
                Next
            Catch ex As ArgumentException
                Startup.App.Logging.Add($"Regex benchmark not run: {ex.Message}", LogLevel.Warning, "RegEx.Benchmark")
                Return TimeSpan.MinValue
            End Try

            Dim samples As String() = {"C:\Users\Public\Documents\Report 2021.docx", "C:\Users\Public\Pictures\Holiday\IMG_0042.JPG",
                                       "C:\Users\Public\Models\teapot.3ds", "C:\Users\Public\Music\Track 07.flac"}
            ' The stopwatch starts only after every regex has been built, so construction time
            ' isn't counted.
            Dim watch As Stopwatch = Stopwatch.StartNew()
            ' Each iteration runs every regex once. With a search pattern and two enabled
            ' patterns, that makes 3 × 2,000,000 = 6,000,000 IsMatch calls.
            For i As Integer = 0 To BENCHMARK_ITERATIONS - 1
                ' The samples are cycled: i = 5 gives 5 Mod 4 = 1, the second sample.
                Dim input As String = samples(i Mod samples.Length)
                For Each r As System.Text.RegularExpressions.Regex In regexes
                    ' The result is discarded; only the time matters.
                    r.IsMatch(input)
                Next
            Next
            watch.Stop()
            Return watch.Elapsed
        End Function

    End Class

End Namespace
