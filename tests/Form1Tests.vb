''' <summary>
''' Each test starts Form1 as the program does, from a feed.txt in a fresh working folder that lists
''' RSS files the test writes, and presses the buttons in the taskbar stand-in's window.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' A random name under the temp folder gives each test instance its own working folder, so the
    ''' relative files it writes (feed.txt, the feeds, opened.txt) never collide with another test's
    ''' files.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' This is captured before the constructor changes the process-wide current directory, so
    ''' Dispose can put it back for later tests.
    ''' </summary>
    Private ReadOnly startFolder As String = Environment.CurrentDirectory
    Private form As Synth.Form1

    Public Sub New()
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed and the directory restored before the recursive delete, because
        ' Windows will not remove a folder that is still the current directory.
        If form IsNot Nothing Then form.Close()
        Environment.CurrentDirectory = startFolder
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>Writes an RSS 2.0 file whose items have the given inner XML.</summary>
    Private Shared Sub WriteFeed(ByVal name As String, ByVal ParamArray items() As String)
        ' The items are joined unescaped, so each must be a well-formed fragment: ("a.xml",
        ' "<title>A</title>", "<title>B</title>") gives
        ' <item><title>A</title></item><item><title>B</title></item>.
        File.WriteAllText(name, "<rss version=""2.0""><channel><title>" & name & "</title><item>" &
                          String.Join("</item><item>", items) & "</item></channel></rss>")
    End Sub

    Private Sub Start(ByVal ParamArray feeds() As String)
        ' Each feed name becomes one line of feed.txt.
        File.WriteAllLines("feed.txt", feeds)
        form = New Synth.Form1()
        form.Show()
        Application.DoEvents()
    End Sub

    Private Sub Press(ByVal tooltip As String)
        ' The buttons are found by position: the first owned form, then its first control, which
        ' is the row panel, then that row's buttons. A tooltip that matches no button clicks
        ' nothing.
        For Each face As Button In form.OwnedForms(0).Controls(0).Controls
            If face.Text = tooltip Then face.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub LoadingShowsTheFirstItemWrappedAndCutBeforeItsDiv()
        WriteFeed("a.xml", "<title>First</title><description>" & New String("a"c, 42) &
                  "bcd&lt;div class=""share""&gt;Share&lt;/div&gt;</description>", "<title>Second</title>")
        Start("a.xml")

        Assert.Equal("First", form.TitleLabel.Text)
        ' After 42 a's the expected text breaks the line, and the escaped div and everything after
        ' it are dropped.
        Assert.Equal(New String("a"c, 42) & vbCrLf & "bcd", form.ThemedLabel2.Text)
    End Sub

    <Fact>
    Public Sub PagingRunsOverAllFeedsAndClampsAtBothEnds()
        WriteFeed("a.xml", "<title>A1</title>", "<title>A2</title>")
        WriteFeed("b.xml", "<title>B1</title>")
        Start("a.xml", "b.xml")

        ' The three presses go A1 to A2 to B1, and the third stays on B1.
        Press("Next")
        Press("Next")
        Press("Next")
        Assert.Equal("B1", form.TitleLabel.Text)
        Press("Previous")
        Assert.Equal("A2", form.TitleLabel.Text)
        Press("First")
        Press("Previous")
        Assert.Equal("A1", form.TitleLabel.Text)
        Press("Last")
        Assert.Equal("B1", form.TitleLabel.Text)
    End Sub

    <Fact>
    Public Sub RefreshShowsTheChangedFeedFromItsFirstItemOrNothingWhenItIsEmpty()
        WriteFeed("a.xml", "<title>A1</title>", "<title>A2</title>")
        Start("a.xml")
        Press("Next")

        WriteFeed("a.xml", "<title>C1</title>", "<title>C2</title>")
        Press("Refresh")
        Assert.Equal("C1", form.TitleLabel.Text)

        ' With an empty feed list there are no items, and every button pressed afterwards must
        ' leave both labels empty.
        File.WriteAllText("feed.txt", "")
        Press("Refresh")
        Assert.Equal("", form.TitleLabel.Text)
        For Each button In {"Last", "Next", "Previous", "First", "View more..."}
            Press(button)
        Next
        Assert.Equal("", form.ThemedLabel2.Text)
    End Sub

    <Fact>
    Public Sub ViewMoreOpensOnlyHttpLinks()
        Dim stubs = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs"))
        ' The stubs folder is prepended so that lookup by name finds programs there first.
        Environment.SetEnvironmentVariable("PATH", stubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        WriteFeed("a.xml", "<title>Mail</title><link>mailto:someone@example.org</link>",
                  "<title>Page</title><link>http://example.org/page</link>")
        Start("a.xml")

        Press("View more...")
        Press("Next")
        Press("View more...")
        Dim waited = Stopwatch.StartNew()
        ' This polls for up to ten seconds. The extra half second lets any further line be
        ' written, so the single expected line also shows that the mailto link was not opened.
        While Not File.Exists("opened.txt") AndAlso waited.Elapsed.TotalSeconds < 10
            Threading.Thread.Sleep(100)
        End While
        Threading.Thread.Sleep(500)
        Assert.Equal({"http://example.org/page"}, File.ReadAllLines("opened.txt"))
    End Sub

    <Fact>
    Public Sub AnItemWithoutADescriptionShowsNoText()
        WriteFeed("a.xml", "<title>Only a title</title>")
        Start("a.xml")

        Assert.Equal("Only a title", form.TitleLabel.Text)
        Assert.Equal("", form.ThemedLabel2.Text)
    End Sub

End Class
