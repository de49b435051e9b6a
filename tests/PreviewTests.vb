''' <summary>
''' Checks which target each way of opening a node hands to the system: the menu items, a
''' double-click and the auto-preview click. Opened puts a recording xdg-open first on PATH and
''' returns the argument it was run with, so each test reads what would have been opened without
''' opening anything.
''' </summary>
Public Class PreviewTests
    Inherits FormTest

    Private Function Preview(node As TreeNode, item As String) As String
        Return Opened(Sub() Choose(node, item))
    End Function

    <Fact>
    Public Sub SystemBrowserAndMailProgramGetTheNodesTarget()
        LoadFile(Sample)
        Assert.Equal("http://www.alpha.com/blog", Preview(Node(Main.tvStats, "Total links", "http://www.alpha.com/blog"), "mnuPreviewBrowserSystemDefault"))
        ' The ftp link is opened unchanged, like an http one.
        Assert.Equal("ftp://files.alpha.com/readme.txt", Preview(Node(Main.tvStats, "URIs", "ftp", "ftp"), "mnuPreviewBrowserSystemDefault"))
        ' A mail address is opened as a mailto: URI.
        Assert.Equal("mailto:jane@alpha.com", Preview(Node(Main.tvStats, "URIs", "email", "jane"), "mnuEmail"))
    End Sub

    <Fact>
    Public Sub DoubleClickOpensLinksAndAddresses()
        LoadFile(Sample)
        ' The double-click handler is called directly with a left button and two clicks.
        Dim doubleClick = Function(node As TreeNode) Opened(Sub() Run("tv_NodeMouseDoubleClick", node.TreeView, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0)))
        Assert.Equal("https://beta.co.uk/news", doubleClick(Node(Main.tvData, "https://beta.co.uk", "https://beta.co.uk/news")))
        Assert.Equal("mailto:jane@alpha.com", doubleClick(Node(Main.tvStats, "URIs", "email", "jane")))
    End Sub

    <Fact>
    Public Sub BuiltInPreviewShowsTheBrowserTab()
        LoadFile(Sample)
        ' The built-in preview opens nothing outside; it only selects the browser tab.
        Choose(Node(Main.tvStats, "Total links", "http://www.alpha.com/blog"), "mnuPreviewBrowserInApp")
        Assert.Same(Main.tpBrowser, Main.tcTab.SelectedTab)
    End Sub

    <Fact>
    Public Sub AutoPreviewShowsAClickedNodeInTheBrowserTab()
        LoadFile(Sample)
        Main.cbPreviewUrl.Checked = True
        Dim news As TreeNode = Node(Main.tvData, "https://beta.co.uk", "https://beta.co.uk/news")
        ShowPage(Main.tvData)
        news.EnsureVisible()
        ' The click is sent to tv_MouseClick with tvData as the active control, at a point two
        ' pixels inside the node's bounds.
        Main.ActiveControl = Main.tvData
        Run("tv_MouseClick", Main.tvData, New MouseEventArgs(MouseButtons.Left, 1, news.Bounds.X + 2, news.Bounds.Y + 2, 0))
        Assert.Same(Main.tpBrowser, Main.tcTab.SelectedTab)
    End Sub
End Class
