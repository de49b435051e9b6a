''' <summary>
''' Checks the filter boxes above the two trees: Enter highlights the matching nodes of both trees
''' in light blue, Escape empties both boxes and removes the highlights, and choosing a word from
''' one box's list copies it into the other and filters at once. Highlighted walks a tree depth
''' first and collects the texts of the light-blue nodes in tree order.
''' </summary>
Public Class SearchTests
    Inherits FormTest

    Private Function Highlighted(tv As TreeView) As List(Of String)
        Dim found As New List(Of String)
        ' The lambda calls itself through the walk variable, which already holds it by the time it
        ' runs.
        Dim walk As Action(Of TreeNodeCollection) = Sub(nodes)
                                                        For Each n As TreeNode In nodes
                                                            If n.BackColor = Drawing.Color.LightBlue Then found.Add(n.Text)
                                                            walk(n.Nodes)
                                                        Next
                                                    End Sub
        walk(tv.Nodes)
        Return found
    End Function

    <Fact>
    Public Sub EnterHighlightsMatchesInBothTreesAndEscClears()
        LoadFile(Sample)
        Main.cmbStatsFilter.Text = "beta"
        Run("txtFilter_KeyDown", Main.cmbStatsFilter, New KeyEventArgs(Keys.Enter))
        ' In the data tree the domain node and both of its links are highlighted.
        Assert.Equal({"https://beta.co.uk (2)", "https://beta.co.uk/news", "https://beta.co.uk/page"}, Highlighted(Main.tvData))
        Assert.Contains("https://beta.co.uk/news", Highlighted(Main.tvStats))
        ' Only branches holding a match are expanded.
        Assert.True(Node(Main.tvStats, "Total links").IsExpanded)
        Assert.False(Node(Main.tvStats, "Generic").IsExpanded)
        Run("txtFilter_KeyDown", Main.cmbStatsFilter, New KeyEventArgs(Keys.Escape))
        Assert.Equal("", Main.cmbStatsFilter.Text & Main.cmbDataFilter.Text)
        Assert.Empty(Highlighted(Main.tvData).Concat(Highlighted(Main.tvStats)))
    End Sub

    <Fact>
    Public Sub ChoosingAWordSetsBothBoxesAndFilters()
        LoadFile(Sample)
        ' "blog" must be in the list after loading, so the list holds words taken from the links.
        Main.cmbDataFilter.SelectedItem = "blog"
        Assert.Equal("blog", Main.cmbStatsFilter.Text)
        Assert.Equal("blog", Main.cmbDataFilter.Text)
        ' Choosing the word alone filters: the alpha domain and its blog link are highlighted.
        Assert.Equal({"http://www.alpha.com (3)", "http://www.alpha.com/blog"}, Highlighted(Main.tvData))
    End Sub
End Class
