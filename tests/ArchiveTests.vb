''' <summary>
''' Checks the archive file kept beside the program: saving each loaded link into it, loading it
''' back, clearing it after a confirmation box and exporting it through a save dialog. The FormTest
''' constructor deletes the archive, so each test starts without one.
''' </summary>
Public Class ArchiveTests
    Inherits FormTest

    <Fact>
    Public Sub AutoSaveAppendsLoadedLinksButNotTheArchiveItself()
        Main.chkOptionSaveAllLinks.Checked = True
        LoadFile(Sample)
        Dim saved As String = File.ReadAllText(Archive)
        ' Six lines, one for each link counted under "Total links : 6".
        Assert.Equal(6, saved.Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries).Length)
        Assert.True(Main.btnLoadArchive.Enabled)
        Click(Main.btnLoadArchive)
        Assert.Equal("Total links : 6", Main.tvStats.Nodes(0).Text)
        ' Loading the archive must not append its links to the archive again.
        Assert.Equal(saved, File.ReadAllText(Archive))
    End Sub

    <Fact>
    Public Sub ClearArchiveAsksFirst()
        File.WriteAllText(Archive, "http://a.example/" & vbNewLine)
        ' The confirmation is answered Cancel, so the text and the disabled Load archive button
        ' must both stay as they were.
        Answers.Enqueue("Cancel")
        Click(Main.btnClearArchive)
        Assert.Equal("http://a.example/" & vbNewLine, File.ReadAllText(Archive))
        Assert.False(Main.btnLoadArchive.Enabled)
        Answers.Enqueue("OK")
        Click(Main.btnClearArchive)
        Assert.Equal("", File.ReadAllText(Archive).Trim())
        Assert.True(Main.btnLoadArchive.Enabled)
        ' Both clicks asked the same question, read from each message box by the dialog timer.
        Assert.Equal({"Clear archive?", "Clear archive?"}, Messages)
    End Sub

    <Fact>
    Public Sub ExportArchiveWritesTheChosenFile()
        File.WriteAllLines(Archive, {"http://a.example/", "", "http://b.example/"})
        Dim target As String = Path.Combine(Work, "export.txt")
        File.Delete(target)
        Answers.Enqueue("Save|" & target)
        Click(Main.btnExportArchive)
        ' The blank line is dropped, and the saved text ends with an extra line feed after the
        ' last link's vbNewLine.
        Assert.Equal("http://a.example/" & vbNewLine & "http://b.example/" & vbNewLine & vbLf, File.ReadAllText(target))
    End Sub
End Class
