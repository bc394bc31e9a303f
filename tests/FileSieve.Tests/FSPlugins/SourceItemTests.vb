Imports FS.Plugins
Imports Xunit

''' <summary>
''' A source item's regular expression rules: the patterns that include (Allow) or ignore files,
''' as processing gets them ready and the program lists them.
''' </summary>
Public Class SourceItemTests

    ''' <summary>
    ''' Builds a source with three patterns used by the tests below: an enabled Allow pattern for
    ''' .jpg/.jpeg, an enabled Ignore pattern for /thumbs/, and a disabled Ignore pattern for .tmp.
    ''' InitializePatterns compiles the regex of each enabled pattern, ignoring case, and returns
    ''' those that fail. GetPatternsAsString and ContainsRegexPattern read the same list, and
    ''' Duplicate copies it into new objects.
    ''' </summary>
    Private Shared Function Source() As SourceItem
        Dim item As New SourceItem("/photos")
        item.RegexPatterns.Add(New RegexPattern(RegexPattern.RegexPatternTypes.Allow, "\.jpe?g$"))
        item.RegexPatterns.Add(New RegexPattern(RegexPattern.RegexPatternTypes.Ignore, "/thumbs/"))
        ' The disabled pattern is what shows that disabled entries get no regex and are left out
        ' of listings.
        item.RegexPatterns.Add(New RegexPattern(RegexPattern.RegexPatternTypes.Ignore, "\.tmp$") With {.IsEnabled = False})
        Return item
    End Function

    <Fact>
    Public Sub InitializePatterns_MakesTheRegexOfEachEnabledPattern_CaseInsensitive()
        Dim item As SourceItem = Source()

        ' An empty result means no pattern failed to compile.
        Assert.Empty(item.InitializePatterns())

        Dim include As RegexPattern = item.RegexPatterns(0)
        Dim ignore As RegexPattern = item.RegexPatterns(1)
        ' The upper-case "JPG" matches the lower-case pattern only because the regex ignores case.
        Assert.True(include.PatternRegex.IsMatch("/photos/Holiday/IMG_1.JPG"))
        Assert.False(include.PatternRegex.IsMatch("/photos/Holiday/notes.txt"))
        Assert.True(ignore.PatternRegex.IsMatch("/photos/thumbs/IMG_1.jpg"))
        ' A disabled pattern gets no regex, so processing passes over it.
        Assert.Null(item.RegexPatterns(2).PatternRegex)
        Assert.Equal(RegexPattern.RegexPatternStatues.None, item.RegexPatterns(2).Status)
    End Sub

    <Fact>
    Public Sub InitializePatterns_ReturnsTheInvalidPatterns()
        Dim item As SourceItem = Source()
        ' The unclosed group and bracket make this pattern invalid.
        item.RegexPatterns.Add(New RegexPattern(RegexPattern.RegexPatternTypes.Allow, "([a-z"))

        Dim discarded As List(Of RegexPattern) = item.InitializePatterns()

        ' The returned list holds the pattern object from the source itself, so its status and
        ' error can be shown against the entry.
        Assert.Same(item.RegexPatterns(3), discarded.Single())
        Assert.Equal(RegexPattern.RegexPatternStatues.Error, discarded.Single().Status)
        Assert.Null(discarded.Single().PatternRegex)
        Assert.NotEmpty(discarded.Single().LastInitializeRegExError)
    End Sub

    <Fact>
    Public Sub GetPatternsAsString_ListsTheEnabledPatternsOfAType()
        Dim item As SourceItem = Source()

        Assert.Equal("\.jpe?g$", item.GetPatternsAsString(RegexPattern.RegexPatternTypes.Allow))
        Assert.Equal("/thumbs/", item.GetPatternsAsString(RegexPattern.RegexPatternTypes.Ignore))
        ' All joins the enabled patterns of both types with ", " in list order; the disabled .tmp
        ' pattern is left out.
        Assert.Equal("\.jpe?g$, /thumbs/", item.GetPatternsAsString(RegexPattern.RegexPatternTypes.All))
        ' The pattern text is compared without regard to case, so "\.JPE?G$" is found.
        Assert.True(item.ContainsRegexPattern("\.JPE?G$"))
        Assert.False(item.ContainsRegexPattern("\.png$"))
    End Sub

    <Fact>
    Public Sub Duplicate_CopiesThePatternsAsNewObjects()
        Dim item As SourceItem = Source()

        Dim copy As SourceItem = item.Duplicate()

        Assert.Equal(item.RegexPatterns.Select(Function(p) (p.PatternType, p.Pattern, p.IsEnabled)), copy.RegexPatterns.Select(Function(p) (p.PatternType, p.Pattern, p.IsEnabled)))
        ' Equal contents but different objects: changing the copy's patterns leaves the original
        ' alone.
        Assert.NotSame(item.RegexPatterns(0), copy.RegexPatterns(0))
        Assert.Equal(("/photos", "photos"), (copy.Path, copy.Name))
    End Sub

End Class
