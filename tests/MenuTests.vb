Public Class MenuTests
    Inherits FormTest

    ''' <summary>
    ''' A titled page whose body holds two links, the second on localhost so that Get IP has a known
    ''' answer.
    ''' </summary>
    Private Const Page As String = "<html><head><title>Links page</title></head><body>{url}a.html http://localhost/x</body></html>"

    ''' <summary>
    ''' The direct children's texts, each ending in vbNewLine: the form node data is copied, saved
    ''' and archived in.
    ''' </summary>
    Private Function Children(node As TreeNode) As String
        Return String.Concat(node.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & vbNewLine))
    End Function

    <Fact>
    Public Sub RightClickShowsTheItemsOfTheNodesKind()
        LoadFile(Sample)
        Dim url As TreeNode = Node(Main.tvStats, "Total links", "http://www.alpha.com/blog")
        ' A plain http link shows nine items.
        Assert.Equal({"&Preview URL (default system browser)", "Preview URL (built in browser)", "&Copy", "Get web page &title", "&Get IP",
                      "Get &source code", "Mine links from URL", "Download file", "Append URL to archive"}, RightClick(url))
        ' Every item, visible or not, carries the clicked link's text in its Tag.
        Assert.All(CType(Field("mnuRightClick"), ContextMenu).MenuItems.Cast(Of MenuItem), Sub(m) Assert.Equal(url.Text, m.Tag))
        ' A mail address shows only Copy and Email.
        Assert.Equal({"&Copy", "&Email selected address"}, RightClick(Node(Main.tvStats, "URIs", "email", "jane")))
        ' A link under a file type loses the title, source and mine-links items.
        Assert.Equal({"&Preview URL (default system browser)", "Preview URL (built in browser)", "&Copy", "&Get IP", "Download file",
                      "Append URL to archive"}, RightClick(Node(Main.tvStats, "File", "PDF", "http")))
        Dim title As TreeNode = Node(Main.tvStats, "Total domains")
        ' A node with children shows only the three node data items, and the data itself goes into
        ' mnuCopyNodeData's Tag.
        Assert.Equal({"Copy node data to clipboard.", "Save node data to text file.", "Append node data to archive."}, RightClick(title))
        Assert.Equal(Children(title), Field("mnuCopyNodeData").Tag)
    End Sub

    <Fact>
    Public Sub CopyItemsPutTheNodeAndItsDataOnTheClipboard()
        LoadFile(Sample)
        Choose(Node(Main.tvStats, "Total links", "http://www.alpha.com/blog"), "mnuCopy")
        Assert.Equal("http://www.alpha.com/blog", Clipboard.GetText())
        Dim title As TreeNode = Node(Main.tvStats, "Total domains")
        Choose(title, "mnuCopyNodeData")
        Assert.Equal(Children(title), Clipboard.GetText())
        ' Copying a link shows the link above the confirmation; copying node data shows only the
        ' confirmation.
        Assert.Equal({"http://www.alpha.com/blog" & vbNewLine & "Data copied to clipboard.", "Data copied to clipboard."}, Messages)
    End Sub

    <Fact>
    Public Sub GetTitleAndGetIpReportAndCopyTheirAnswer()
        Using server As New PageServer(Page)
            Main.scanURL(server.Url)
            ' Node matches by StartsWith, so server.Url finds the {url}a.html link.
            Choose(Node(Main.tvStats, "Total links", server.Url), "mnuGetTitle")
            ' The answer is also put on the clipboard as a URL line and a Title line.
            Assert.Equal("URL: " & server.Url & "a.html" & vbNewLine & "Title: Links page", Clipboard.GetText())
            Choose(Node(Main.tvStats, "Total links", "http://localhost/x"), "mnuGetIP")
            Assert.Equal("http://localhost/x" & vbNewLine & "127.0.0.1", Clipboard.GetText())
            Choose(Node(Main.tvStats, "Total links", server.Url), "mnuGetIP")
            Assert.Equal(server.Url & "a.html" & vbNewLine & "127.0.0.1", Clipboard.GetText())
            ' One message box for each of the three choices.
            Assert.Equal(3, Messages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub GetSourceFillsTheSourceTab()
        Using server As New PageServer(Page)
            Main.scanURL(server.Url)
            Choose(Node(Main.tvStats, "Total links", server.Url), "mnuGetSource")
            ' The tab gets the served page exactly, with {url} already replaced.
            Assert.Equal(Page.Replace("{url}", server.Url), Main.txtSourcePageSource.Text)
            Assert.Equal(server.Url & "a.html", Main.lblSourceURL.Text)
            Assert.Same(Main.tpSource, Main.tcTab.SelectedTab)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadAndSaveNodeDataWriteTheChosenFiles()
        Dim target As String = Path.Combine(Work, "saved.txt")
        Using server As New PageServer(Page)
            Main.scanURL(server.Url)
            File.Delete(target)
            Answers.Enqueue("Save|" & target)
            Choose(Node(Main.tvStats, "Total links", server.Url), "mnuDownloadURL")
            ' The downloaded page is written with a line feed after it.
            Assert.Equal(Page.Replace("{url}", server.Url) & vbLf, File.ReadAllText(target))
        End Using
        ' The tree keeps its nodes after the server is disposed, so node data can still be saved.
        File.Delete(target)
        Dim title As TreeNode = Node(Main.tvStats, "Total links")
        Answers.Enqueue("Save|" & target)
        Choose(title, "mnuExportNodeToTextFile")
        Assert.Equal(Children(title) & vbLf, File.ReadAllText(target))
    End Sub

    <Fact>
    Public Sub AppendItemsWriteTheArchiveAndEnableLoadArchive()
        LoadFile(Sample)
        Dim title As TreeNode = Node(Main.tvStats, "Total domains")
        ' The archive does not exist yet; writing node data creates it and enables Load archive.
        Choose(title, "mnuExportNodeToArchive")
        Assert.True(Main.btnLoadArchive.Enabled)
        Choose(Node(Main.tvStats, "Total links", "http://gamma.org/"), "mnuAddToArchive")
        ' The node data comes first and the single link is appended after it, each line ending in
        ' vbNewLine.
        Assert.Equal(Children(title) & "http://gamma.org/" & vbNewLine, File.ReadAllText(Archive))
    End Sub

    <Fact>
    Public Sub MineLinksFromUrlLoadsThePageInThisWindow()
        Using server As New PageServer("{url}one {url}two")
            ' The file holds one link to the server; mining it fetches the page's two links and
            ' they replace the loaded one in this window.
            LoadFile(server.Url & "page")
            Choose(Node(Main.tvStats, "Total links", server.Url), "mnuGetLinksFromURL")
            Assert.Equal("Total links : 2", Main.tvStats.Nodes(0).Text)
        End Using
    End Sub
End Class
