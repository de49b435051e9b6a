Imports LinkStats.frmMain

''' <summary>The rules beneath the jobs: mFunctions and the LS* classes.</summary>
Public Class RuleTests
    Inherits FormTest

    <Fact>
    Public Sub ExtractorsFindLinksAddressesAndSchemes()
        ' Query strings and trailing slashes stay part of the link, in the order found.
        Assert.Equal({"http://a.com/x?y=1", "https://b.org/"}, getLinks("go http://a.com/x?y=1 or https://b.org/ now"))
        ' "bad@host" has no dot after the @ and is not taken.
        Assert.Equal({"me@a.com", "x.y@b.co.uk"}, getEmails("me@a.com, x.y@b.co.uk; bad@host"))
        ' Only links of the named scheme are returned.
        Assert.Equal({"ftp://f.net/a"}, getURIs("http://h.com ftp://f.net/a", "ftp"))
        ' No match gives an empty list, not Nothing.
        Assert.Empty(getLinks("no links here"))
        ' A pattern that does not parse gives Nothing instead of an exception.
        Assert.Null(getMatches("x", "("))
    End Sub

    <Fact>
    Public Sub DomainsAreSchemeHostAndPort()
        ' The domain keeps scheme, host and port and drops the path; text with no link gives "".
        Assert.Equal("https://a.b.com:8080", getDomain("https://a.b.com:8080/x"))
        Assert.Equal("", getDomain("no url"))
        Assert.Equal(1, CountDomainNameType(".com", New List(Of String) From {"http://a.com/x", "http://a.com:81/", "http://b.org"}))
        Assert.Equal(2, CountStartsWith("HTTP://", New List(Of String) From {"http://a", " Http://b", "ftp://c"}))
    End Sub

    <Fact>
    Public Sub FileHelpersSkipBlankLinesAndReportFailures()
        Dim list As String = Path.Combine(Work, "list.txt")
        File.WriteAllLines(list, {" a ", "", "   ", "b"})
        ' Empty and all-space lines are dropped, but kept lines keep their spaces.
        Assert.Equal({" a ", "b"}, textFileToList(list))
        ' A folder that does not exist gives False and one error box whose first line names the
        ' method.
        Assert.False(saveStringToFile("x", Path.Combine(Work, "missing", "x.txt")))
        Assert.Equal("Error in saveStringToFile.", Messages.Single().Split(vbCr)(0))
        Assert.Equal("a_b", validateFilename("a/b"))
        File.Delete(list)
        Answers.Enqueue("Save|" & list)
        ' The save dialog is answered with the list's path; the text is written followed by a line
        ' feed.
        Assert.True(saveStringToFileShowSaveDialog("c", "list"))
        Assert.Equal("c" & vbLf, File.ReadAllText(list))
    End Sub

    <Fact>
    Public Sub WebHelpersReadTitlesAndRejectEmptyPages()
        Using server As New PageServer("<html><TITLE> A page </TITLE></html>")
            ' The title tag is found in upper case too, and its inner spaces are kept.
            Assert.Equal(" A page ", getWebPageTitle(server.Url))
        End Using
        Using server As New PageServer("<html>no title</html>")
            Assert.Equal("", getWebPageTitle(server.Url))
        End Using
        Dim target As String = Path.Combine(Work, "empty.txt")
        File.Delete(target)
        Using server As New PageServer("")
            ' An empty body gives False and leaves no file behind.
            Assert.False(downloadFileToFilePath(server.Url, target))
        End Using
        Assert.False(File.Exists(target))
        ' A request that fails gives an empty string rather than an exception.
        Assert.Equal("", getWebPage("http://127.0.0.1:1/"))
    End Sub

    <Fact>
    Public Sub ExecFileStartsAnExistingProgramItself()
        Dim script As String = Path.Combine(Work, "started.sh")
        WriteRecorder(script)
        ' The script is started itself with the link as its first argument.
        execFile(script, "http://a.example/")
        Assert.Equal("http://a.example/", Recorded(script))
    End Sub

    <Fact>
    Public Sub ListLoadersDeduplicateByTheirOwnRules()
        Dim links As String = Path.Combine(Work, "rules.txt")
        File.WriteAllLines(links, {"http://a.com/x http://a.com/X me@a.com", "http://a.com/x FTP://f.com/1 ftp://f.com/1 me@a.com"})
        ' LSLinks drops the repeated link but keeps one differing only in case, and takes no mail
        ' addresses.
        Assert.Equal({"http://a.com/x", "http://a.com/X"}, New LSLinks().load(links))
        ' LSEmails keeps the repeated address.
        Assert.Equal({"me@a.com", "me@a.com"}, New LSEmails().load(links))
        ' The two ftp links differ only in case and are counted once.
        Assert.Equal(1, New LSURIS().extract(links).Where(Function(u) u.ToLower.StartsWith("ftp")).Count)
        Dim extensions As New LSExtensions()
        Dim loaded As List(Of String) = extensions.load(False)
        ' No two loaded lines share the lower-cased extension before "-".
        Assert.Equal(loaded.Select(Function(l) l.Split("-"c)(0).Trim.ToLower).Distinct().Count(), loaded.Count)
        ' load(False) returns the list already loaded; load(True) builds a new one.
        Assert.Same(loaded, extensions.load(False))
        Assert.NotSame(loaded, extensions.load(True))
    End Sub

    <Fact>
    Public Sub ExtensionsEndTheLastSegmentOfAPath()
        Dim node As New TreeNode
        ' The extension must end the path: the query string, the host-only link and ".htm" are
        ' rejected, while "Q.HTML" matches regardless of case, giving 2.
        Dim count As Integer = Main.populateByExtension(".html", node, New List(Of String) From {"http://a.com/p.html", "http://a.com/p.html?x=1", "http://p.html", "http://a.com/p.htm", "http://a.com/Q.HTML"})
        Assert.Equal(2, count)
        Assert.Equal({"http://a.com/p.html", "http://a.com/Q.HTML"}, node.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.True(node.Nodes.Cast(Of TreeNode).All(Function(n) n.Tag = "EXTENSION"))
    End Sub

    <Fact>
    Public Sub FilterIsCaseSensitiveAndMarksParents()
        Dim root As New TreeNode("root")
        root.Nodes.Add("http://A.com")
        root.Nodes.Add("http://b.com").Nodes.Add("http://b.com/a.com")
        ' With "a.com" only the grandchild matches; it is coloured, yet the call returns False.
        Assert.False(Main.filterAllNodes("a.com", root))
        Assert.Equal(Drawing.Color.LightBlue, root.Nodes(1).Nodes(0).BackColor)
        ' "A.com" matches a direct child, the call returns True and the root is coloured too.
        Assert.True(Main.filterAllNodes("A.com", root))
        Assert.Equal(Drawing.Color.LightBlue, root.BackColor)
    End Sub
End Class
