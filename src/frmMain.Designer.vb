<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.tpBrowser = New System.Windows.Forms.TabPage()
        Me.txtWBLocation = New System.Windows.Forms.TextBox()
        Me.wbPreview = New System.Windows.Forms.WebBrowser()
        Me.cbPreviewUrl = New System.Windows.Forms.CheckBox()
        Me.tpGraph = New System.Windows.Forms.TabPage()
        Me.chtStats = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.tpStats = New System.Windows.Forms.TabPage()
        Me.cmbStatsFilter = New System.Windows.Forms.ComboBox()
        Me.lblStatsFilter = New System.Windows.Forms.Label()
        Me.tvStats = New System.Windows.Forms.TreeView()
        Me.tpData = New System.Windows.Forms.TabPage()
        Me.cmbDataFilter = New System.Windows.Forms.ComboBox()
        Me.btnExportArchive = New System.Windows.Forms.Button()
        Me.btnClearArchive = New System.Windows.Forms.Button()
        Me.btnLoadArchive = New System.Windows.Forms.Button()
        Me.btnLoadURL = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDataLoadFile = New System.Windows.Forms.Button()
        Me.tvData = New System.Windows.Forms.TreeView()
        Me.tcTab = New System.Windows.Forms.TabControl()
        Me.tpSource = New System.Windows.Forms.TabPage()
        Me.btnSourceSaveToFile = New System.Windows.Forms.Button()
        Me.chkSourceEnableWordWrap = New System.Windows.Forms.CheckBox()
        Me.btnSourceCopyToClipboard = New System.Windows.Forms.Button()
        Me.txtSourcePageSource = New System.Windows.Forms.TextBox()
        Me.lblSourceURL = New System.Windows.Forms.Label()
        Me.tpAbout = New System.Windows.Forms.TabPage()
        Me.gbOptions = New System.Windows.Forms.GroupBox()
        Me.btnOptionsSave = New System.Windows.Forms.Button()
        Me.chkOptionSpawnNewInstance = New System.Windows.Forms.CheckBox()
        Me.chkOptionSaveAllLinks = New System.Windows.Forms.CheckBox()
        Me.btnOptionsClearDuplicateExtensions = New System.Windows.Forms.Button()
        Me.txtAboutText = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAboutTitle = New System.Windows.Forms.Label()
        Me.tpBrowser.SuspendLayout()
        Me.tpGraph.SuspendLayout()
        CType(Me.chtStats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpStats.SuspendLayout()
        Me.tpData.SuspendLayout()
        Me.tcTab.SuspendLayout()
        Me.tpSource.SuspendLayout()
        Me.tpAbout.SuspendLayout()
        Me.gbOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpBrowser
        '
        Me.tpBrowser.Controls.Add(Me.txtWBLocation)
        Me.tpBrowser.Controls.Add(Me.wbPreview)
        Me.tpBrowser.Controls.Add(Me.cbPreviewUrl)
        Me.tpBrowser.Location = New System.Drawing.Point(4, 25)
        Me.tpBrowser.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpBrowser.Name = "tpBrowser"
        Me.tpBrowser.Size = New System.Drawing.Size(1821, 850)
        Me.tpBrowser.TabIndex = 3
        Me.tpBrowser.Text = "Browser"
        Me.tpBrowser.UseVisualStyleBackColor = True
        '
        'txtWBLocation
        '
        Me.txtWBLocation.Location = New System.Drawing.Point(171, 5)
        Me.txtWBLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtWBLocation.Name = "txtWBLocation"
        Me.txtWBLocation.ReadOnly = True
        Me.txtWBLocation.Size = New System.Drawing.Size(1639, 22)
        Me.txtWBLocation.TabIndex = 14
        '
        'wbPreview
        '
        Me.wbPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbPreview.Location = New System.Drawing.Point(4, 32)
        Me.wbPreview.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.wbPreview.MinimumSize = New System.Drawing.Size(27, 25)
        Me.wbPreview.Name = "wbPreview"
        Me.wbPreview.Size = New System.Drawing.Size(1807, 823)
        Me.wbPreview.TabIndex = 12
        '
        'cbPreviewUrl
        '
        Me.cbPreviewUrl.AutoSize = True
        Me.cbPreviewUrl.Location = New System.Drawing.Point(4, 4)
        Me.cbPreviewUrl.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cbPreviewUrl.Name = "cbPreviewUrl"
        Me.cbPreviewUrl.Size = New System.Drawing.Size(150, 21)
        Me.cbPreviewUrl.TabIndex = 13
        Me.cbPreviewUrl.Text = "Auto preview URLs"
        Me.cbPreviewUrl.UseVisualStyleBackColor = True
        '
        'tpGraph
        '
        Me.tpGraph.Controls.Add(Me.chtStats)
        Me.tpGraph.Location = New System.Drawing.Point(4, 25)
        Me.tpGraph.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpGraph.Name = "tpGraph"
        Me.tpGraph.Size = New System.Drawing.Size(1821, 850)
        Me.tpGraph.TabIndex = 2
        Me.tpGraph.Text = "Graph"
        Me.tpGraph.UseVisualStyleBackColor = True
        '
        'chtStats
        '
        Me.chtStats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.Name = "ChartArea1"
        Me.chtStats.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.chtStats.Legends.Add(Legend1)
        Me.chtStats.Location = New System.Drawing.Point(4, 4)
        Me.chtStats.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chtStats.Name = "chtStats"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.chtStats.Series.Add(Series1)
        Me.chtStats.Size = New System.Drawing.Size(1793, 852)
        Me.chtStats.TabIndex = 4
        Me.chtStats.Text = "Stats"
        '
        'tpStats
        '
        Me.tpStats.Controls.Add(Me.cmbStatsFilter)
        Me.tpStats.Controls.Add(Me.lblStatsFilter)
        Me.tpStats.Controls.Add(Me.tvStats)
        Me.tpStats.Location = New System.Drawing.Point(4, 25)
        Me.tpStats.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpStats.Name = "tpStats"
        Me.tpStats.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpStats.Size = New System.Drawing.Size(1821, 850)
        Me.tpStats.TabIndex = 1
        Me.tpStats.Text = "Statistics"
        Me.tpStats.UseVisualStyleBackColor = True
        '
        'cmbStatsFilter
        '
        Me.cmbStatsFilter.FormattingEnabled = True
        Me.cmbStatsFilter.Location = New System.Drawing.Point(71, 4)
        Me.cmbStatsFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbStatsFilter.Name = "cmbStatsFilter"
        Me.cmbStatsFilter.Size = New System.Drawing.Size(1735, 24)
        Me.cmbStatsFilter.TabIndex = 20
        '
        'lblStatsFilter
        '
        Me.lblStatsFilter.AutoSize = True
        Me.lblStatsFilter.Location = New System.Drawing.Point(8, 7)
        Me.lblStatsFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatsFilter.Name = "lblStatsFilter"
        Me.lblStatsFilter.Size = New System.Drawing.Size(53, 17)
        Me.lblStatsFilter.TabIndex = 19
        Me.lblStatsFilter.Text = "Search"
        '
        'tvStats
        '
        Me.tvStats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvStats.Location = New System.Drawing.Point(4, 33)
        Me.tvStats.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tvStats.Name = "tvStats"
        Me.tvStats.Size = New System.Drawing.Size(1801, 818)
        Me.tvStats.TabIndex = 11
        '
        'tpData
        '
        Me.tpData.Controls.Add(Me.cmbDataFilter)
        Me.tpData.Controls.Add(Me.btnExportArchive)
        Me.tpData.Controls.Add(Me.btnClearArchive)
        Me.tpData.Controls.Add(Me.btnLoadArchive)
        Me.tpData.Controls.Add(Me.btnLoadURL)
        Me.tpData.Controls.Add(Me.Label1)
        Me.tpData.Controls.Add(Me.btnDataLoadFile)
        Me.tpData.Controls.Add(Me.tvData)
        Me.tpData.Location = New System.Drawing.Point(4, 25)
        Me.tpData.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpData.Name = "tpData"
        Me.tpData.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpData.Size = New System.Drawing.Size(1821, 850)
        Me.tpData.TabIndex = 0
        Me.tpData.Text = "Data"
        Me.tpData.UseVisualStyleBackColor = True
        '
        'cmbDataFilter
        '
        Me.cmbDataFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDataFilter.FormattingEnabled = True
        Me.cmbDataFilter.Location = New System.Drawing.Point(72, 2)
        Me.cmbDataFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDataFilter.Name = "cmbDataFilter"
        Me.cmbDataFilter.Size = New System.Drawing.Size(1733, 24)
        Me.cmbDataFilter.TabIndex = 23
        '
        'btnExportArchive
        '
        Me.btnExportArchive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExportArchive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportArchive.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExportArchive.Location = New System.Drawing.Point(143, 809)
        Me.btnExportArchive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnExportArchive.Name = "btnExportArchive"
        Me.btnExportArchive.Size = New System.Drawing.Size(131, 31)
        Me.btnExportArchive.TabIndex = 22
        Me.btnExportArchive.Text = "Export archive"
        Me.btnExportArchive.UseVisualStyleBackColor = False
        '
        'btnClearArchive
        '
        Me.btnClearArchive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClearArchive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearArchive.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClearArchive.Location = New System.Drawing.Point(4, 809)
        Me.btnClearArchive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnClearArchive.Name = "btnClearArchive"
        Me.btnClearArchive.Size = New System.Drawing.Size(131, 31)
        Me.btnClearArchive.TabIndex = 21
        Me.btnClearArchive.Text = "Clear archive"
        Me.btnClearArchive.UseVisualStyleBackColor = False
        '
        'btnLoadArchive
        '
        Me.btnLoadArchive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadArchive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoadArchive.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLoadArchive.Location = New System.Drawing.Point(281, 809)
        Me.btnLoadArchive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnLoadArchive.Name = "btnLoadArchive"
        Me.btnLoadArchive.Size = New System.Drawing.Size(131, 31)
        Me.btnLoadArchive.TabIndex = 20
        Me.btnLoadArchive.Text = "Load archive"
        Me.btnLoadArchive.UseVisualStyleBackColor = False
        '
        'btnLoadURL
        '
        Me.btnLoadURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoadURL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLoadURL.Location = New System.Drawing.Point(1593, 809)
        Me.btnLoadURL.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnLoadURL.Name = "btnLoadURL"
        Me.btnLoadURL.Size = New System.Drawing.Size(103, 31)
        Me.btnLoadURL.TabIndex = 19
        Me.btnLoadURL.Text = "Load url"
        Me.btnLoadURL.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 17)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Search"
        '
        'btnDataLoadFile
        '
        Me.btnDataLoadFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDataLoadFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDataLoadFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDataLoadFile.Location = New System.Drawing.Point(1704, 809)
        Me.btnDataLoadFile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnDataLoadFile.Name = "btnDataLoadFile"
        Me.btnDataLoadFile.Size = New System.Drawing.Size(103, 31)
        Me.btnDataLoadFile.TabIndex = 2
        Me.btnDataLoadFile.Text = "Load file"
        Me.btnDataLoadFile.UseVisualStyleBackColor = False
        '
        'tvData
        '
        Me.tvData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvData.Location = New System.Drawing.Point(4, 32)
        Me.tvData.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tvData.Name = "tvData"
        Me.tvData.Size = New System.Drawing.Size(1801, 768)
        Me.tvData.TabIndex = 9
        '
        'tcTab
        '
        Me.tcTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcTab.Controls.Add(Me.tpData)
        Me.tcTab.Controls.Add(Me.tpStats)
        Me.tcTab.Controls.Add(Me.tpGraph)
        Me.tcTab.Controls.Add(Me.tpBrowser)
        Me.tcTab.Controls.Add(Me.tpSource)
        Me.tcTab.Controls.Add(Me.tpAbout)
        Me.tcTab.Location = New System.Drawing.Point(9, 14)
        Me.tcTab.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tcTab.Name = "tcTab"
        Me.tcTab.SelectedIndex = 0
        Me.tcTab.Size = New System.Drawing.Size(1829, 879)
        Me.tcTab.TabIndex = 16
        '
        'tpSource
        '
        Me.tpSource.Controls.Add(Me.btnSourceSaveToFile)
        Me.tpSource.Controls.Add(Me.chkSourceEnableWordWrap)
        Me.tpSource.Controls.Add(Me.btnSourceCopyToClipboard)
        Me.tpSource.Controls.Add(Me.txtSourcePageSource)
        Me.tpSource.Controls.Add(Me.lblSourceURL)
        Me.tpSource.Location = New System.Drawing.Point(4, 25)
        Me.tpSource.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpSource.Name = "tpSource"
        Me.tpSource.Size = New System.Drawing.Size(1821, 850)
        Me.tpSource.TabIndex = 5
        Me.tpSource.Text = "Source"
        Me.tpSource.UseVisualStyleBackColor = True
        '
        'btnSourceSaveToFile
        '
        Me.btnSourceSaveToFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSourceSaveToFile.Location = New System.Drawing.Point(1491, 821)
        Me.btnSourceSaveToFile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSourceSaveToFile.Name = "btnSourceSaveToFile"
        Me.btnSourceSaveToFile.Size = New System.Drawing.Size(156, 28)
        Me.btnSourceSaveToFile.TabIndex = 4
        Me.btnSourceSaveToFile.Text = "Save to file"
        Me.btnSourceSaveToFile.UseVisualStyleBackColor = True
        '
        'chkSourceEnableWordWrap
        '
        Me.chkSourceEnableWordWrap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSourceEnableWordWrap.AutoSize = True
        Me.chkSourceEnableWordWrap.Location = New System.Drawing.Point(8, 828)
        Me.chkSourceEnableWordWrap.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkSourceEnableWordWrap.Name = "chkSourceEnableWordWrap"
        Me.chkSourceEnableWordWrap.Size = New System.Drawing.Size(142, 21)
        Me.chkSourceEnableWordWrap.TabIndex = 3
        Me.chkSourceEnableWordWrap.Text = "Enable word wrap"
        Me.chkSourceEnableWordWrap.UseVisualStyleBackColor = True
        '
        'btnSourceCopyToClipboard
        '
        Me.btnSourceCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSourceCopyToClipboard.Location = New System.Drawing.Point(1655, 821)
        Me.btnSourceCopyToClipboard.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSourceCopyToClipboard.Name = "btnSourceCopyToClipboard"
        Me.btnSourceCopyToClipboard.Size = New System.Drawing.Size(156, 28)
        Me.btnSourceCopyToClipboard.TabIndex = 2
        Me.btnSourceCopyToClipboard.Text = "Copy to clipboard"
        Me.btnSourceCopyToClipboard.UseVisualStyleBackColor = True
        '
        'txtSourcePageSource
        '
        Me.txtSourcePageSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourcePageSource.Location = New System.Drawing.Point(8, 31)
        Me.txtSourcePageSource.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSourcePageSource.Multiline = True
        Me.txtSourcePageSource.Name = "txtSourcePageSource"
        Me.txtSourcePageSource.ReadOnly = True
        Me.txtSourcePageSource.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSourcePageSource.Size = New System.Drawing.Size(1801, 788)
        Me.txtSourcePageSource.TabIndex = 1
        Me.txtSourcePageSource.WordWrap = False
        '
        'lblSourceURL
        '
        Me.lblSourceURL.AutoSize = True
        Me.lblSourceURL.Location = New System.Drawing.Point(4, 11)
        Me.lblSourceURL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSourceURL.Name = "lblSourceURL"
        Me.lblSourceURL.Size = New System.Drawing.Size(417, 17)
        Me.lblSourceURL.TabIndex = 0
        Me.lblSourceURL.Text = "URL : No source fetched yet. Right click on the treeview controls."
        '
        'tpAbout
        '
        Me.tpAbout.Controls.Add(Me.gbOptions)
        Me.tpAbout.Controls.Add(Me.txtAboutText)
        Me.tpAbout.Controls.Add(Me.Label2)
        Me.tpAbout.Controls.Add(Me.lblAboutTitle)
        Me.tpAbout.Location = New System.Drawing.Point(4, 25)
        Me.tpAbout.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpAbout.Name = "tpAbout"
        Me.tpAbout.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tpAbout.Size = New System.Drawing.Size(1821, 850)
        Me.tpAbout.TabIndex = 6
        Me.tpAbout.Text = "About"
        Me.tpAbout.UseVisualStyleBackColor = True
        '
        'gbOptions
        '
        Me.gbOptions.Controls.Add(Me.btnOptionsSave)
        Me.gbOptions.Controls.Add(Me.chkOptionSpawnNewInstance)
        Me.gbOptions.Controls.Add(Me.chkOptionSaveAllLinks)
        Me.gbOptions.Controls.Add(Me.btnOptionsClearDuplicateExtensions)
        Me.gbOptions.Location = New System.Drawing.Point(272, 0)
        Me.gbOptions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbOptions.Name = "gbOptions"
        Me.gbOptions.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbOptions.Size = New System.Drawing.Size(587, 75)
        Me.gbOptions.TabIndex = 3
        Me.gbOptions.TabStop = False
        Me.gbOptions.Text = "Additional options"
        '
        'btnOptionsSave
        '
        Me.btnOptionsSave.BackColor = System.Drawing.Color.Lime
        Me.btnOptionsSave.Location = New System.Drawing.Point(428, 23)
        Me.btnOptionsSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnOptionsSave.Name = "btnOptionsSave"
        Me.btnOptionsSave.Size = New System.Drawing.Size(148, 43)
        Me.btnOptionsSave.TabIndex = 3
        Me.btnOptionsSave.Text = "Apply"
        Me.btnOptionsSave.UseVisualStyleBackColor = False
        '
        'chkOptionSpawnNewInstance
        '
        Me.chkOptionSpawnNewInstance.AutoSize = True
        Me.chkOptionSpawnNewInstance.Location = New System.Drawing.Point(8, 18)
        Me.chkOptionSpawnNewInstance.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkOptionSpawnNewInstance.Name = "chkOptionSpawnNewInstance"
        Me.chkOptionSpawnNewInstance.Size = New System.Drawing.Size(248, 21)
        Me.chkOptionSpawnNewInstance.TabIndex = 2
        Me.chkOptionSpawnNewInstance.Text = "Spawn new instance on data mine."
        Me.chkOptionSpawnNewInstance.UseVisualStyleBackColor = True
        '
        'chkOptionSaveAllLinks
        '
        Me.chkOptionSaveAllLinks.AutoSize = True
        Me.chkOptionSaveAllLinks.Location = New System.Drawing.Point(8, 47)
        Me.chkOptionSaveAllLinks.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkOptionSaveAllLinks.Name = "chkOptionSaveAllLinks"
        Me.chkOptionSaveAllLinks.Size = New System.Drawing.Size(204, 21)
        Me.chkOptionSaveAllLinks.TabIndex = 1
        Me.chkOptionSaveAllLinks.Text = "Save all links to archive file."
        Me.chkOptionSaveAllLinks.UseVisualStyleBackColor = True
        '
        'btnOptionsClearDuplicateExtensions
        '
        Me.btnOptionsClearDuplicateExtensions.Location = New System.Drawing.Point(272, 25)
        Me.btnOptionsClearDuplicateExtensions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnOptionsClearDuplicateExtensions.Name = "btnOptionsClearDuplicateExtensions"
        Me.btnOptionsClearDuplicateExtensions.Size = New System.Drawing.Size(148, 43)
        Me.btnOptionsClearDuplicateExtensions.TabIndex = 0
        Me.btnOptionsClearDuplicateExtensions.Text = "Clear duplicates from extensions file."
        Me.btnOptionsClearDuplicateExtensions.UseVisualStyleBackColor = True
        '
        'txtAboutText
        '
        Me.txtAboutText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAboutText.Location = New System.Drawing.Point(4, 82)
        Me.txtAboutText.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAboutText.Multiline = True
        Me.txtAboutText.Name = "txtAboutText"
        Me.txtAboutText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAboutText.Size = New System.Drawing.Size(1803, 768)
        Me.txtAboutText.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(109, 59)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Extract all the links"
        '
        'lblAboutTitle
        '
        Me.lblAboutTitle.AutoSize = True
        Me.lblAboutTitle.Font = New System.Drawing.Font("Verdana", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAboutTitle.Location = New System.Drawing.Point(8, 4)
        Me.lblAboutTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAboutTitle.Name = "lblAboutTitle"
        Me.lblAboutTitle.Size = New System.Drawing.Size(244, 57)
        Me.lblAboutTitle.TabIndex = 0
        Me.lblAboutTitle.Text = "LinkStats"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1848, 921)
        Me.Controls.Add(Me.tcTab)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmMain"
        Me.RightToLeftLayout = True
        Me.Text = "LinkStats"
        Me.tpBrowser.ResumeLayout(False)
        Me.tpBrowser.PerformLayout()
        Me.tpGraph.ResumeLayout(False)
        CType(Me.chtStats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpStats.ResumeLayout(False)
        Me.tpStats.PerformLayout()
        Me.tpData.ResumeLayout(False)
        Me.tpData.PerformLayout()
        Me.tcTab.ResumeLayout(False)
        Me.tpSource.ResumeLayout(False)
        Me.tpSource.PerformLayout()
        Me.tpAbout.ResumeLayout(False)
        Me.tpAbout.PerformLayout()
        Me.gbOptions.ResumeLayout(False)
        Me.gbOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tpBrowser As System.Windows.Forms.TabPage
    Friend WithEvents wbPreview As System.Windows.Forms.WebBrowser
    Friend WithEvents cbPreviewUrl As System.Windows.Forms.CheckBox
    Friend WithEvents tpGraph As System.Windows.Forms.TabPage
    Friend WithEvents chtStats As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents tpStats As System.Windows.Forms.TabPage
    Friend WithEvents tvStats As System.Windows.Forms.TreeView
    Friend WithEvents tpData As System.Windows.Forms.TabPage
    Friend WithEvents tvData As System.Windows.Forms.TreeView
    Friend WithEvents btnDataLoadFile As System.Windows.Forms.Button
    Friend WithEvents tcTab As System.Windows.Forms.TabControl
    Friend WithEvents tpSource As System.Windows.Forms.TabPage
    Friend WithEvents btnSourceCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents txtSourcePageSource As System.Windows.Forms.TextBox
    Friend WithEvents lblSourceURL As System.Windows.Forms.Label
    Friend WithEvents chkSourceEnableWordWrap As System.Windows.Forms.CheckBox
    Friend WithEvents txtWBLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStatsFilter As System.Windows.Forms.Label
    Friend WithEvents btnSourceSaveToFile As System.Windows.Forms.Button
    Friend WithEvents btnLoadURL As System.Windows.Forms.Button
    Friend WithEvents tpAbout As System.Windows.Forms.TabPage
    Friend WithEvents txtAboutText As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblAboutTitle As System.Windows.Forms.Label
    Friend WithEvents btnLoadArchive As System.Windows.Forms.Button
    Friend WithEvents btnClearArchive As System.Windows.Forms.Button
    Friend WithEvents btnExportArchive As System.Windows.Forms.Button
    Friend WithEvents cmbDataFilter As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStatsFilter As System.Windows.Forms.ComboBox
    Friend WithEvents gbOptions As System.Windows.Forms.GroupBox
    Friend WithEvents btnOptionsClearDuplicateExtensions As System.Windows.Forms.Button
    Friend WithEvents chkOptionSpawnNewInstance As System.Windows.Forms.CheckBox
    Friend WithEvents chkOptionSaveAllLinks As System.Windows.Forms.CheckBox
    Friend WithEvents btnOptionsSave As System.Windows.Forms.Button

End Class
