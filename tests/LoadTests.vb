''' <summary>
''' Loads the shared Sample lines, or a page served by PageServer, and checks the statistics tree,
''' the data tree, the chart and the status bar that result. Sample holds six http and https links
''' over three domains, one ftp link and one mail address, and the counts asserted below follow from
''' that. The URL tests answer the input box through Answers.
''' </summary>
Public Class LoadTests
    Inherits FormTest

    <Fact>
    Public Sub LoadFileFillsStatisticsAndDataTrees()
        LoadFile(Sample)
        Assert.Equal({"Total links : 6", "Total domains : 3", "URIs/protocols:8 / (12)", "Generic top-level domains : (2 / 20)",
                      "Country code top-level domains :  (1/" & New frmMain.LSTLDS().loadcctlds().Count & ")", "File extensions (2/41)"},
                     Main.tvStats.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Four http links (guide.pdf, index.html, blog and gamma.org) plus the two on beta.co.uk;
        ' eight URIs in all with the ftp link and the mail address.
        Assert.Equal({"ftp links : 1", "http links : 4", "https links : 2", "email links : 1"}, Node(Main.tvStats, "URIs").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal("jane@alpha.com", Node(Main.tvStats, "URIs", "email", "jane").Text)
        Assert.Equal({".com : 3", ".org : 1"}, Node(Main.tvStats, "Generic").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal(".uk : 2", Node(Main.tvStats, "Country", ".uk").Text)
        Assert.Equal({"HTML - (1) - Hypertext Markup Language page", "PDF - (1) - Portable Document Format"}, Node(Main.tvStats, "File").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' One root for each domain, with its link count in brackets.
        Assert.Equal({"http://www.alpha.com (3)", "https://beta.co.uk (2)", "http://gamma.org (1)"}, Main.tvData.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Once the load ends, the status bar shows its default text again.
        Assert.Equal(sDefaultStatus, CType(Field("pnlStatusBarPanel"), StatusBarPanel).Text)
    End Sub

    <Fact>
    Public Sub GraphHasOnePointForEachDomainWithMoreThanOneLink()
        LoadFile(Sample)
        Dim points = Main.chtStats.Series(0).Points
        Assert.Equal({"http://www.alpha.com", "https://beta.co.uk"}, points.Select(Function(p) p.AxisLabel))
        Assert.Equal({3.0, 2.0}, points.Select(Function(p) p.YValues(0)))
    End Sub

    <Fact>
    Public Sub LoadUrlDownloadsThePageAndCancelKeepsTheResults()
        ' The page names {url}one twice (in href and as text) and {url}two once, so two links are
        ' expected, and all of them share one host and port.
        Using server As New PageServer("<a href=""{url}one"">{url}one</a> {url}two")
            ' "OK|" types the server's address into the input box, then presses OK.
            Answers.Enqueue("OK|" & server.Url)
            Click(Main.btnLoadURL)
            Assert.Equal({"Total links : 2", "Total domains : 1"}, Main.tvStats.Nodes.Cast(Of TreeNode).Take(2).Select(Function(n) n.Text))
            ' The second input box is cancelled; both prompts are counted in Messages and the
            ' first load's trees stay.
            Answers.Enqueue("Cancel")
            Click(Main.btnLoadURL)
            Assert.Equal(2, Messages.Count)
            Assert.Equal("Total links : 2", Main.tvStats.Nodes(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub UrlOnTheCommandLineIsScannedAtStart()
        Using server As New PageServer("{url}a")
            ' A separate mono process is polled every 100 ms for up to 30 seconds, until the
            ' server sees a request or the program exits; it is then killed if it is still
            ' running.
            Using program As Process = Process.Start("mono", """" & Path.Combine(Application.StartupPath, "LinkStats.exe") & """ " & server.Url)
                For i As Integer = 1 To 300
                    If server.Requests > 0 OrElse program.HasExited Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                If Not program.HasExited Then program.Kill()
            End Using
            ' The address is fetched exactly once.
            Assert.Equal(1, server.Requests)
        End Using
    End Sub
End Class
