''' <summary>
''' Checks the main form's start-up state (tab order, status-bar version, icon, filter lists, and
''' About text built from data files next to the executable) and the splash screen's title, version
''' and background image, reading expected lists from those same files where it can.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub MainFormShowsTabsVersionAndDataFiles()
        Assert.Equal({"Data", "Statistics", "Graph", "Browser", "Source", "About"}, Main.tcTab.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        ' The runner's own arguments reach frmMain_Load as a command line, so a load may have run.
        Assert.Matches("^Version.*1\.0\.0", CType(Field("pnlStatusBarPanel"), StatusBarPanel).Text)
        Assert.NotNull(Main.Icon)
        ' Sorted ordinally, so both combos must hold the file's lines in exactly that order.
        Dim words As List(Of String) = File.ReadAllLines(Path.Combine(Application.StartupPath, "specialwords.txt")).OrderBy(Function(w) w, StringComparer.Ordinal).ToList()
        Assert.Equal(words, Main.cmbDataFilter.Items.Cast(Of String))
        Assert.Equal(words, Main.cmbStatsFilter.Items.Cast(Of String))
        Dim about As String = Main.txtAboutText.Text
        Assert.Contains("TLDS: (20)" & vbNewLine & ".aero, .asia,", about)
        ' The country-code count comes from a fresh LSTLDS instead of a fixed number.
        Assert.Contains("CCTLDS: (" & New frmMain.LSTLDS().loadcctlds().Count & ")" & vbNewLine & ".ac, .ad,", about)
        Dim uris As List(Of String) = File.ReadAllLines(Path.Combine(Application.StartupPath, "uris.txt")).ToList()
        ' Sorted with the default string comparer, unlike the ordinal sort above; the trailing ",
        ' " expects a separator after the last uri too.
        uris.Sort()
        Assert.Contains("Supported uris: (" & uris.Count & ")" & vbNewLine & String.Join(", ", uris) & ", ", about)
        Assert.Contains("Supported file extensions: (41)" & vbNewLine & "7z  -  7Zip compressed archive, asp  -  Active Server Page,", about)
    End Sub

    <Fact>
    Public Sub SplashShowsTitleVersionAndBackground()
        Using splash As New frmSplash
            splash.Show()
            Assert.Equal("LinkStats", splash.ApplicationTitle.Text)
            ' The splash shows "1.00", a different format from the status bar's "1.0.0" pattern.
            Assert.Equal("Version 1.00", splash.Version.Text)
            Assert.NotNull(splash.MainLayoutPanel.BackgroundImage)
        End Using
    End Sub
End Class
