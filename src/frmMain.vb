' Runs the main window of a link-mining tool: it reads a text file, a downloaded page or the
' archive file in the startup folder, pulls out links, URIs and email addresses with the loader
' classes nested at the end, and fills two tree views and a chart. LoadLinkFile is the hub that
' the file button, the URL prompt, the archive button, the command-line argument and the context
' menu all reach, and it rebuilds both trees and the chart from the form-level lists.
' Right-clicking a node runs tv_MouseUp, which stamps the node text into every context-menu item's
' Tag and shows only the items that suit the node's Tag string. Each menu handler reads its item's
' Tag and then calls clearMNUTags, which blanks and hides every item again. The Tag strings URL,
' DOMAIN, EXTENSION, EMAIL, URI and TITLE are the contract between the tree builders and the
' click, preview and menu handlers.
Imports System.Windows.Forms.DataVisualization.Charting
Public Class frmMain
    ''' <summary>
    ''' The status bar and its single panel are created in code and added to the form in
    ''' frmMain_Load; updateStatus writes progress text into this panel.
    ''' </summary>
    Dim sbStatusBar As New StatusBar
    Dim pnlStatusBarPanel As New StatusBarPanel
    ''' <summary>
    ''' One shared context menu serves both tree views, and its items are shown or hidden per node
    ''' in tv_MouseUp.
    ''' </summary>
    Dim mnuRightClick As New ContextMenu

    ''' <summary>
    ''' Each item's Tag carries the text of the node that was right-clicked, so a handler reads its
    ''' data from the Tag instead of from the tree selection.
    ''' </summary>
    Dim mnuGetLinksFromURL As New MenuItem
    Dim mnuGetIP As New MenuItem
    Dim mnuCopy As New MenuItem
    Dim mnuCopyNodeData As New MenuItem
    Dim mnuEmail As New MenuItem
    Dim mnuGetTitle As New MenuItem
    Dim mnuPreviewBrowserSystemDefault As New MenuItem
    Dim mnuPreviewBrowserInApp As New MenuItem
    Dim mnuGetSource As New MenuItem
    Dim mnuExportNodeToTextFile As New MenuItem
    Dim mnuExportNodeToArchive As New MenuItem
    Dim mnuDownloadURL As New MenuItem
    Dim mnuAddToArchive As New MenuItem

    ''' <summary>
    ''' Chooses where PreviewInBrowser opens a node: through execFile for the system browser, or in
    ''' the wbPreview control.
    ''' </summary>
    Enum PreviewOptions
        OpenBrowserSystemBrowser
        OpenBrowserInAppBrowser
    End Enum

    ''' <summary>
    ''' The values run from 0 to 5 and are compared with tcTab.SelectedIndex and passed to
    ''' SelectTab, so their order has to match the order of the tab pages in tcTab.
    ''' </summary>
    Enum tcTabPages
        Data
        Statistics
        Graph
        Browser
        Source
        About
    End Enum


    ''' <summary>
    ''' The c-prefixed fields are loader objects; the lst-prefixed lists hold the results of the
    ''' current load and are cleared at the start of each LoadLinkFile.
    ''' </summary>
    Private cTLDS As New LSTLDS
    Private lstLinks As New List(Of String)
    Private cLinks As New LSLinks

    ''' <summary>
    ''' Unique host names taken from lstLinks; countlinks and drawGraph both read it after
    ''' LoadLinkFile fills and sorts it.
    ''' </summary>
    Private lstDomains As New List(Of String)

    Private cURIS As New LSURIS
    Private lstURIs As New List(Of String)

    Private cEmails As New LSEmails
    Private lstEmails As New List(Of String)

    Private cExtensions As New LSExtensions

    ''' <summary>
    ''' Reference lists (URI schemes, generic and country-code TLDs, extensions) that the statistics
    ''' tree is built against; the TLD lists are the same instances LSTLDS caches, so sorting them
    ''' here also sorts the cached copy.
    ''' </summary>
    Private sURIS As New List(Of String)
    Private sTLDS As New List(Of String)
    Private sCCTLDS As New List(Of String)
    Private sExtensions As New List(Of String)

    Private oTT As New ToolTip()

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reloading first makes the two option check boxes show the persisted SAVEALL and
        ' NEWINSTANCE values; setting Checked runs their CheckedChanged handlers, which write the
        ' same values back.
        My.Settings.Reload()
        chkOptionSaveAllLinks.Checked = My.Settings.Item("SAVEALL")
        chkOptionSpawnNewInstance.Checked = My.Settings.Item("NEWINSTANCE")

        'load some words
        Dim xLst As List(Of String) = textFileToList(System.Windows.Forms.Application.StartupPath & "\specialwords.txt")
        ' The words from specialwords.txt are sorted and become the ready-made entries of both
        ' filter combo boxes.
        xLst.Sort()
        cmbDataFilter.Items.AddRange(xLst.ToArray())
        cmbStatsFilter.Items.AddRange(xLst.ToArray())

        ' Both combos share one handler, which copies the chosen word into the other combo as well
        ' so the two trees are always filtered by the same text.
        AddHandler cmbDataFilter.SelectedIndexChanged, AddressOf cmbFilter_SelectedIndexChanged
        AddHandler cmbStatsFilter.SelectedIndexChanged, AddressOf cmbFilter_SelectedIndexChanged

        Dim s1 As String = "Double-click to open URL."
        Dim s2 As String = "Right click for more options."
        Dim sTip As String = s1 & vbCrLf & s2
        oTT.SetToolTip(Me.tvData, sTip)
        oTT.SetToolTip(Me.tvStats, sTip)

        oTT.SetToolTip(Me.cmbDataFilter, "Press enter to filter. Press ESC to clear filter.")
        oTT.SetToolTip(Me.cmbStatsFilter, "Press enter to filter. Press ESC to clear filter.")

        ' The reference lists have to be loaded before populateAbout runs further down, because it
        ' prints their counts and entries.
        sURIS = cURIS.load()
        sTLDS = cTLDS.loadtlds()
        sCCTLDS = cTLDS.loadcctlds()

        mnuGetIP.Text = "&Get IP"
        mnuCopy.Text = "&Copy"
        mnuCopyNodeData.Text = "Copy node data to clipboard."
        mnuEmail.Text = "&Email selected address"
        mnuGetTitle.Text = "Get web page &title"
        mnuPreviewBrowserSystemDefault.Text = "&Preview URL (default system browser)"
        mnuPreviewBrowserInApp.Text = "Preview URL (built in browser)"
        mnuGetSource.Text = "Get &source code"
        mnuGetLinksFromURL.Text = "Mine links from URL"
        mnuExportNodeToTextFile.Text = "Save node data to text file."
        mnuDownloadURL.Text = "Download file"
        mnuAddToArchive.Text = "Append URL to archive"
        mnuExportNodeToArchive.Text = "Append node data to archive."

        ' The order of these Add calls is the order the items appear in the menu; clearMNUTags
        ' walks this same collection.
        mnuRightClick.MenuItems.Add(mnuPreviewBrowserSystemDefault)
        mnuRightClick.MenuItems.Add(mnuPreviewBrowserInApp)
        mnuRightClick.MenuItems.Add(mnuCopy)
        mnuRightClick.MenuItems.Add(mnuCopyNodeData)
        mnuRightClick.MenuItems.Add(mnuEmail)
        mnuRightClick.MenuItems.Add(mnuGetTitle)
        mnuRightClick.MenuItems.Add(mnuGetIP)
        mnuRightClick.MenuItems.Add(mnuGetSource)
        mnuRightClick.MenuItems.Add(mnuGetLinksFromURL)
        mnuRightClick.MenuItems.Add(mnuExportNodeToTextFile)
        mnuRightClick.MenuItems.Add(mnuExportNodeToArchive)
        mnuRightClick.MenuItems.Add(mnuDownloadURL)
        mnuRightClick.MenuItems.Add(mnuAddToArchive)

        Me.Controls.Add(sbStatusBar)
        sbStatusBar.Panels.Add(pnlStatusBarPanel)
        sbStatusBar.ShowPanels = True

        pnlStatusBarPanel.AutoSize = StatusBarPanelAutoSize.Contents
        pnlStatusBarPanel.Text = "Version : " & softwareVersion()

        ' Both preview items share mnuPreview_Click, which tells them apart by their Text.
        AddHandler mnuGetIP.Click, AddressOf mnuGetIP_Click
        AddHandler mnuCopy.Click, AddressOf mnuCopy_Click
        AddHandler mnuCopyNodeData.Click, AddressOf mnuCopyNodeData_Click
        AddHandler mnuEmail.Click, AddressOf mnuEmail_Click
        AddHandler mnuGetTitle.Click, AddressOf mnuGetTitle_Click
        AddHandler mnuPreviewBrowserSystemDefault.Click, AddressOf mnuPreview_Click
        AddHandler mnuPreviewBrowserInApp.Click, AddressOf mnuPreview_Click
        AddHandler mnuGetSource.Click, AddressOf mnuGetSource_Click
        AddHandler mnuGetLinksFromURL.Click, AddressOf mnuGetLinksFromURL_Click
        AddHandler mnuExportNodeToTextFile.Click, AddressOf mnuExportNodeToTextFile_Click
        AddHandler mnuExportNodeToArchive.Click, AddressOf mnuExportNodeToArchive_Click
        AddHandler mnuDownloadURL.Click, AddressOf mnuDownloadURL_Click
        AddHandler mnuAddToArchive.Click, AddressOf mnuAddToArchive_Click

        ' MouseUp drives the context menu, MouseClick the optional single-click preview and
        ' NodeMouseDoubleClick the open action, for both trees.
        AddHandler tvData.MouseUp, AddressOf tv_MouseUp
        AddHandler tvStats.MouseUp, AddressOf tv_MouseUp

        AddHandler tvData.MouseClick, AddressOf tv_MouseClick
        AddHandler tvStats.MouseClick, AddressOf tv_MouseClick
        AddHandler tvStats.NodeMouseDoubleClick, AddressOf tv_NodeMouseDoubleClick
        AddHandler tvData.NodeMouseDoubleClick, AddressOf tv_NodeMouseDoubleClick

        AddHandler cmbStatsFilter.KeyDown, AddressOf txtFilter_KeyDown
        AddHandler cmbDataFilter.KeyDown, AddressOf txtFilter_KeyDown

        ' The icon is read from link.ico in the startup folder at run time.
        Me.Icon = New Drawing.Icon(System.Windows.Forms.Application.StartupPath & "\link.ico")

        Me.chtStats.Series(0).LegendText = "LinkStats"

        tcTab.SelectTab(tcTabPages.Data)
        btnDataLoadFile.Focus()

        chkSourceEnableWordWrap.Checked = True

        wbPreview.ScriptErrorsSuppressed = True

        populateAbout()
        enableArchiveButton()

        ' GetCommandLineArgs puts the executable path at index 0, so index 1 is the first user
        ' argument; mnuGetLinksFromURL_Click starts a new instance with a URL in that position.
        Dim sArgs() As String = System.Environment.GetCommandLineArgs
        Try
            If sArgs.Length = 0 Then
                Exit Sub
            End If

            If Not sArgs(1) Is Nothing Then
                If sArgs(1) <> "" Then
                    ' The URL is scanned before the form is maximized, so the trees are already
                    ' filled when the window appears.
                    scanURL(sArgs(1))
                End If
            End If
        Catch ex As IndexOutOfRangeException
            '// Nothing to load
        Catch ex As Exception
            handleError("Error loading URL from command line var.", ex)
        End Try

        Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' DoEvents lets the status panel repaint during the long steps of LoadLinkFile; it also lets
    ''' other queued UI events run while a load is still in progress.
    ''' </summary>
    Sub updateStatus(sStatus As String)
        pnlStatusBarPanel.Text = sStatus
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The Load archive button is enabled only while archive.txt exists in the startup folder, so
    ''' every path that writes that file calls this afterwards.
    ''' </summary>
    Sub enableArchiveButton()
        If IO.File.Exists(Application.StartupPath & "\archive.txt") Then
            btnLoadArchive.Enabled = True
        Else
            btnLoadArchive.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Appends the text of every direct child of the selected node, one per line, to archive.txt;
    ''' the node's own text and deeper descendants are not written.
    ''' </summary>
    Private Sub mnuExportNodeToArchive_Click(sender As Object, e As EventArgs)
        Try
            Dim tNode As TreeNode = Nothing
            ' The tree is chosen by the active tab; on any other tab there is no node and the
            ' handler returns without writing.
            Select Case tcTab.SelectedIndex
                Case tcTabPages.Statistics
                    tNode = tvStats.SelectedNode
                Case tcTabPages.Data
                    tNode = tvData.SelectedNode
                Case Else
                    tNode = Nothing
            End Select
            If tNode Is Nothing Then
                Exit Sub
            End If
            Dim sOut As String = ""
            For Each nNode As TreeNode In tNode.Nodes
                sOut = sOut & nNode.Text & vbNewLine
            Next
            IO.File.AppendAllText(Application.StartupPath & "\archive.txt", sOut)
            enableArchiveButton()
            ' clearMNUTags is called on both the success and the error path, so the menu is always
            ' reset to hidden items with blank tags.
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuAddToArchive_Click(sender As Object, e As EventArgs)
        Dim mnu As MenuItem = mnuAddToArchive
        Try
            ' The Tag holds the right-clicked node's text (set by clearMNUTags(sSource) in
            ' tv_MouseUp), so one URL is appended per line.
            IO.File.AppendAllText(Application.StartupPath & "\archive.txt", mnu.Tag & vbNewLine)
            enableArchiveButton()
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuDownloadURL_Click(sender As Object, e As EventArgs)
        Dim mnu As MenuItem = mnuDownloadURL
        Try
            Dim sFilename As String = mnu.Tag.SubString(mnu.Tag.LastIndexOf("/") + 1)
            ' A URL ending in "/" leaves an empty name, so a name is built from the whole URL
            ' through validateFilename with ".txt" appended.
            If sFilename.Trim = "" Then
                sFilename = validateFilename(mnu.Tag) & ".txt"
            End If
            downloadFileChooseSaveLocation(mnu.Tag, sFilename)
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuGetSource_Click(sender As Object, e As EventArgs)
        Dim mnu As MenuItem = mnuGetSource
        Try
            ' getWebPage's text goes to the Source tab; a blank result is reported in a message
            ' box instead and the tab is not switched.
            Dim sWebPage As String = getWebPage(mnu.Tag)
            If sWebPage.Trim <> "" Then
                txtSourcePageSource.Text = sWebPage
                ' Reading mnuCopy.Tag works because tv_MouseUp sets every item's Tag to the same
                ' node text before showing the menu.
                lblSourceURL.Text = mnuCopy.Tag
                tcTab.SelectTab(tcTabPages.Source)
            Else
                MessageBox.Show(mnu.Tag & vbNewLine & "Could not get web page.")
            End If
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuCopy_Click(sender As Object, e As EventArgs)
        Try
            ' Clipboard.SetText throws on an empty string; the Catch then still resets the menu.
            System.Windows.Forms.Clipboard.SetText(mnuCopy.Tag)
            MessageBox.Show(mnuCopy.Tag & vbNewLine & "Data copied to clipboard.")
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuCopyNodeData_Click(sender As Object, e As EventArgs)
        Dim mnu As MenuItem = mnuCopyNodeData
        Try
            ' For TITLE nodes tv_MouseUp replaces this item's Tag with the newline-joined text of
            ' the node's children, so that list is what gets copied.
            System.Windows.Forms.Clipboard.SetText(mnu.Tag)
            MessageBox.Show("Data copied to clipboard.")
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same newline-joined child list as the archive export, but offers it through a
    ''' save dialog with the node's text as the suggested file name.
    ''' </summary>
    Private Sub mnuExportNodeToTextFile_Click(sender As Object, e As EventArgs)
        Try
            Dim tNode As TreeNode = Nothing
            Select Case tcTab.SelectedIndex
                Case tcTabPages.Statistics
                    tNode = tvStats.SelectedNode
                Case tcTabPages.Data
                    tNode = tvData.SelectedNode
                Case Else
                    tNode = Nothing
            End Select
            If tNode Is Nothing Then
                Exit Sub
            End If
            Dim sOut As String = ""
            For Each nNode As TreeNode In tNode.Nodes
                sOut = sOut & nNode.Text & vbNewLine
            Next
            saveStringToFileShowSaveDialog(sOut, tNode.Text)
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the tree selection rather than a Tag; tv_MouseUp selects the right-clicked node before
    ''' showing the menu, so this is the same node.
    ''' </summary>
    Private Sub mnuPreview_Click(sender As Object, e As EventArgs)
        Try
            Dim tNode As TreeNode = Nothing
            Select Case tcTab.SelectedIndex
                Case tcTabPages.Statistics
                    tNode = tvStats.SelectedNode
                Case tcTabPages.Data
                    tNode = tvData.SelectedNode
                Case Else
                    tNode = Nothing
            End Select
            If tNode Is Nothing Then
                Exit Sub
            End If
            ' The two preview items share this handler and are told apart by whether their Text
            ' contains "system", so editing those menu captions changes which browser is used.
            If CType(sender, MenuItem).Text.ToLower.Contains("system") Then
                PreviewInBrowser(tNode, PreviewOptions.OpenBrowserSystemBrowser)
            Else
                PreviewInBrowser(tNode, PreviewOptions.OpenBrowserInAppBrowser)
            End If
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuGetTitle_Click(sender As Object, e As EventArgs)
        Try
            ' The title is shown and then copied together with the URL, in a "URL:" and "Title:"
            ' layout.
            Dim sTitle As String = getWebPageTitle(mnuGetTitle.Tag)
            MessageBox.Show("URL: " & mnuGetTitle.Tag & vbNewLine & "Title: " & sTitle & vbNewLine & "Data copied to clipboard.")
            System.Windows.Forms.Clipboard.SetText("URL: " & mnuGetTitle.Tag & vbNewLine & "Title: " & sTitle)
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuGetIP_Click(sender As Object, e As EventArgs)
        Try
            ' The Tag is reduced to its host with getDomain before getIP is asked for the address,
            ' and both the tag and the answer are shown and copied.
            Dim sIP As String = getIP(getDomain(mnuGetIP.Tag))
            MessageBox.Show(mnuGetIP.Tag & vbNewLine & sIP & vbNewLine & "Data copied to clipboard.")
            System.Windows.Forms.Clipboard.SetText(mnuGetIP.Tag & vbNewLine & sIP)
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuEmail_Click(sender As Object, e As EventArgs)
        Try
            ' An empty Tag means no address was captured, so no mail is started.
            If mnuEmail.Tag = "" Then
                Exit Sub
            End If
            openEmail(mnuEmail.Tag.trim, "", "")
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    Private Sub mnuGetLinksFromURL_Click(sender As Object, e As EventArgs)
        Dim mnu As MenuItem = mnuGetLinksFromURL
        Try
            If mnu.Tag = "" Then
                Exit Sub
            End If
            ' With the option set, the URL is handed to a new copy of this executable, whose
            ' frmMain_Load scans its first argument; otherwise the current trees are replaced by
            ' the scan.
            If chkOptionSpawnNewInstance.Checked Then
                execFile(Application.ExecutablePath, mnu.Tag)
            Else
                scanURL(mnu.Tag)
            End If
            clearMNUTags()
        Catch ex As Exception
            clearMNUTags()
        End Try
    End Sub

    ''' <summary>
    ''' Gives every menu item the same Tag and hides it; called with no argument it wipes the data,
    ''' and tv_MouseUp calls it with the node text before making some items visible again.
    ''' </summary>
    Sub clearMNUTags(Optional ByVal sURLTag As String = "")
        For Each mnuItem As MenuItem In mnuRightClick.MenuItems
            mnuItem.Tag = sURLTag
            mnuItem.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds and shows the context menu for a right-clicked node; any other button just leaves
    ''' the menu reset.
    ''' </summary>
    Private Sub tv_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        clearMNUTags()

        Dim tv As TreeView
        ' A sender that is not a TreeView makes CType throw; the active control is then tried
        ' instead, and if that is not a tree either the handler stops.
        Try
            tv = CType(sender, TreeView)
        Catch ex As Exception
            tv = Nothing
        End Try

        If tv Is Nothing Then
            Try
                tv = Me.ActiveControl
            Catch ex As Exception
                tv = Nothing
            End Try
        End If

        If tv Is Nothing Then
            Exit Sub
        End If

        Dim bShowMNU As Boolean = False

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Get the node under the mouse pointer.
            Dim myTreeNode As TreeNode = tv.GetNodeAt(New Point(e.X, e.Y))
            If Not myTreeNode Is Nothing Then
                Try
                    ' A node with a blank Tag gets no menu; a node with no Tag at all throws on
                    ' ToString and lands in the Catch, which resets the menu.
                    If myTreeNode.Tag.ToString.Trim = "" Then
                        Exit Sub
                    End If
                    Dim sSource As String = myTreeNode.Text
                    ' Every item's Tag now holds the node text, so handlers can read their own Tag
                    ' regardless of which items are visible.
                    clearMNUTags(sSource)
                    ' The Tag strings are set by the tree builders in LoadLinkFile and the
                    ' populate methods; each case decides which actions fit that kind of node.
                    Select Case myTreeNode.Tag
                        Case "EMAIL"
                            mnuEmail.Visible = True
                            mnuCopy.Visible = True
                            bShowMNU = True
                        Case "DOMAIN", "URL", "URI"
                            mnuGetSource.Visible = True
                            mnuGetTitle.Visible = True
                            mnuGetIP.Visible = True
                            mnuCopy.Visible = True
                            mnuPreviewBrowserSystemDefault.Visible = True
                            mnuPreviewBrowserInApp.Visible = True
                            mnuGetLinksFromURL.Visible = True
                            mnuDownloadURL.Visible = True
                            mnuAddToArchive.Visible = True
                            bShowMNU = True
                        Case "EXTENSION"
                            mnuPreviewBrowserSystemDefault.Visible = True
                            mnuPreviewBrowserInApp.Visible = True
                            mnuGetIP.Visible = True
                            mnuCopy.Visible = True
                            mnuDownloadURL.Visible = True
                            mnuAddToArchive.Visible = True
                            bShowMNU = True
                        Case "TITLE"
                            ' TITLE nodes are group headers, so the copy item gets the children's
                            ' text, one per line, instead of the header text.
                            Dim sTmpData As String = ""
                            For Each cNode As TreeNode In myTreeNode.Nodes
                                sTmpData = sTmpData & cNode.Text & vbNewLine
                            Next
                            mnuCopyNodeData.Tag = sTmpData
                            mnuCopyNodeData.Visible = True
                            mnuExportNodeToTextFile.Visible = True
                            mnuExportNodeToArchive.Visible = True
                            bShowMNU = True
                        ' Any other non-blank Tag, such as URI, gets only the copy action.
                        Case Else
                            mnuCopy.Tag = sSource
                            mnuCopy.Visible = True
                            bShowMNU = True
                    End Select
                    If bShowMNU Then
                        ' Selecting the node matters because the preview and export handlers read
                        ' SelectedNode, not a Tag.
                        tv.SelectedNode = myTreeNode
                        mnuRightClick.Show(tv, New Point(e.X, e.Y))
                    End If
                Catch ex As Exception
                    clearMNUTags()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds everything for one source file: resets the lists, runs the loaders, then adds to
    ''' tvStats the total links, domains, URIs and emails, generic TLDs, country-code TLDs and file
    ''' extensions, in that order, then the per-domain groups in tvData, and finally the chart.
    ''' </summary>
    Private Sub LoadLinkFile(sFile As String)
        If sFile.Trim = "" Then
            Exit Sub
        End If
        updateStatus("Reseting internal variables")
        ' Clearing the single-click preview option here keeps a click on the new tree from
        ' navigating right away.
        cbPreviewUrl.Checked = False
        tvData.Nodes.Clear()
        tvStats.Nodes.Clear()
        lstDomains.Clear()
        lstEmails.Clear()
        lstLinks.Clear()
        lstURIs.Clear()
        clearMNUTags()
        enableArchiveButton()
        resetFilterTextBoxes()

        updateStatus("Loading extensions")
        ' Passing False returns LSExtensions' cached list when it has entries, so extensions.txt
        ' is read once unless populateAbout forced a reload.
        sExtensions = cExtensions.load(False)


        updateStatus("Opening file")
        lstLinks = cLinks.load(sFile)

        updateStatus("Extracting URIs")
        ' Links, URIs and emails are read from the file independently, so one address can appear
        ' under both links and URIs.
        lstURIs = cURIS.extract(sFile)
        updateStatus("Extracting emails")
        lstEmails = cEmails.load(sFile)

        updateStatus("Extracting domains")
        Dim sDomain As String
        ' Each unique, non-blank host from getDomain is kept once; the comparison is exact and
        ' case-sensitive.
        For Each sLink As String In lstLinks
            sDomain = getDomain(sLink.Trim)
            If Not lstDomains.Contains(sDomain) Then
                If sDomain.Trim <> "" Then
                    lstDomains.Add(sDomain)
                End If
            End If
        Next

        updateStatus("Displaying links")
        'show total links
        Dim rt As TreeNode

        Dim rLinks As TreeNode = tvStats.Nodes.Add("Total links : " & lstLinks.Count)
        rLinks.Tag = "TITLE"
        Dim rtChild As TreeNode
        ' Sorting lstLinks here means every later tree and the archive text list links in
        ' alphabetical order.
        lstLinks.Sort()
        For Each sLink As String In lstLinks
            If sLink <> "" Then
                rtChild = rLinks.Nodes.Add(sLink)
                rtChild.Tag = "URL"
            End If
        Next

        ' Auto-archiving appends every link of this load to archive.txt, except when the file
        ' being loaded is itself the archive, so that loading it does not double its contents.
        If My.Settings.Item("SAVEALL") = True Then
            Dim sArchiveFile As String = ""
            If Not sFile.Contains("archive.txt") Then
                updateStatus("Saving links to archive.")
                For Each sLink As String In lstLinks
                    sArchiveFile = sArchiveFile & sLink & vbNewLine
                Next
            End If
            Try
                If sArchiveFile.Trim <> "" Then
                    IO.File.AppendAllText(System.Windows.Forms.Application.StartupPath & "\archive.txt", sArchiveFile)
                    enableArchiveButton()
                End If
            Catch ex As Exception
                handleError("Error auto saving URLs to archive.", ex)
            End Try
        End If

        updateStatus("Displaying domains")
        Dim sDomain2 As String
        Dim rDomains As TreeNode = tvStats.Nodes.Add("Total domains : " & lstDomains.Count)
        rDomains.Tag = "TITLE"
        lstDomains.Sort()
        For Each sDomain2 In lstDomains
            If sDomain2.Trim <> "" Then
                rtChild = rDomains.Nodes.Add(sDomain2)
                rtChild.Tag = "DOMAIN"
            End If
        Next

        'URIs
        rt = tvStats.Nodes.Add("URIs/protocols:" & (lstURIs.Count + lstEmails.Count) & " / (" & sURIS.Count & ")")
        rt.Tag = "TITLE"
        sURIS.Sort()

        Try
            Dim iCount As Integer
            Dim sURI As String
            updateStatus("Displaying URIs")
            For Each sURI In sURIS
                ' A scheme gets a group only when some extracted URI starts with the scheme
                ' followed by "://", compared in lower case.
                iCount = CountStartsWith(sURI.Trim.ToLower & "://", lstURIs)
                If iCount <> 0 Then
                    rtChild = rt.Nodes.Add(sURI & " links : " & iCount)
                    rtChild.Tag = "TITLE"
                    Me.populateByURI(sURI, rtChild, lstURIs)
                End If
            Next
        Catch ex As Exception
            handleError("Error extracting URIs", ex)
        End Try

        updateStatus("Displaying emails")
        If lstEmails.Count > 0 Then
            ' Emails go into their own group under the same URIs header; unlike links, they are
            ' not de-duplicated by LSEmails.
            rtChild = rt.Nodes.Add("email links : " & lstEmails.Count)
            rtChild.Tag = "TITLE"

            Dim rtNode As TreeNode
            lstEmails.Sort()
            For Each lE As String In lstEmails
                rtNode = rtChild.Nodes.Add(lE)
                rtNode.Tag = "EMAIL"
            Next
        End If

        updateStatus("Displaying TLDs")
        Dim iCountTLDs As Integer = 0
        rt = tvStats.Nodes.Add("Generic top-level domains : ")
        rt.Tag = "TITLE"
        sTLDS.Sort()
        Dim sPart As String
        For Each sPart In sTLDS
            ' populateNode returns 1 when the TLD matched at least one link and 0 otherwise, so
            ' the counter counts matched TLDs, e.g. "(3 / 20)" when three of twenty listed TLDs
            ' occur.
            If Me.populateNode(rt, lstLinks, sPart) > 0 Then
                iCountTLDs += 1
            End If
        Next
        rt.Text = rt.Text & "(" & iCountTLDs & " / " & sTLDS.Count & ")"

        updateStatus("Displaying CCTLDs")
        Dim iCountCCTLDS As Integer = 0
        rt = tvStats.Nodes.Add("Country code top-level domains : ")
        rt.Tag = "TITLE"
        sCCTLDS.Sort()
        For Each sPart In sCCTLDS
            If Me.populateNode(rt, lstLinks, sPart) > 0 Then
                iCountCCTLDS += 1
            End If
        Next
        rt.Text = rt.Text & " (" & iCountCCTLDS & "/" & sCCTLDS.Count & ")"

        updateStatus("Extracting extensions")
        Dim iCountExt As Integer = 0

        rt = tvStats.Nodes.Add("File extensions")
        updateStatus("Displaying extensions")
        rt.Tag = "TITLE"
        sExtensions.Sort()
        Dim iExtensions As Integer = 0
        For Each sExt As String In sExtensions
            ' Each extensions.txt line is read as "ext - description": part 0 is the extension and
            ' part 1 the description shown in the group header.
            Dim sSplit() As String = sExt.Split("-")
            ' This first call only counts matches into a throwaway TreeNode, so a group header
            ' with the count can be added before the same search fills the real node.
            Dim iCount As Integer = Me.populateByExtension("." & sSplit(0).Trim.ToLower, New TreeNode(), lstLinks)
            If iCount > 0 Then
                rtChild = rt.Nodes.Add(sSplit(0).Trim.ToUpper & " - (" & iCount & ") - " & sSplit(1).Trim)
                rtChild.Tag = "TITLE"
                ' iCountExt adds up matches across all extensions, so once any extension has
                ' matched, each further matching extension also raises iExtensions; the header
                ' shows matched extensions against listed ones.
                iCountExt = iCountExt + Me.populateByExtension("." & sSplit(0).Trim.ToLower, rtChild, lstLinks)
                If iCountExt > 0 Then
                    iExtensions += 1
                End If
            End If
        Next
        rt.Text = rt.Text & " (" & iExtensions & "/" & sExtensions.Count & ")"


        'generate link/count
        updateStatus("Displaying links by domain")
        ' Lists domains from the highest link count down: with four links, where a.com has 3 and
        ' b.com 1, the outer loop finds nothing at 4, a.com at 3, nothing at 2 and b.com at 1.
        Dim lcData As List(Of linkcount) = countlinks()
        Dim iMax As Integer = lstLinks.Count
        ' Domains with a count of 0 never match any iL and are left out; within the same count
        ' they keep lstDomains' sorted order.
        For iL As Integer = iMax To 1 Step -1
            For Each lNode In lcData
                If iL = lNode.count Then
                    If lNode.link.Trim <> "" Then
                        Dim rtData As TreeNode = tvData.Nodes.Add(lNode.link & " (" & lNode.count & ")")
                        rtData.Tag = "TITLE"

                        For Each sLink In lstLinks
                            If sLink.Trim <> "" Then
                                ' A link belongs to a domain group when its text contains the
                                ' domain as a substring, the same test countlinks uses for the
                                ' count in the header.
                                If sLink.Contains(lNode.link.Trim) Then
                                    Try
                                        Dim xNode As TreeNode = New TreeNode
                                        xNode.Text = sLink
                                        xNode.Tag = "URL"
                                        rtData.Nodes.Add(xNode)
                                    Catch ex As Exception
                                        debugMessage("Error adding data node loading domains " & ex.Message)
                                    End Try
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Next

        ' The status falls back to sDefaultStatus only after the chart is drawn.
        drawGraph()

        updateStatus(sDefaultStatus)
    End Sub

    ''' <summary>
    ''' Plots each domain that has more than one link, by its link count, with a random colour per
    ''' point.
    ''' </summary>
    Sub drawGraph()
        updateStatus("Drawing graph")

        Dim lcData As List(Of linkcount) = countlinks()

        Dim iCount As Integer = 0
        Dim inNumber(-1) As Integer
        Dim sName(-1) As String

        ' The arrays grow one slot per kept domain with ReDim Preserve, so sName and inNumber stay
        ' the same length and keep domain and count paired by index.
        For Each lNode In lcData
            If lNode.count > 1 Then
                ReDim Preserve sName(iCount)
                ReDim Preserve inNumber(iCount)
                inNumber(iCount) = lNode.count
                sName(iCount) = lNode.link

                iCount = iCount + 1
            End If
        Next
        ' DataBindXY replaces the previous points, so each load redraws the chart from scratch.
        chtStats.Series(0).Points.DataBindXY(sName, inNumber)
        chtStats.Legends(0).Enabled = False
        chtStats.Series(0).LabelToolTip = True
        ' In the tooltip, #AXISLABEL, #VALY and #PERCENT are chart keywords filled per point with
        ' the domain, its count and its share of the plotted total.
        chtStats.Series(0).ToolTip = "Site = #AXISLABEL" & vbNewLine & "Links = #VALY" & vbNewLine & ">1 links percentage = #PERCENT"
        chtStats.Series(0).SmartLabelStyle.Enabled = True

        chtStats.ChartAreas(0).AxisX.TitleAlignment = Drawing.StringAlignment.Near
        chtStats.ChartAreas(0).AxisX.TextOrientation = DataVisualization.Charting.TextOrientation.Rotated90
        chtStats.ChartAreas(0).Area3DStyle.Enable3D = True

        chtStats.ChartAreas(0).Area3DStyle.Rotation = 10
        chtStats.ChartAreas(0).Area3DStyle.PointDepth = 100
        chtStats.ChartAreas(0).Area3DStyle.PointGapDepth = 0

        Dim rNumber = New Random()

        For Each oPoint As DataPoint In chtStats.Series(0).Points
            ' Random.Next's upper bound is exclusive, so each channel falls in 0 to 254; colours
            ' change on every redraw.
            oPoint.Color = System.Drawing.Color.FromArgb(rNumber.Next(0, 255), rNumber.Next(0, 255), rNumber.Next(0, 255))
        Next
    End Sub

    ''' <summary>
    ''' Adds one group for a TLD under Parent when CountDomainNameType finds any link for it, and
    ''' returns 1 if added or 0 if not, never more, so callers can count matched TLDs.
    ''' </summary>
    Public Function populateNode(ByVal Parent As TreeNode, ByVal lst As List(Of String), ByVal sDomain As String) As Integer
        Dim rtData As TreeNode
        Dim iReturn As Integer = 0
        If sDomain.Trim = "" Then
            Return 0
        End If
        Dim iCountDomains As Integer = CountDomainNameType(sDomain, lst)
        If iCountDomains > 0 Then
            rtData = Parent.Nodes.Add(sDomain & " : " & iCountDomains)
            rtData.Tag = "TITLE"
            populateByDomainNameType(sDomain, rtData, lst)
            iReturn = iReturn + 1
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' Pairs each entry of lstDomains with the number of links whose text contains it, e.g. two
    ''' links under example.com give a count of 2; the scan is domains times links.
    ''' </summary>
    Function countlinks() As List(Of linkcount)
        Dim tmp As New List(Of linkcount)
        For Each tmpDomain In lstDomains
            Dim o As New linkcount
            o.link = tmpDomain
            For Each tmpLink In lstLinks
                If tmpLink.Contains(tmpDomain) Then
                    o.count += 1
                End If
            Next
            tmp.Add(o)
        Next
        Return tmp
    End Function

    ''' <summary>
    ''' Double-click opens URL, DOMAIN and EXTENSION nodes in the system browser and EMAIL nodes in
    ''' a mail message; TITLE and URI nodes do nothing.
    ''' </summary>
    Private Sub tv_NodeMouseDoubleClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        If e.Node Is Nothing Then
            Exit Sub
        End If
        Dim sTag As Object = e.Node.Tag
        Select Case sTag
            Case "URL", "DOMAIN"
                PreviewInBrowser(e.Node, PreviewOptions.OpenBrowserSystemBrowser)
            Case "EXTENSION"
                PreviewInBrowser(e.Node, PreviewOptions.OpenBrowserSystemBrowser)
            Case "EMAIL"
                openEmail(e.Node.Text, "", "")
        End Select
    End Sub

    Public Sub populateByDomainNameType(ByVal sSearch As String, ByRef node As System.Windows.Forms.TreeNode, ByVal links As List(Of String))
        If sSearch.Trim = "" Then
            Exit Sub
        End If
        For Each sLink As String In links
            If getDomain(sLink).Trim.EndsWith(sSearch.Trim) Then
                Dim rtData As TreeNode = node.Nodes.Add(sLink)
                rtData.Tag = "URL"
            End If
        Next
    End Sub

    Public Function populateByExtension(ByVal sSearch As String, ByRef node As System.Windows.Forms.TreeNode, ByVal links As List(Of String)) As Integer
        Dim iReturn As Integer = 0
        For Each sLink As String In links
            ' The slash position is taken from the untouched link while Substring runs on the
            ' lowered, trimmed copy.
            If sLink.ToLower.Trim.Substring(sLink.LastIndexOf("/") + 1).EndsWith(sSearch.ToLower) Then
                ' The text after the last dot becomes the candidate extension, e.g. ".pdf" from
                ' "a.pdf".
                Dim sExt As String = "." & sLink.ToLower.Trim.Substring(sLink.LastIndexOf(".") + 1)
                ' Candidates longer than four characters, dot included, are cut at the first of
                ' these separator characters, so anything after a query or fragment mark is
                ' dropped before comparing.
                If sExt.Length > 4 Then
                    If sExt.Contains("#") Then
                        sExt = sExt.Split("#")(0)
                    End If
                    If sExt.Contains("!") Then
                        sExt = sExt.Split("!")(0)
                    End If
                    If sExt.Contains("?") Then
                        sExt = sExt.Split("?")(0)
                    End If
                    If sExt.Contains("&") Then
                        sExt = sExt.Split("&")(0)
                    End If
                    If sExt.Contains("%") Then
                        sExt = sExt.Split("%")(0)
                    End If
                    If sExt.Contains("$") Then
                        sExt = sExt.Split("$")(0)
                    End If
                    If sExt.Contains("£") Then
                        sExt = sExt.Split("£")(0)
                    End If
                    If sExt.Contains("*") Then
                        sExt = sExt.Split("*")(0)
                    End If
                    If sExt.Contains(":") Then
                        sExt = sExt.Split(":")(0)
                    End If
                End If
                ' Exact comparison: sSearch comes in lower case from LoadLinkFile, and sExt was
                ' built from the lowered link.
                If sExt = sSearch Then
                    If countChars(sLink, "/", 3) > 2 Then
                        Dim nNode As New TreeNode
                        nNode.Text = sLink
                        nNode.Tag = "EXTENSION"
                        node.Nodes.Add(nNode)
                        iReturn += 1
                    End If
                End If
            End If
        Next
        Return iReturn
    End Function

    Public Function countChars(ByVal sString As String, ByVal cCharacter As Char, Optional ByVal iDesiredAmount As Integer = Integer.MaxValue) As Integer
        Dim iReturn As Integer = 0
        For Each [cChar] As Char In sString
            If [cChar] = cCharacter Then
                iReturn += 1
                If iReturn >= iDesiredAmount Then Return iReturn
            End If
        Next
        Return iReturn
    End Function

    ''' <summary>
    ''' Adds each non-blank link for which getURI, given the lower-cased scheme, returns a value
    ''' starting with that scheme, tagging it URI; null lists, null links and null results are
    ''' skipped.
    ''' </summary>
    Public Sub populateByURI(ByVal sSearch As String, ByRef node As System.Windows.Forms.TreeNode, ByVal links As List(Of String))
        If links Is Nothing Then
            Exit Sub
        End If
        If sSearch Is Nothing Then
            Exit Sub
        End If
        Try
            For Each sLink As String In links
                If Not sLink Is Nothing Then
                    If sLink.Trim <> "" Then
                        Dim sURI As String = getURI(sLink, sSearch.Trim.ToLower)
                        If Not sURI Is Nothing Then
                            If sURI <> "" Then
                                If sURI.StartsWith(sSearch.Trim.ToLower) Then
                                    Dim rtData As TreeNode = node.Nodes.Add(sLink)
                                    rtData.Tag = "URI"
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            handleError("populatebyURI function error.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only acts when the single-click preview box is checked; the tree is found through
    ''' ActiveControl, and a null node under the mouse is handled inside PreviewInBrowser.
    ''' </summary>
    Private Sub tv_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim tv As TreeView
        Try
            tv = Me.ActiveControl
        Catch ex As Exception
            tv = Nothing
        End Try

        If tv Is Nothing Then
            Exit Sub
        End If

        Dim myTreeNode As TreeNode = tv.GetNodeAt(New Point(e.X, e.Y))
        If cbPreviewUrl.Checked Then
            PreviewInBrowser(myTreeNode, PreviewOptions.OpenBrowserInAppBrowser)
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the node's Tag: URL and DOMAIN open directly, EXTENSION asks before using the
    ''' built-in browser, TITLE is ignored, and any other non-blank Tag is run through execFile if
    ''' it parses as a URI.
    ''' </summary>
    Public Sub PreviewInBrowser(ByVal node As TreeNode, ByVal iOptions As PreviewOptions)
        If node Is Nothing Then
            Exit Sub
        End If
        Try
            Dim sTag As Object = node.Tag
            ' Tag is an Object, so these are late-bound string comparisons.
            If sTag = "URL" OrElse sTag = "DOMAIN" Then
                If iOptions = PreviewOptions.OpenBrowserSystemBrowser Then
                    openInSystemBrowser(node.Text)
                    Exit Sub
                End If
                ' Switching to the Browser tab shows the navigation that was just started.
                If iOptions = PreviewOptions.OpenBrowserInAppBrowser Then
                    wbPreview.Navigate(node.Text)
                    tcTab.SelectTab(tcTabPages.Browser)
                    Exit Sub
                End If
            ElseIf sTag = "EXTENSION" Then
                If iOptions = PreviewOptions.OpenBrowserSystemBrowser Then
                    openInSystemBrowser(node.Text)
                    Exit Sub
                End If
                If iOptions = PreviewOptions.OpenBrowserInAppBrowser Then
                    Dim oAnswer As DialogResult = MessageBox.Show("Some file types might not render properly in the built in browser." & vbNewLine & "Do you want to continue?", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    If oAnswer = Windows.Forms.DialogResult.Yes Then
                        wbPreview.Navigate(node.Text)
                        tcTab.SelectTab(tcTabPages.Browser)
                    End If
                    Exit Sub
                End If
            ElseIf sTag = "TITLE" Then
                Exit Sub
            Else
                ' Reached by tags such as URI or EMAIL; TryCreate with RelativeOrAbsolute only
                ' rejects text that cannot form any URI before it is passed to execFile.
                If node.Tag <> "" Then
                    Dim uriResult As Uri = Nothing
                    Dim validUri As Boolean = System.Uri.TryCreate(node.Text, System.UriKind.RelativeOrAbsolute, uriResult)
                    If validUri Then
                        execFile(node.Text, "")
                    End If
                Else
                    MessageBox.Show("Cannot open this type of link.")
                End If
                Exit Sub
            End If
        Catch ex As Exception
            handleError("Error previewing URL.", ex)
        End Try
    End Sub

    Private Sub openInSystemBrowser(ByVal sLink As String)
        Dim sText As String = sLink.Trim
        Dim oUri As Uri = Nothing
        If Not System.Uri.TryCreate(sText, System.UriKind.Absolute, oUri) OrElse Not isWebScheme(oUri) Then
            If Not System.Uri.TryCreate("http://" & sText, System.UriKind.Absolute, oUri) OrElse Not isWebScheme(oUri) Then
                MessageBox.Show("Cannot open this type of link.")
                Exit Sub
            End If
        End If
        ' AbsoluteUri passes on the normalized form of the address rather than the raw node text.
        execFile(oUri.AbsoluteUri, "")
    End Sub

    ''' <summary>
    ''' The Uri class reports schemes in lower case, so these comparisons against its scheme
    ''' constants hold for any casing of the input.
    ''' </summary>
    Private Function isWebScheme(ByVal oUri As Uri) As Boolean
        Return oUri.Scheme = System.Uri.UriSchemeHttp OrElse oUri.Scheme = System.Uri.UriSchemeHttps OrElse oUri.Scheme = System.Uri.UriSchemeFtp
    End Function

    Private Sub btnPreviewBrowserSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tv As TreeView = Nothing
        Select Case tcTab.SelectedIndex
            Case tcTabPages.Data
                tv = tvData
            Case tcTabPages.Statistics
                tv = tvStats
        End Select

        If tv.SelectedNode Is Nothing Then
            Exit Sub
        End If
        PreviewInBrowser(tv.SelectedNode, PreviewOptions.OpenBrowserSystemBrowser)
    End Sub

    Private Sub btnPreviewInAppBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tv As TreeView = Nothing
        Select Case tcTab.SelectedIndex
            Case tcTabPages.Data
                tv = tvData
            Case tcTabPages.Statistics
                tv = tvStats
        End Select

        If tv.SelectedNode Is Nothing Then
            Exit Sub
        End If
        PreviewInBrowser(tv.SelectedNode, PreviewOptions.OpenBrowserInAppBrowser)
    End Sub

    Private Sub chkSourceEnableWordWrap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSourceEnableWordWrap.CheckedChanged
        txtSourcePageSource.WordWrap = chkSourceEnableWordWrap.Checked
    End Sub

    ''' <summary>
    ''' The empty-text check matters because Clipboard.SetText throws on an empty string.
    ''' </summary>
    Private Sub btnSourceCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSourceCopyToClipboard.Click
        Try
            If txtSourcePageSource.Text <> "" Then
                Windows.Forms.Clipboard.SetText(txtSourcePageSource.Text)
                MessageBox.Show("Data copied.")
            End If
        Catch ex As Exception
            handleError("An error occured.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the URL into a temporary file, runs LoadLinkFile on it and deletes it; a blank
    ''' URL, which InputBox returns on Cancel, does nothing.
    ''' </summary>
    Public Sub scanURL(ByVal sURL As String)
        If sURL = "" Then
            Exit Sub
        End If
        ' GetTempFileName creates an empty file; it is deleted first so the download writes a
        ' fresh file at that path.
        Dim sFile As String = IO.Path.GetTempFileName()
        Try
            If IO.File.Exists(sFile) Then
                IO.File.Delete(sFile)
            End If
            ' Only a successful download is loaded; otherwise the trees keep their previous
            ' contents.
            If downloadFileToFilePath(sURL, sFile) Then
                LoadLinkFile(sFile)
                IO.File.Delete(sFile)
            End If
        Catch ex As Exception
            handleError("Error scanning URL. (scanURL)", ex)
        End Try
    End Sub

    Private Sub wbPreview_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbPreview.DocumentCompleted
        ' Copies the browser's current address into the location box each time a document finishes
        ' loading, which can happen more than once for pages with frames.
        txtWBLocation.Text = wbPreview.Url.AbsoluteUri.Trim
    End Sub

    Private Sub btnDataLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataLoadFile.Click
        Dim sFile As String = getFileName("txt", "Text files", 0)
        If sFile.Trim = "" Then
            Exit Sub
        End If
        LoadLinkFile(sFile)
    End Sub

    Private Sub txtFiltertvData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            filterNodes(cmbDataFilter.Text, tvData)
            filterNodes(cmbStatsFilter.Text, tvStats)
        End If
    End Sub

    ''' <summary>
    ''' Collapses the whole tree, then lets filterAllNodes recolour and expand the matches under
    ''' each root; an empty search clears all highlighting.
    ''' </summary>
    Public Sub filterNodes(ByVal sSearch As String, ByVal oTV As TreeView)
        oTV.CollapseAll()
        For Each x As TreeNode In oTV.Nodes
            If filterAllNodes(sSearch, x) Then
                x.Expand()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Colours matching children light blue and their parent too, expanding both, and recurses into
    ''' children that have children; the recursive result is ignored, so the return value reflects
    ''' direct children only.
    ''' </summary>
    Public Function filterAllNodes(ByVal sSearch As String, ByVal node As TreeNode) As Boolean
        sSearch = sSearch.Trim
        Dim bFound As Boolean = False
        For Each childNode As TreeNode In node.Nodes
            If sSearch <> "" Then
                ' Contains is case-sensitive, so a filter of "Com" does not match "example.com".
                If childNode.Text.Contains(sSearch) Then

                    childNode.BackColor = Color.LightBlue
                    node.BackColor = Color.LightBlue
                    node.Expand()
                    childNode.Expand()
                    bFound = True
                Else
                    ' Once any earlier child matched, a later non-matching child must not turn the
                    ' parent back to transparent.
                    If bFound = False Then
                        node.BackColor = Color.Transparent
                    Else
                        node.BackColor = Color.LightBlue
                    End If
                    childNode.BackColor = Color.Transparent
                End If
            Else
                node.BackColor = Color.Transparent
                childNode.BackColor = Color.Transparent
            End If

            If childNode.Nodes.Count > 0 Then
                Me.filterAllNodes(sSearch, childNode)
            End If
        Next
        Return bFound
    End Function

    ''' <summary>
    ''' Enter filters both trees with the text of the combo that had focus; Escape clears both
    ''' combos and all highlighting.
    ''' </summary>
    Private Sub txtFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            filterNodes(CType(sender, ComboBox).Text, tvData)
            filterNodes(CType(sender, ComboBox).Text, tvStats)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.resetFilter()
        End If
    End Sub

    Public Sub resetFilter()
        resetFilterTextBoxes()
        filterNodes("", tvData)
        filterNodes("", tvStats)
    End Sub

    Public Sub resetFilterTextBoxes()
        cmbDataFilter.Text = ""
        cmbStatsFilter.Text = ""
    End Sub

    Private Sub btnSourceSaveToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSourceSaveToFile.Click
        If txtSourcePageSource.Text <> "" Then
            saveStringToFileShowSaveDialog(txtSourcePageSource.Text, "Source.txt")
        End If
    End Sub

    Private Sub btnLoadURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadURL.Click
        ' The prompt is prefilled with a sample address; Cancel returns an empty string, which
        ' scanURL ignores.
        Dim s As String = InputBox("URL", "URL", "http://reddit.com/")
        scanURL(s)
    End Sub

    ''' <summary>
    ''' Rebuilds the About text from the loaded lists, each written as comma-separated entries after
    ''' a count header; it reloads the URI and extension lists along the way.
    ''' </summary>
    Public Sub populateAbout()
        txtAboutText.Text = ""
        txtAboutText.Text = txtAboutText.Text & "Designed by: Jon Example (jexample)" & vbNewLine
        txtAboutText.Text = txtAboutText.Text & "Version : " & softwareVersion() & vbNewLine


        txtAboutText.Text = txtAboutText.Text & vbNewLine & vbNewLine & vbNewLine


        txtAboutText.Text = txtAboutText.Text & "TLDS: (" & sTLDS.Count & ")" & vbNewLine
        Dim sPart As String
        For Each sPart In sTLDS
            txtAboutText.Text = txtAboutText.Text & sPart.Trim & ", "
        Next
        txtAboutText.Text = txtAboutText.Text & vbNewLine & vbNewLine & vbNewLine

        txtAboutText.Text = txtAboutText.Text & "CCTLDS: (" & sCCTLDS.Count & ")" & vbNewLine
        For Each sPart In sCCTLDS
            txtAboutText.Text = txtAboutText.Text & sPart.Trim & ", "
        Next
        txtAboutText.Text = txtAboutText.Text & vbNewLine & vbNewLine & vbNewLine

        ' The count printed here comes from sURIS before it is reloaded from uris.txt on the next
        ' lines.
        txtAboutText.Text = txtAboutText.Text & "Supported uris: (" & sURIS.Count & ")" & vbNewLine
        Dim sTmp As String = ""
        sURIS = cURIS.load()
        sURIS.Sort()
        For Each sPart In sURIS
            sTmp = sTmp & sPart.Trim & ", "
        Next
        sTmp = sTmp & vbNewLine & vbNewLine & vbNewLine
        txtAboutText.Text = txtAboutText.Text & sTmp

        ' Forcing the reload clears and refills LSExtensions' cache, so the next LoadLinkFile sees
        ' any edits to extensions.txt.
        sExtensions = cExtensions.load(True)

        txtAboutText.Text = txtAboutText.Text & "Supported file extensions: (" & sExtensions.Count & ")" & vbNewLine
        sTmp = ""
        sExtensions.Sort()

        For Each sPart In sExtensions
            ' Tabs become spaces and the line is split on "-" into extension and description; a
            ' line without "-" makes index 1 throw, and the Catch adds the trimmed line whole.
            Dim sLine As String = System.Text.RegularExpressions.Regex.Replace(sPart, "\t", " ")
            Try
                sTmp = sTmp & sLine.Split("-")(0) & " - " & sLine.Split("-")(1) & ", "
            Catch ex As Exception
                sTmp = sTmp & sLine.Trim & ", "
            End Try
        Next
        txtAboutText.Text = txtAboutText.Text & sTmp
        txtAboutText.Text = txtAboutText.Text & vbNewLine
    End Sub

    Private Sub btnLoadArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadArchive.Click
        LoadLinkFile(System.Windows.Forms.Application.StartupPath & "\archive.txt")
    End Sub

    Private Sub btnClearArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearArchive.Click
        Try
            ' Cancel is the default button, so pressing Enter does not clear the archive.
            Dim oAnswer As Windows.Forms.DialogResult = MessageBox.Show("Clear archive?", "Clear archive", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If oAnswer = Windows.Forms.DialogResult.OK Then
                saveStringToFile("", System.Windows.Forms.Application.StartupPath & "\archive.txt")
                enableArchiveButton()
            End If
        Catch ex As Exception
            handleError("Error loading archive.", ex)
        End Try
    End Sub

    Private Sub btnExportArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportArchive.Click
        Try
            ' The archive is read line by line and written back with a newline after each line,
            ' through a save dialog suggesting "archive.txt".
            Dim lst As List(Of String) = textFileToList(System.Windows.Forms.Application.StartupPath & "\archive.txt")

            Dim sFile As String = ""
            For Each sLink As String In lst
                sFile = sFile & sLink & vbNewLine
            Next
            saveStringToFileShowSaveDialog(sFile, "archive.txt")
        Catch ex As Exception
            handleError("Error loading archive.", ex)
        End Try
    End Sub

    Private Sub cmbFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Copies the chosen word into both combos and filters both trees, keeping the two tabs in
        ' step.
        cmbDataFilter.Text = CType(sender, ComboBox).Text
        cmbStatsFilter.Text = CType(sender, ComboBox).Text
        filterNodes(CType(sender, ComboBox).Text, tvData)
        filterNodes(CType(sender, ComboBox).Text, tvStats)
    End Sub

    Private Sub btnOptionsClearDuplicateExtensions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsClearDuplicateExtensions.Click
        Try
            ' Rewrites extensions.txt without duplicates, then rebuilds the About text, which
            ' reloads the extension list.
            cExtensions.removeDuplicateExtensions()
            populateAbout()
        Catch ex As Exception
            handleError("Error removing duplicate entries from extensions.txt file.", ex)
        End Try
    End Sub

    Private Sub chkOptionSaveAllLinks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOptionSaveAllLinks.CheckedChanged
        ' Changing an option only updates My.Settings in memory; it is written to disk when the
        ' Save button calls My.Settings.Save.
        My.Settings.Item("SAVEALL") = chkOptionSaveAllLinks.Checked
    End Sub

    Private Sub chkOptionSpawnNewInstance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOptionSpawnNewInstance.CheckedChanged
        My.Settings.Item("NEWINSTANCE") = chkOptionSpawnNewInstance.Checked
    End Sub

    Private Sub btnOptionsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsSave.Click
        My.Settings.Save()
        My.Settings.Reload()

        MessageBox.Show("Settings saved.", "Saved.", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub tvData_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvData.AfterSelect

    End Sub

    ''' <summary>
    ''' Collects every email address getEmails finds, line by line in file order; duplicates are
    ''' kept.
    ''' </summary>
    Public Class LSEmails
        Private lstEmails As List(Of String) = Nothing

        Public Function load(sFile As String) As List(Of String)
            Dim tmp As New List(Of String)
            ' The StreamReader is closed only on the normal path; an exception from getEmails
            ' leaves it open.
            Dim sReader As New IO.StreamReader(sFile)
            Do While sReader.Peek <> -1
                Dim lstLine As String = sReader.ReadLine
                Dim lstAddresses As List(Of String) = getEmails(lstLine)
                For Each Item As String In lstAddresses
                    tmp.Add(Item)
                Next
            Loop
            sReader.Close()
            sReader = Nothing
            Return tmp
        End Function
    End Class
    
    ''' <summary>
    ''' Collects links from each line with getLinks, keeping only the first copy of each, compared
    ''' on trimmed text and case-sensitively, in order of first appearance.
    ''' </summary>
    Public Class LSLinks
        Public Function load(sFile As String) As List(Of String)
            Dim tmp As New List(Of String)
            Dim sReader As New IO.StreamReader(sFile)
            Do While sReader.Peek <> -1
                Dim lstLine As List(Of String)
                Dim sLine As String = sReader.ReadLine
                lstLine = getLinks(sLine)
                For Each link As String In lstLine
                    Dim hasLink As Boolean = False
                    ' The duplicate check scans everything collected so far, so the cost grows
                    ' with the square of the link count.
                    For Each x As String In tmp
                        If x.Trim = link.Trim Then
                            hasLink = True
                            Exit For
                        End If
                    Next
                    If Not hasLink Then
                        tmp.Add(link)
                    End If
                Next
            Loop
            sReader.Close()
            sReader = Nothing
            Return tmp
        End Function
    End Class

    ''' <summary>
    ''' Reads "ext - description" lines from extensions.txt in the startup folder, keeping one entry
    ''' per extension; load caches its result between calls.
    ''' </summary>
    Public Class LSExtensions
        Private sExtensions As List(Of String) = Nothing

        ''' <summary>
        ''' Keeps the first line for each extension, compared on the part before the first "-",
        ''' trimmed and lower-cased, so "PDF - x" after "pdf - y" is dropped; the survivors are
        ''' sorted and written back over the file.
        ''' </summary>
        Public Sub removeDuplicateExtensions()
            Dim sFile As String = Application.StartupPath & "\extensions.txt"
            Dim sRdr As New IO.StreamReader(sFile)
            Dim tmp As New List(Of String)
            Do While sRdr.Peek <> -1
                Dim tmpExtension As String = sRdr.ReadLine
                If tmpExtension.Trim <> "" Then
                    Dim bFound As Boolean = True
                    For Each tmpLine As String In tmp
                        Try
                            If tmpLine.Split("-")(0).Trim.ToLower = tmpExtension.Split("-")(0).Trim.ToLower Then
                                bFound = False
                                Exit For
                            End If
                        Catch ex As Exception
                            bFound = False
                        End Try
                    Next
                    If bFound = True Then
                        tmp.Add(tmpExtension)
                    End If
                End If
            Loop
            sRdr.Close()
            sRdr = Nothing
            tmp.Sort()
            Dim tmpOut As String = ""
            For Each oLine As String In tmp
                tmpOut = tmpOut & oLine & vbNewLine
            Next
            saveStringToFile(tmpOut, Application.StartupPath & "\extensions.txt")
        End Sub

        ''' <summary>
        ''' Returns the cached list unless bForceReload is True or the cache is empty, in which case
        ''' extensions.txt is read again.
        ''' </summary>
        Public Function load(ByVal bForceReload As Boolean) As List(Of String)
            Try
                If bForceReload = False Then
                    If sExtensions IsNot Nothing Then
                        If sExtensions.Count > 0 Then
                            Return sExtensions
                        End If
                    End If
                End If
            Catch ex As Exception
                debugMessage(ex.Message)
            End Try
            If sExtensions IsNot Nothing Then
                ' Clearing empties the list object handed out earlier, so a caller still holding
                ' that reference sees it empty until it takes the new list.
                sExtensions.Clear()
            End If
            Dim sFile As String = Application.StartupPath & "\extensions.txt"
            Dim sRdr As New IO.StreamReader(sFile)
            Dim tmp As New List(Of String)
            Do While sRdr.Peek <> -1
                Dim tmpExtension As String = sRdr.ReadLine
                If tmpExtension.Trim <> "" Then
                    Dim bFound As Boolean = True
                    For Each tmpLine As String In tmp
                        Try
                            ' Same first-wins rule as removeDuplicateExtensions, but the file is
                            ' not rewritten.
                            If tmpLine.Split("-")(0).Trim.ToLower = tmpExtension.Split("-")(0).Trim.ToLower Then
                                bFound = False
                                Exit For
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    If bFound = True Then
                        tmp.Add(tmpExtension)
                    End If
                End If
            Loop
            sRdr.Close()
            sRdr = Nothing
            ' The new list becomes the cache and is returned by reference, so callers that sort
            ' it, as LoadLinkFile and populateAbout do, sort the cached copy too.
            sExtensions = tmp
            Return tmp
        End Function
    End Class

    ''' <summary>
    ''' Holds the scheme list read from uris.txt and uses it to pull URIs out of a whole file.
    ''' </summary>
    Public Class LSURIS
        Private sURIS As List(Of String) = Nothing
        Public Function load() As List(Of String)
            sURIS = textFileToList(Application.StartupPath & "\uris.txt")
            Return sURIS
        End Function

        ''' <summary>
        ''' Reads the whole file once, asks getURIs for each scheme in lower case, and merges the
        ''' results, dropping repeats compared trimmed and case-insensitively; the scheme list is
        ''' loaded on first use.
        ''' </summary>
        Public Function extract(ByVal sFile As String) As List(Of String)
            If sURIS Is Nothing Then
                sURIS = Me.load
            End If
            Dim lstURIS As New List(Of String)
            Dim sReader As New IO.StreamReader(sFile)
            Dim sContents As String = sReader.ReadToEnd()
            For Each sURI As String In sURIS
                Dim tmRes As List(Of String)
                ' When the loop reaches the "ftp" entry the UI gets one chance to process pending
                ' messages.
                If sURI.Trim.ToLower = "ftp" Then
                    Windows.Forms.Application.DoEvents()
                End If
                tmRes = getURIs(sContents, sURI.Trim.ToLower)
                For Each Line As String In tmRes
                    Dim bExists As Boolean = False
                    For Each tmp As String In lstURIS
                        If tmp.Trim.ToLower = Line.Trim.ToLower Then
                            bExists = True
                            Exit For
                        End If
                    Next
                    If Not bExists Then
                        lstURIS.Add(Line)
                    End If
                Next
            Next
            sReader.Close()
            Return lstURIS
        End Function
    End Class

    ''' <summary>
    ''' Pairs a domain with its link count for countlinks; count starts at 0 and is incremented by
    ''' the caller.
    ''' </summary>
    Public Class linkcount
        Private slink As String = ""
        Private icount As Integer = 0

        Property link As String
            Get
                Return slink
            End Get
            Set(value As String)
                slink = value
            End Set
        End Property

        Property count As Integer
            Get
                Return icount
            End Get
            Set(value As Integer)
                icount = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Supplies the generic and country-code top-level domain lists, each with a leading dot, built
    ''' on first call and returned as the same instance afterwards.
    ''' </summary>
    Public Class LSTLDS
        Private sTLDS As List(Of String) = Nothing
        Private sCCTLDS As List(Of String) = Nothing

        ''' <summary>
        ''' The cached list is returned by reference, so sorting it in frmMain changes the order
        ''' seen by later calls.
        ''' </summary>
        Public Function loadtlds() As List(Of String)
            If sTLDS IsNot Nothing Then
                Return sTLDS
            End If
            sTLDS = New List(Of String)
            sTLDS.Add(".aero")
            sTLDS.Add(".asia")
            sTLDS.Add(".biz")
            sTLDS.Add(".com")
            sTLDS.Add(".coop")
            sTLDS.Add(".info")
            sTLDS.Add(".int")
            sTLDS.Add(".jobs")
            sTLDS.Add(".mobi")
            sTLDS.Add(".museum")
            sTLDS.Add(".name")
            sTLDS.Add(".net")
            sTLDS.Add(".org")
            sTLDS.Add(".post")
            sTLDS.Add(".tel")
            sTLDS.Add(".travel")
            sTLDS.Add(".xxx")
            sTLDS.Add(".edu")
            sTLDS.Add(".gov")
            sTLDS.Add(".mil")
            Return sTLDS
        End Function
        ''' <summary>
        ''' Same caching as loadtlds; the entries are matched against host endings by
        ''' populateByDomainNameType, so each must keep its leading dot.
        ''' </summary>
        Public Function loadcctlds() As List(Of String)
            If sCCTLDS IsNot Nothing Then
                Return sCCTLDS
            End If
            sCCTLDS = New List(Of String)
            sCCTLDS.Add(".ac")
            sCCTLDS.Add(".ad")
            sCCTLDS.Add(".ae")
            sCCTLDS.Add(".af")
            sCCTLDS.Add(".ag")
            sCCTLDS.Add(".ai")
            sCCTLDS.Add(".al")
            sCCTLDS.Add(".am")
            sCCTLDS.Add(".an")
            sCCTLDS.Add(".ao")
            sCCTLDS.Add(".aq")
            sCCTLDS.Add(".ar")
            sCCTLDS.Add(".as")
            sCCTLDS.Add(".at")
            sCCTLDS.Add(".au")
            sCCTLDS.Add(".aw")
            sCCTLDS.Add(".ax")
            sCCTLDS.Add(".az")
            sCCTLDS.Add(".ba")
            sCCTLDS.Add(".bb")
            sCCTLDS.Add(".bd")
            sCCTLDS.Add(".be")
            sCCTLDS.Add(".bf")
            sCCTLDS.Add(".bg")
            sCCTLDS.Add(".bh")
            sCCTLDS.Add(".bi")
            sCCTLDS.Add(".bj")
            sCCTLDS.Add(".bm")
            sCCTLDS.Add(".bn")
            sCCTLDS.Add(".bo")
            sCCTLDS.Add(".br")
            sCCTLDS.Add(".bs")
            sCCTLDS.Add(".bt")
            sCCTLDS.Add(".bv")
            sCCTLDS.Add(".bw")
            sCCTLDS.Add(".by")
            sCCTLDS.Add(".bz")
            sCCTLDS.Add(".ca")
            sCCTLDS.Add(".cat")
            sCCTLDS.Add(".cc")
            sCCTLDS.Add(".cd")
            sCCTLDS.Add(".cf")
            sCCTLDS.Add(".cg")
            sCCTLDS.Add(".ch")
            sCCTLDS.Add(".ci")
            sCCTLDS.Add(".ck")
            sCCTLDS.Add(".cl")
            sCCTLDS.Add(".cm")
            sCCTLDS.Add(".cn")
            sCCTLDS.Add(".co")
            sCCTLDS.Add(".cr")
            sCCTLDS.Add(".cs")
            sCCTLDS.Add(".cu")
            sCCTLDS.Add(".cv")
            sCCTLDS.Add(".cx")
            sCCTLDS.Add(".cy")
            sCCTLDS.Add(".dd")
            sCCTLDS.Add(".de")
            sCCTLDS.Add(".dj")
            sCCTLDS.Add(".dk")
            sCCTLDS.Add(".dm")
            sCCTLDS.Add(".do")
            sCCTLDS.Add(".dz")
            sCCTLDS.Add(".ec")
            sCCTLDS.Add(".ee")
            sCCTLDS.Add(".eg")
            sCCTLDS.Add(".eh")
            sCCTLDS.Add(".er")
            sCCTLDS.Add(".es")
            sCCTLDS.Add(".et")
            sCCTLDS.Add(".eu")
            sCCTLDS.Add(".eus")
            sCCTLDS.Add(".fk")
            sCCTLDS.Add(".fm")
            sCCTLDS.Add(".fo")
            sCCTLDS.Add(".fr")
            sCCTLDS.Add(".ga")
            sCCTLDS.Add(".gal")
            sCCTLDS.Add(".gb")
            sCCTLDS.Add(".ge")
            sCCTLDS.Add(".gf")
            sCCTLDS.Add(".gg")
            sCCTLDS.Add(".gh")
            sCCTLDS.Add(".gi")
            sCCTLDS.Add(".gl")
            sCCTLDS.Add(".gm")
            sCCTLDS.Add(".gn")
            sCCTLDS.Add(".gp")
            sCCTLDS.Add(".gq")
            sCCTLDS.Add(".gr")
            sCCTLDS.Add(".gs")
            sCCTLDS.Add(".gt")
            sCCTLDS.Add(".gu")
            sCCTLDS.Add(".gw")
            sCCTLDS.Add(".gy")
            sCCTLDS.Add(".hk")
            sCCTLDS.Add(".hm")
            sCCTLDS.Add(".hn")
            sCCTLDS.Add(".hr")
            sCCTLDS.Add(".ht")
            sCCTLDS.Add(".hu")
            sCCTLDS.Add(".id")
            sCCTLDS.Add(".ie")
            sCCTLDS.Add(".il")
            sCCTLDS.Add(".im")
            sCCTLDS.Add(".in")
            sCCTLDS.Add(".io")
            sCCTLDS.Add(".iq")
            sCCTLDS.Add(".ir")
            sCCTLDS.Add(".is")
            sCCTLDS.Add(".it")
            sCCTLDS.Add(".je")
            sCCTLDS.Add(".jm")
            sCCTLDS.Add(".jo")
            sCCTLDS.Add(".jp")
            sCCTLDS.Add(".ke")
            sCCTLDS.Add(".kg")
            sCCTLDS.Add(".kh")
            sCCTLDS.Add(".ki")
            sCCTLDS.Add(".km")
            sCCTLDS.Add(".kn")
            sCCTLDS.Add(".kp")
            sCCTLDS.Add(".kr")
            sCCTLDS.Add(".kw")
            sCCTLDS.Add(".ky")
            sCCTLDS.Add(".kz")
            sCCTLDS.Add(".la")
            sCCTLDS.Add(".lb")
            sCCTLDS.Add(".lc")
            sCCTLDS.Add(".li")
            sCCTLDS.Add(".lk")
            sCCTLDS.Add(".lr")
            sCCTLDS.Add(".ls")
            sCCTLDS.Add(".lt")
            sCCTLDS.Add(".lu")
            sCCTLDS.Add(".lv")
            sCCTLDS.Add(".ly")
            sCCTLDS.Add(".ma")
            sCCTLDS.Add(".mc")
            sCCTLDS.Add(".md")
            sCCTLDS.Add(".me")
            sCCTLDS.Add(".mg")
            sCCTLDS.Add(".mh")
            sCCTLDS.Add(".mk")
            sCCTLDS.Add(".ml")
            sCCTLDS.Add(".mm")
            sCCTLDS.Add(".mn")
            sCCTLDS.Add(".mo")
            sCCTLDS.Add(".mp")
            sCCTLDS.Add(".mq")
            sCCTLDS.Add(".mr")
            sCCTLDS.Add(".ms")
            sCCTLDS.Add(".mt")
            sCCTLDS.Add(".mu")
            sCCTLDS.Add(".mv")
            sCCTLDS.Add(".mw")
            sCCTLDS.Add(".mx")
            sCCTLDS.Add(".my")
            sCCTLDS.Add(".mz")
            sCCTLDS.Add(".na")
            sCCTLDS.Add(".nc")
            sCCTLDS.Add(".ne")
            sCCTLDS.Add(".nf")
            sCCTLDS.Add(".ng")
            sCCTLDS.Add(".ni")
            sCCTLDS.Add(".nl")
            sCCTLDS.Add(".no")
            sCCTLDS.Add(".np")
            sCCTLDS.Add(".nr")
            sCCTLDS.Add(".nu")
            sCCTLDS.Add(".nz")
            sCCTLDS.Add(".om")
            sCCTLDS.Add(".pa")
            sCCTLDS.Add(".pe")
            sCCTLDS.Add(".pf")
            sCCTLDS.Add(".pg")
            sCCTLDS.Add(".ph")
            sCCTLDS.Add(".pk")
            sCCTLDS.Add(".pl")
            sCCTLDS.Add(".pm")
            sCCTLDS.Add(".pn")
            sCCTLDS.Add(".pr")
            sCCTLDS.Add(".ps")
            sCCTLDS.Add(".pt")
            sCCTLDS.Add(".pw")
            sCCTLDS.Add(".py")
            sCCTLDS.Add(".qa")
            sCCTLDS.Add(".re")
            sCCTLDS.Add(".ro")
            sCCTLDS.Add(".rs")
            sCCTLDS.Add(".ru")
            sCCTLDS.Add(".rw")
            sCCTLDS.Add(".sa")
            sCCTLDS.Add(".sb")
            sCCTLDS.Add(".sc")
            sCCTLDS.Add(".sd")
            sCCTLDS.Add(".se")
            sCCTLDS.Add(".sg")
            sCCTLDS.Add(".sh")
            sCCTLDS.Add(".si")
            sCCTLDS.Add(".sj")
            sCCTLDS.Add(".sk")
            sCCTLDS.Add(".sl")
            sCCTLDS.Add(".sm")
            sCCTLDS.Add(".sn")
            sCCTLDS.Add(".so")
            sCCTLDS.Add(".sr")
            sCCTLDS.Add(".st")
            sCCTLDS.Add(".su")
            sCCTLDS.Add(".sv")
            sCCTLDS.Add(".sx")
            sCCTLDS.Add(".sy")
            sCCTLDS.Add(".sz")
            sCCTLDS.Add(".tc")
            sCCTLDS.Add(".td")
            sCCTLDS.Add(".tf")
            sCCTLDS.Add(".tg")
            sCCTLDS.Add(".th")
            sCCTLDS.Add(".tj")
            sCCTLDS.Add(".tk")
            sCCTLDS.Add(".tl")
            sCCTLDS.Add(".tm")
            sCCTLDS.Add(".tn")
            sCCTLDS.Add(".to")
            sCCTLDS.Add(".tp")
            sCCTLDS.Add(".tr")
            sCCTLDS.Add(".tt")
            sCCTLDS.Add(".tv")
            sCCTLDS.Add(".tw")
            sCCTLDS.Add(".tz")
            sCCTLDS.Add(".ua")
            sCCTLDS.Add(".ug")
            sCCTLDS.Add(".uk")
            sCCTLDS.Add(".us")
            sCCTLDS.Add(".uy")
            sCCTLDS.Add(".uz")
            sCCTLDS.Add(".va")
            sCCTLDS.Add(".vc")
            sCCTLDS.Add(".ve")
            sCCTLDS.Add(".vg")
            sCCTLDS.Add(".vi")
            sCCTLDS.Add(".vn")
            sCCTLDS.Add(".vu")
            sCCTLDS.Add(".wf")
            sCCTLDS.Add(".ws")
            sCCTLDS.Add(".ye")
            sCCTLDS.Add(".yt")
            sCCTLDS.Add(".yu")
            sCCTLDS.Add(".za")
            sCCTLDS.Add(".zm")
            sCCTLDS.Add(".zw")
            Return sCCTLDS
        End Function
    End Class

End Class
