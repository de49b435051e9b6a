''' <summary>
''' Checks the source tab's word-wrap, copy and save controls, the button that rewrites
''' extensions.txt without duplicates, and the options that change the saved settings. The tests
''' that change extensions.txt or the settings put them back in Finally blocks, so later tests see
''' them unchanged.
''' </summary>
Public Class SourceAndAboutTests
    Inherits FormTest

    <Fact>
    Public Sub SourceTabWrapsCopiesAndSaves()
        Main.txtSourcePageSource.Text = "<html>page</html>"
        Main.chkSourceEnableWordWrap.Checked = False
        Assert.False(Main.txtSourcePageSource.WordWrap)
        Main.chkSourceEnableWordWrap.Checked = True
        Assert.True(Main.txtSourcePageSource.WordWrap)
        Click(Main.btnSourceCopyToClipboard)
        Assert.Equal("<html>page</html>", Clipboard.GetText())
        Dim target As String = Path.Combine(Work, "source.txt")
        File.Delete(target)
        Answers.Enqueue("Save|" & target)
        Click(Main.btnSourceSaveToFile)
        ' The saved source ends with an extra line feed.
        Assert.Equal("<html>page</html>" & vbLf, File.ReadAllText(target))
    End Sub

    <Fact>
    Public Sub ClearDuplicatesRewritesTheExtensionsFile()
        ' The program's own extension list beside the executable, restored after the test.
        Dim extensions As String = Path.Combine(Application.StartupPath, "extensions.txt")
        Dim original As String = File.ReadAllText(extensions)
        Try
            ' "pdf" and "PDF" are duplicates, and the blank line must not count as an extension.
            File.WriteAllLines(extensions, {"zip - ZIP archive", "pdf - Portable Document Format", "", "PDF - second pdf line", "gif - GIF image"})
            Click(Main.btnOptionsClearDuplicateExtensions)
            ' The result is sorted with one line for each extension; the first pdf line is the one
            ' kept.
            Assert.Equal({"gif - GIF image", "pdf - Portable Document Format", "zip - ZIP archive"}, File.ReadAllLines(extensions).Where(Function(l) l <> ""))
            ' The About text reports the new count.
            Assert.Contains("Supported file extensions: (3)", Main.txtAboutText.Text)
        Finally
            File.WriteAllText(extensions, original)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsChangeTheSettingsAtOnceAndApplyKeepsThem()
        Dim settings As LinkStats.My.MySettings = LinkStats.My.MySettings.Default
        Try
            Main.chkOptionSaveAllLinks.Checked = True
            Main.chkOptionSpawnNewInstance.Checked = True
            ' Ticking a box changes the setting at once, before anything is saved.
            Assert.True(settings.SAVEALL AndAlso settings.NEWINSTANCE)
            Answers.Enqueue("OK")
            Click(Main.btnOptionsSave)
            settings.SAVEALL = False
            settings.NEWINSTANCE = False
            ' Reload discards the two False values set above, so True proves Save wrote them.
            settings.Reload()
            Assert.True(settings.SAVEALL AndAlso settings.NEWINSTANCE)
            Assert.Equal({"Settings saved."}, Messages)
        Finally
            ' Both options are set back and saved so that other tests start with them off.
            settings.SAVEALL = False
            settings.NEWINSTANCE = False
            settings.Save()
        End Try
    End Sub
End Class
