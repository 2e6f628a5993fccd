Option Strict Off

Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.File
Imports System.IO.Directory
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0R, 0R)
        Dim DataPoint2 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0R, 0R)
        Dim DataPoint3 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0R, 0R)
        Dim DataPoint4 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0R, 0R)
        Dim DataPoint5 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0R, 0R)
        Dim DataPoint6 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0R, 0R)
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuOpen = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuView = New System.Windows.Forms.MenuItem()
        Me.mnuExpandAll = New System.Windows.Forms.MenuItem()
        Me.mnuCollapseAll = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripLabel()
        Me.labProgress = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripProgressBar2 = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.TabPageStats = New System.Windows.Forms.TabPage()
        Me.TabStats = New System.Windows.Forms.TabControl()
        Me.TabPageStatTotals = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rtbErrors = New System.Windows.Forms.RichTextBox()
        Me.TabPageStatSelect = New System.Windows.Forms.TabPage()
        Me.ListViewStatsSelect = New System.Windows.Forms.ListView()
        Me.TabPageStatDelete = New System.Windows.Forms.TabPage()
        Me.ListViewStatsDelete = New System.Windows.Forms.ListView()
        Me.TabPageStatInsert = New System.Windows.Forms.TabPage()
        Me.ListViewStatsInsert = New System.Windows.Forms.ListView()
        Me.TabPageStatUpdate = New System.Windows.Forms.TabPage()
        Me.ListViewStatsUpdate = New System.Windows.Forms.ListView()
        Me.TabPageStatEvents = New System.Windows.Forms.TabPage()
        Me.ListViewStatsEvents = New System.Windows.Forms.ListView()
        Me.TabPageStatExternal = New System.Windows.Forms.TabPage()
        Me.ListViewStatsExternal = New System.Windows.Forms.ListView()
        Me.TabPageStatOther = New System.Windows.Forms.TabPage()
        Me.ListViewStatsOtherCalls = New System.Windows.Forms.ListView()
        Me.TabPageExecPath = New System.Windows.Forms.TabPage()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.PlanTreeView = New System.Windows.Forms.TreeView()
        Me.TraceDetailBox = New System.Windows.Forms.RichTextBox()
        Me.TabPageSQL = New System.Windows.Forms.TabPage()
        Me.TabSQL = New System.Windows.Forms.TabControl()
        Me.TabPageSQLAll = New System.Windows.Forms.TabPage()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.ListViewSQLAll = New System.Windows.Forms.ListView()
        Me.SQLDetails_All = New System.Windows.Forms.RichTextBox()
        Me.TabPageSQLWhere = New System.Windows.Forms.TabPage()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.ListViewSQLWhere = New System.Windows.Forms.ListView()
        Me.SQLDetails_Where = New System.Windows.Forms.RichTextBox()
        Me.TabPageSQLFrom = New System.Windows.Forms.TabPage()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.ListViewSQLFrom = New System.Windows.Forms.ListView()
        Me.SQLDetails_From = New System.Windows.Forms.RichTextBox()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader36 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader37 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader41 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader42 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader43 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader44 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader45 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader47 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader48 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader49 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader50 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader51 = New System.Windows.Forms.ColumnHeader()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.TabPageStats.SuspendLayout()
        Me.TabStats.SuspendLayout()
        Me.TabPageStatTotals.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPageStatSelect.SuspendLayout()
        Me.TabPageStatDelete.SuspendLayout()
        Me.TabPageStatInsert.SuspendLayout()
        Me.TabPageStatUpdate.SuspendLayout()
        Me.TabPageStatEvents.SuspendLayout()
        Me.TabPageStatExternal.SuspendLayout()
        Me.TabPageStatOther.SuspendLayout()
        Me.TabPageExecPath.SuspendLayout()
        Me.TabPageSQL.SuspendLayout()
        Me.TabSQL.SuspendLayout()
        Me.TabPageSQLAll.SuspendLayout()
        Me.TabPageSQLWhere.SuspendLayout()
        Me.TabPageSQLFrom.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.mnuView, Me.mnuHelp})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.MenuItem3, Me.MenuItem2})
        Me.MenuItem1.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Text = "&Open..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "E&xit"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExpandAll, Me.mnuCollapseAll})
        Me.mnuView.Enabled = False
        Me.mnuView.Text = "&View"
        '
        'mnuExpandAll
        '
        Me.mnuExpandAll.Index = 0
        Me.mnuExpandAll.Enabled = False
        Me.mnuExpandAll.Text = "&Expand All"
        '
        'mnuCollapseAll
        '
        Me.mnuCollapseAll.Index = 1
        Me.mnuCollapseAll.Enabled = False
        Me.mnuCollapseAll.Text = "&Collapse All"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Index = 0
        Me.mnuHelpAbout.Text = "&About..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.ToolStripProgressBar1, Me.labProgress, Me.ToolStripProgressBar2, Me.btnCancel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1016, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Text = "&Open"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Text = "|"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = ""
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Text = ""
        '
        'labProgress
        '
        Me.labProgress.Name = "labProgress"
        Me.labProgress.Text = "Ready"
        '
        'ToolStripProgressBar2
        '
        Me.ToolStripProgressBar2.Name = "ToolStripProgressBar2"
        Me.ToolStripProgressBar2.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripProgressBar2.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 678)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar1.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 26)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(103, 26)
        '
        'CopyToolStripMenuItem1
        '
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        Me.CopyToolStripMenuItem1.Size = New System.Drawing.Size(102, 22)
        Me.CopyToolStripMenuItem1.Text = "Copy"
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.TabPageStats)
        Me.TabMain.Controls.Add(Me.TabPageExecPath)
        Me.TabMain.Controls.Add(Me.TabPageSQL)
        Me.TabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMain.Location = New System.Drawing.Point(0, 0)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(1000, 600)
        Me.TabMain.TabIndex = 1
        '
        'TabPageStats
        '
        Me.TabPageStats.Controls.Add(Me.TabStats)
        Me.TabPageStats.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStats.Name = "TabPageStats"
        Me.TabPageStats.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStats.TabIndex = 0
        Me.TabPageStats.Text = "Statistics"
        Me.TabPageStats.UseVisualStyleBackColor = True
        '
        'TabStats
        '
        Me.TabStats.Controls.Add(Me.TabPageStatTotals)
        Me.TabStats.Controls.Add(Me.TabPageStatSelect)
        Me.TabStats.Controls.Add(Me.TabPageStatDelete)
        Me.TabStats.Controls.Add(Me.TabPageStatInsert)
        Me.TabStats.Controls.Add(Me.TabPageStatUpdate)
        Me.TabStats.Controls.Add(Me.TabPageStatEvents)
        Me.TabStats.Controls.Add(Me.TabPageStatExternal)
        Me.TabStats.Controls.Add(Me.TabPageStatOther)
        Me.TabStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabStats.Location = New System.Drawing.Point(0, 0)
        Me.TabStats.Name = "TabStats"
        Me.TabStats.SelectedIndex = 0
        Me.TabStats.Size = New System.Drawing.Size(1000, 600)
        Me.TabStats.TabIndex = 0
        '
        'TabPageStatTotals
        '
        Me.TabPageStatTotals.Controls.Add(Me.SplitContainer1)
        Me.TabPageStatTotals.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStatTotals.Name = "TabPageStatTotals"
        Me.TabPageStatTotals.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStatTotals.TabIndex = 0
        Me.TabPageStatTotals.Text = "Totals"
        Me.TabPageStatTotals.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(992, 574)
        Me.SplitContainer1.SplitterDistance = 420
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer2.Size = New System.Drawing.Size(992, 420)
        Me.SplitContainer2.SplitterDistance = 494
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Chart1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Chart2)
        Me.SplitContainer3.Size = New System.Drawing.Size(494, 420)
        Me.SplitContainer3.SplitterDistance = 245
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.Chart3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.Chart4)
        Me.SplitContainer4.Size = New System.Drawing.Size(494, 420)
        Me.SplitContainer4.SplitterDistance = 245
        Me.SplitContainer4.TabIndex = 0
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Enabled = False
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
        Series1.Legend = "Legend1"
        Series1.Name = "Duration"
        Series1.Points.Add(DataPoint1)
        Series1.Points.Add(DataPoint2)
        Series1.Points.Add(DataPoint3)
        Series1.Points.Add(DataPoint4)
        Series1.Points.Add(DataPoint5)
        Series1.Points.Add(DataPoint6)
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(245, 420)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        Title1.Name = "Title1"
        Title1.Text = "Time by Statement Type (%)"
        Title1.Visible = False
        Me.Chart1.Titles.Add(Title1)
        '
        'Chart2
        '
        ChartArea2.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea2)
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.Enabled = False
        Legend2.Name = "Legend1"
        Me.Chart2.Legends.Add(Legend2)
        Me.Chart2.Location = New System.Drawing.Point(0, 0)
        Me.Chart2.Name = "Chart2"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Select"
        Me.Chart2.Series.Add(Series2)
        Me.Chart2.Size = New System.Drawing.Size(245, 420)
        Me.Chart2.TabIndex = 0
        Me.Chart2.Text = "Chart2"
        '
        'Chart3
        '
        ChartArea3.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea3)
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Legend3.Enabled = False
        Legend3.Name = "Legend1"
        Me.Chart3.Legends.Add(Legend3)
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Series3.ChartArea = "ChartArea1"
        Series3.Legend = "Legend1"
        Series3.Name = "Delete"
        Me.Chart3.Series.Add(Series3)
        Series4.ChartArea = "ChartArea1"
        Series4.Legend = "Legend1"
        Series4.Name = "Insert"
        Me.Chart3.Series.Add(Series4)
        Series5.ChartArea = "ChartArea1"
        Series5.Legend = "Legend1"
        Series5.Name = "Update"
        Me.Chart3.Series.Add(Series5)
        Me.Chart3.Size = New System.Drawing.Size(245, 420)
        Me.Chart3.TabIndex = 0
        Me.Chart3.Text = "Chart3"
        '
        'Chart4
        '
        ChartArea4.Name = "ChartArea1"
        Me.Chart4.ChartAreas.Add(ChartArea4)
        Me.Chart4.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.Enabled = False
        Legend4.Name = "Legend1"
        Me.Chart4.Legends.Add(Legend4)
        Me.Chart4.Location = New System.Drawing.Point(0, 0)
        Me.Chart4.Name = "Chart4"
        Series6.ChartArea = "ChartArea1"
        Series6.Legend = "Legend1"
        Series6.Name = "PeopleCode Events"
        Me.Chart4.Series.Add(Series6)
        Me.Chart4.Size = New System.Drawing.Size(245, 420)
        Me.Chart4.TabIndex = 0
        Me.Chart4.Text = "Chart4"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(992, 150)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rtbErrors)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(992, 130)
        Me.Panel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(992, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Errors"
        '
        'rtbErrors
        '
        Me.rtbErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbErrors.HideSelection = False
        Me.rtbErrors.Location = New System.Drawing.Point(0, 0)
        Me.rtbErrors.Name = "rtbErrors"
        Me.rtbErrors.ReadOnly = True
        Me.rtbErrors.Size = New System.Drawing.Size(992, 200)
        Me.rtbErrors.TabIndex = 0
        Me.rtbErrors.Text = ""
        '
        'TabPageStatSelect
        '
        Me.TabPageStatSelect.Controls.Add(Me.ListViewStatsSelect)
        Me.TabPageStatSelect.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStatSelect.Name = "TabPageStatSelect"
        Me.TabPageStatSelect.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStatSelect.TabIndex = 1
        Me.TabPageStatSelect.Text = "Select"
        Me.TabPageStatSelect.UseVisualStyleBackColor = True
        '
        'ListViewStatsSelect
        '
        Me.ListViewStatsSelect.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader7})
        Me.ListViewStatsSelect.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewStatsSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewStatsSelect.FullRowSelect = True
        Me.ListViewStatsSelect.HideSelection = False
        Me.ListViewStatsSelect.Location = New System.Drawing.Point(0, 0)
        Me.ListViewStatsSelect.Name = "ListViewStatsSelect"
        Me.ListViewStatsSelect.Size = New System.Drawing.Size(992, 574)
        Me.ListViewStatsSelect.TabIndex = 0
        Me.ListViewStatsSelect.UseCompatibleStateImageBehavior = False
        Me.ListViewStatsSelect.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Duration"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Calls"
        Me.ColumnHeader2.Width = 60
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Fetches"
        Me.ColumnHeader3.Width = 60
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Exec Time"
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Fetch Time"
        Me.ColumnHeader5.Width = 80
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "FROM Clause"
        Me.ColumnHeader7.Width = 400
        '
        'TabPageStatDelete
        '
        Me.TabPageStatDelete.Controls.Add(Me.ListViewStatsDelete)
        Me.TabPageStatDelete.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStatDelete.Name = "TabPageStatDelete"
        Me.TabPageStatDelete.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStatDelete.TabIndex = 2
        Me.TabPageStatDelete.Text = "Delete"
        Me.TabPageStatDelete.UseVisualStyleBackColor = True
        '
        'ListViewStatsDelete
        '
        Me.ListViewStatsDelete.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.ListViewStatsDelete.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewStatsDelete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewStatsDelete.FullRowSelect = True
        Me.ListViewStatsDelete.HideSelection = False
        Me.ListViewStatsDelete.Location = New System.Drawing.Point(0, 0)
        Me.ListViewStatsDelete.Name = "ListViewStatsDelete"
        Me.ListViewStatsDelete.Size = New System.Drawing.Size(992, 574)
        Me.ListViewStatsDelete.TabIndex = 0
        Me.ListViewStatsDelete.UseCompatibleStateImageBehavior = False
        Me.ListViewStatsDelete.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Duration"
        Me.ColumnHeader8.Width = 80
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Calls"
        Me.ColumnHeader9.Width = 60
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Table"
        Me.ColumnHeader10.Width = 400
        '
        'TabPageStatInsert
        '
        Me.TabPageStatInsert.Controls.Add(Me.ListViewStatsInsert)
        Me.TabPageStatInsert.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStatInsert.Name = "TabPageStatInsert"
        Me.TabPageStatInsert.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStatInsert.TabIndex = 3
        Me.TabPageStatInsert.Text = "Insert"
        Me.TabPageStatInsert.UseVisualStyleBackColor = True
        '
        'ListViewStatsInsert
        '
        Me.ListViewStatsInsert.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13})
        Me.ListViewStatsInsert.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewStatsInsert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewStatsInsert.FullRowSelect = True
        Me.ListViewStatsInsert.HideSelection = False
        Me.ListViewStatsInsert.Location = New System.Drawing.Point(0, 0)
        Me.ListViewStatsInsert.Name = "ListViewStatsInsert"
        Me.ListViewStatsInsert.Size = New System.Drawing.Size(992, 574)
        Me.ListViewStatsInsert.TabIndex = 0
        Me.ListViewStatsInsert.UseCompatibleStateImageBehavior = False
        Me.ListViewStatsInsert.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Duration"
        Me.ColumnHeader11.Width = 80
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Calls"
        Me.ColumnHeader12.Width = 60
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Table"
        Me.ColumnHeader13.Width = 400
        '
        'TabPageStatUpdate
        '
        Me.TabPageStatUpdate.Controls.Add(Me.ListViewStatsUpdate)
        Me.TabPageStatUpdate.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStatUpdate.Name = "TabPageStatUpdate"
        Me.TabPageStatUpdate.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStatUpdate.TabIndex = 4
        Me.TabPageStatUpdate.Text = "Update"
        Me.TabPageStatUpdate.UseVisualStyleBackColor = True
        '
        'ListViewStatsUpdate
        '
        Me.ListViewStatsUpdate.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17})
        Me.ListViewStatsUpdate.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewStatsUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewStatsUpdate.FullRowSelect = True
        Me.ListViewStatsUpdate.HideSelection = False
        Me.ListViewStatsUpdate.Location = New System.Drawing.Point(0, 0)
        Me.ListViewStatsUpdate.Name = "ListViewStatsUpdate"
        Me.ListViewStatsUpdate.Size = New System.Drawing.Size(992, 574)
        Me.ListViewStatsUpdate.TabIndex = 0
        Me.ListViewStatsUpdate.UseCompatibleStateImageBehavior = False
        Me.ListViewStatsUpdate.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Duration"
        Me.ColumnHeader15.Width = 80
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Calls"
        Me.ColumnHeader16.Width = 60
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Table"
        Me.ColumnHeader17.Width = 400
        '
        'TabPageStatEvents
        '
        Me.TabPageStatEvents.Controls.Add(Me.ListViewStatsEvents)
        Me.TabPageStatEvents.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStatEvents.Name = "TabPageStatEvents"
        Me.TabPageStatEvents.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStatEvents.TabIndex = 5
        Me.TabPageStatEvents.Text = "PeopleCode Events"
        Me.TabPageStatEvents.UseVisualStyleBackColor = True
        '
        'ListViewStatsEvents
        '
        Me.ListViewStatsEvents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21})
        Me.ListViewStatsEvents.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewStatsEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewStatsEvents.FullRowSelect = True
        Me.ListViewStatsEvents.HideSelection = False
        Me.ListViewStatsEvents.Location = New System.Drawing.Point(0, 0)
        Me.ListViewStatsEvents.Name = "ListViewStatsEvents"
        Me.ListViewStatsEvents.Size = New System.Drawing.Size(992, 574)
        Me.ListViewStatsEvents.TabIndex = 0
        Me.ListViewStatsEvents.UseCompatibleStateImageBehavior = False
        Me.ListViewStatsEvents.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Duration"
        Me.ColumnHeader19.Width = 80
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Calls"
        Me.ColumnHeader20.Width = 60
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "PeopleCode Event"
        Me.ColumnHeader21.Width = 400
        '
        'TabPageStatExternal
        '
        Me.TabPageStatExternal.Controls.Add(Me.ListViewStatsExternal)
        Me.TabPageStatExternal.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStatExternal.Name = "TabPageStatExternal"
        Me.TabPageStatExternal.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStatExternal.TabIndex = 6
        Me.TabPageStatExternal.Text = "External Calls"
        Me.TabPageStatExternal.UseVisualStyleBackColor = True
        '
        'ListViewStatsExternal
        '
        Me.ListViewStatsExternal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader6})
        Me.ListViewStatsExternal.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewStatsExternal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewStatsExternal.FullRowSelect = True
        Me.ListViewStatsExternal.HideSelection = False
        Me.ListViewStatsExternal.Location = New System.Drawing.Point(0, 0)
        Me.ListViewStatsExternal.Name = "ListViewStatsExternal"
        Me.ListViewStatsExternal.Size = New System.Drawing.Size(992, 574)
        Me.ListViewStatsExternal.TabIndex = 0
        Me.ListViewStatsExternal.UseCompatibleStateImageBehavior = False
        Me.ListViewStatsExternal.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Duration"
        Me.ColumnHeader23.Width = 80
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Calls"
        Me.ColumnHeader24.Width = 60
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Function"
        Me.ColumnHeader25.Width = 300
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "PeopleCode"
        Me.ColumnHeader6.Width = 300
        '
        'TabPageStatOther
        '
        Me.TabPageStatOther.Controls.Add(Me.ListViewStatsOtherCalls)
        Me.TabPageStatOther.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStatOther.Name = "TabPageStatOther"
        Me.TabPageStatOther.Size = New System.Drawing.Size(992, 574)
        Me.TabPageStatOther.TabIndex = 7
        Me.TabPageStatOther.Text = "Other Calls"
        Me.TabPageStatOther.UseVisualStyleBackColor = True
        '
        'ListViewStatsOtherCalls
        '
        Me.ListViewStatsOtherCalls.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29})
        Me.ListViewStatsOtherCalls.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewStatsOtherCalls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewStatsOtherCalls.FullRowSelect = True
        Me.ListViewStatsOtherCalls.HideSelection = False
        Me.ListViewStatsOtherCalls.Location = New System.Drawing.Point(0, 0)
        Me.ListViewStatsOtherCalls.Name = "ListViewStatsOtherCalls"
        Me.ListViewStatsOtherCalls.Size = New System.Drawing.Size(992, 574)
        Me.ListViewStatsOtherCalls.TabIndex = 0
        Me.ListViewStatsOtherCalls.UseCompatibleStateImageBehavior = False
        Me.ListViewStatsOtherCalls.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Calls"
        Me.ColumnHeader27.Width = 60
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Type"
        Me.ColumnHeader28.Width = 80
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Name"
        Me.ColumnHeader29.Width = 400
        '
        'TabPageExecPath
        '
        Me.TabPageExecPath.Controls.Add(Me.MainSplitter)
        Me.TabPageExecPath.Location = New System.Drawing.Point(4, 22)
        Me.TabPageExecPath.Name = "TabPageExecPath"
        Me.TabPageExecPath.Size = New System.Drawing.Size(992, 574)
        Me.TabPageExecPath.TabIndex = 1
        Me.TabPageExecPath.Text = "Execution Path"
        Me.TabPageExecPath.UseVisualStyleBackColor = True
        '
        'MainSplitter
        '
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.Location = New System.Drawing.Point(0, 0)
        Me.MainSplitter.Name = "MainSplitter"
        '
        'MainSplitter.Panel1
        '
        Me.MainSplitter.Panel1.Controls.Add(Me.PlanTreeView)
        '
        'MainSplitter.Panel2
        '
        Me.MainSplitter.Panel2.Controls.Add(Me.TraceDetailBox)
        Me.MainSplitter.Size = New System.Drawing.Size(992, 574)
        Me.MainSplitter.SplitterDistance = 400
        Me.MainSplitter.TabIndex = 0
        '
        'PlanTreeView
        '
        Me.PlanTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PlanTreeView.HideSelection = False
        Me.PlanTreeView.ImageIndex = 0
        Me.PlanTreeView.ImageList = Me.ImageList1
        Me.PlanTreeView.Location = New System.Drawing.Point(0, 0)
        Me.PlanTreeView.Name = "PlanTreeView"
        Me.PlanTreeView.SelectedImageIndex = 0
        Me.PlanTreeView.Size = New System.Drawing.Size(400, 574)
        Me.PlanTreeView.TabIndex = 0
        '
        'TraceDetailBox
        '
        Me.TraceDetailBox.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TraceDetailBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TraceDetailBox.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.TraceDetailBox.HideSelection = False
        Me.TraceDetailBox.Location = New System.Drawing.Point(0, 0)
        Me.TraceDetailBox.Name = "TraceDetailBox"
        Me.TraceDetailBox.ReadOnly = True
        Me.TraceDetailBox.Size = New System.Drawing.Size(992, 200)
        Me.TraceDetailBox.TabIndex = 1
        Me.TraceDetailBox.Text = ""
        Me.TraceDetailBox.WordWrap = False
        '
        'TabPageSQL
        '
        Me.TabPageSQL.Controls.Add(Me.TabSQL)
        Me.TabPageSQL.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSQL.Name = "TabPageSQL"
        Me.TabPageSQL.Size = New System.Drawing.Size(992, 574)
        Me.TabPageSQL.TabIndex = 2
        Me.TabPageSQL.Text = "SQL"
        Me.TabPageSQL.UseVisualStyleBackColor = True
        '
        'TabSQL
        '
        Me.TabSQL.Controls.Add(Me.TabPageSQLAll)
        Me.TabSQL.Controls.Add(Me.TabPageSQLWhere)
        Me.TabSQL.Controls.Add(Me.TabPageSQLFrom)
        Me.TabSQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabSQL.Location = New System.Drawing.Point(0, 0)
        Me.TabSQL.Name = "TabSQL"
        Me.TabSQL.SelectedIndex = 0
        Me.TabSQL.Size = New System.Drawing.Size(1000, 600)
        Me.TabSQL.TabIndex = 0
        '
        'TabPageSQLAll
        '
        Me.TabPageSQLAll.Controls.Add(Me.SplitContainer7)
        Me.TabPageSQLAll.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSQLAll.Name = "TabPageSQLAll"
        Me.TabPageSQLAll.Size = New System.Drawing.Size(992, 574)
        Me.TabPageSQLAll.TabIndex = 0
        Me.TabPageSQLAll.Text = "All"
        Me.TabPageSQLAll.UseVisualStyleBackColor = True
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.ListViewSQLAll)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.SQLDetails_All)
        Me.SplitContainer7.Size = New System.Drawing.Size(992, 574)
        Me.SplitContainer7.SplitterDistance = 400
        Me.SplitContainer7.TabIndex = 0
        '
        'ListViewSQLAll
        '
        Me.ListViewSQLAll.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader35, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader38, Me.ColumnHeader39})
        Me.ListViewSQLAll.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewSQLAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewSQLAll.FullRowSelect = True
        Me.ListViewSQLAll.HideSelection = False
        Me.ListViewSQLAll.Location = New System.Drawing.Point(0, 0)
        Me.ListViewSQLAll.Name = "ListViewSQLAll"
        Me.ListViewSQLAll.Size = New System.Drawing.Size(992, 574)
        Me.ListViewSQLAll.TabIndex = 0
        Me.ListViewSQLAll.UseCompatibleStateImageBehavior = False
        Me.ListViewSQLAll.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Line #"
        Me.ColumnHeader35.Width = 60
        '
        'ColumnHeader36
        '
        Me.ColumnHeader36.Text = "Duration"
        Me.ColumnHeader36.Width = 80
        '
        'ColumnHeader37
        '
        Me.ColumnHeader37.Text = "Fetches"
        Me.ColumnHeader37.Width = 60
        '
        'ColumnHeader38
        '
        Me.ColumnHeader38.Text = "SQL ID"
        Me.ColumnHeader38.Width = 110
        '
        'ColumnHeader39
        '
        Me.ColumnHeader39.Text = "SQL Statement"
        Me.ColumnHeader39.Width = 600
        '
        'SQLDetails_All
        '
        Me.SQLDetails_All.ContextMenuStrip = Me.ContextMenuStrip2
        Me.SQLDetails_All.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SQLDetails_All.HideSelection = False
        Me.SQLDetails_All.Location = New System.Drawing.Point(0, 0)
        Me.SQLDetails_All.Name = "SQLDetails_All"
        Me.SQLDetails_All.ReadOnly = True
        Me.SQLDetails_All.Size = New System.Drawing.Size(992, 200)
        Me.SQLDetails_All.TabIndex = 1
        Me.SQLDetails_All.Text = ""
        '
        'TabPageSQLWhere
        '
        Me.TabPageSQLWhere.Controls.Add(Me.SplitContainer5)
        Me.TabPageSQLWhere.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSQLWhere.Name = "TabPageSQLWhere"
        Me.TabPageSQLWhere.Size = New System.Drawing.Size(992, 574)
        Me.TabPageSQLWhere.TabIndex = 1
        Me.TabPageSQLWhere.Text = "By WHERE"
        Me.TabPageSQLWhere.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.ListViewSQLWhere)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.SQLDetails_Where)
        Me.SplitContainer5.Size = New System.Drawing.Size(992, 574)
        Me.SplitContainer5.SplitterDistance = 400
        Me.SplitContainer5.TabIndex = 0
        '
        'ListViewSQLWhere
        '
        Me.ListViewSQLWhere.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader41, Me.ColumnHeader42, Me.ColumnHeader43, Me.ColumnHeader44, Me.ColumnHeader45})
        Me.ListViewSQLWhere.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewSQLWhere.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewSQLWhere.FullRowSelect = True
        Me.ListViewSQLWhere.HideSelection = False
        Me.ListViewSQLWhere.Location = New System.Drawing.Point(0, 0)
        Me.ListViewSQLWhere.Name = "ListViewSQLWhere"
        Me.ListViewSQLWhere.Size = New System.Drawing.Size(992, 574)
        Me.ListViewSQLWhere.TabIndex = 0
        Me.ListViewSQLWhere.UseCompatibleStateImageBehavior = False
        Me.ListViewSQLWhere.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader41
        '
        Me.ColumnHeader41.Text = "Duration"
        Me.ColumnHeader41.Width = 80
        '
        'ColumnHeader42
        '
        Me.ColumnHeader42.Text = "Count"
        Me.ColumnHeader42.Width = 60
        '
        'ColumnHeader43
        '
        Me.ColumnHeader43.Text = "FROM"
        Me.ColumnHeader43.Width = 150
        '
        'ColumnHeader44
        '
        Me.ColumnHeader44.Text = "WHERE"
        Me.ColumnHeader44.Width = 300
        '
        'ColumnHeader45
        '
        Me.ColumnHeader45.Text = "SQL Statement"
        Me.ColumnHeader45.Width = 600
        '
        'SQLDetails_Where
        '
        Me.SQLDetails_Where.ContextMenuStrip = Me.ContextMenuStrip2
        Me.SQLDetails_Where.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SQLDetails_Where.HideSelection = False
        Me.SQLDetails_Where.Location = New System.Drawing.Point(0, 0)
        Me.SQLDetails_Where.Name = "SQLDetails_Where"
        Me.SQLDetails_Where.ReadOnly = True
        Me.SQLDetails_Where.Size = New System.Drawing.Size(992, 200)
        Me.SQLDetails_Where.TabIndex = 1
        Me.SQLDetails_Where.Text = ""
        '
        'TabPageSQLFrom
        '
        Me.TabPageSQLFrom.Controls.Add(Me.SplitContainer6)
        Me.TabPageSQLFrom.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSQLFrom.Name = "TabPageSQLFrom"
        Me.TabPageSQLFrom.Size = New System.Drawing.Size(992, 574)
        Me.TabPageSQLFrom.TabIndex = 2
        Me.TabPageSQLFrom.Text = "By FROM"
        Me.TabPageSQLFrom.UseVisualStyleBackColor = True
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.ListViewSQLFrom)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.SQLDetails_From)
        Me.SplitContainer6.Size = New System.Drawing.Size(992, 574)
        Me.SplitContainer6.SplitterDistance = 400
        Me.SplitContainer6.TabIndex = 0
        '
        'ListViewSQLFrom
        '
        Me.ListViewSQLFrom.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader47, Me.ColumnHeader48, Me.ColumnHeader49, Me.ColumnHeader50, Me.ColumnHeader51, Me.ColumnHeader31})
        Me.ListViewSQLFrom.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListViewSQLFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewSQLFrom.FullRowSelect = True
        Me.ListViewSQLFrom.HideSelection = False
        Me.ListViewSQLFrom.Location = New System.Drawing.Point(0, 0)
        Me.ListViewSQLFrom.Name = "ListViewSQLFrom"
        Me.ListViewSQLFrom.Size = New System.Drawing.Size(992, 574)
        Me.ListViewSQLFrom.TabIndex = 0
        Me.ListViewSQLFrom.UseCompatibleStateImageBehavior = False
        Me.ListViewSQLFrom.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader47
        '
        Me.ColumnHeader47.Text = "Duration"
        Me.ColumnHeader47.Width = 80
        '
        'ColumnHeader48
        '
        Me.ColumnHeader48.Text = "Calls"
        Me.ColumnHeader48.Width = 60
        '
        'ColumnHeader49
        '
        Me.ColumnHeader49.Text = "FROM"
        Me.ColumnHeader49.Width = 150
        '
        'ColumnHeader50
        '
        Me.ColumnHeader50.Text = "WHERE"
        Me.ColumnHeader50.Width = 300
        '
        'ColumnHeader51
        '
        Me.ColumnHeader51.Text = "SQL Statement"
        Me.ColumnHeader51.Width = 600
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "SQL ID"
        Me.ColumnHeader31.Width = 110
        '
        'SQLDetails_From
        '
        Me.SQLDetails_From.ContextMenuStrip = Me.ContextMenuStrip2
        Me.SQLDetails_From.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SQLDetails_From.HideSelection = False
        Me.SQLDetails_From.Location = New System.Drawing.Point(0, 0)
        Me.SQLDetails_From.Name = "SQLDetails_From"
        Me.SQLDetails_From.ReadOnly = True
        Me.SQLDetails_From.Size = New System.Drawing.Size(992, 200)
        Me.SQLDetails_From.TabIndex = 1
        Me.SQLDetails_From.Text = ""
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = ""
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 700)
        Me.Controls.Add(Me.TabMain)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "Trace Magic"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel2.ResumeLayout(False)
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.TabPageStatTotals.ResumeLayout(False)
        Me.TabPageStatSelect.ResumeLayout(False)
        Me.TabPageStatDelete.ResumeLayout(False)
        Me.TabPageStatInsert.ResumeLayout(False)
        Me.TabPageStatUpdate.ResumeLayout(False)
        Me.TabPageStatEvents.ResumeLayout(False)
        Me.TabPageStatExternal.ResumeLayout(False)
        Me.TabPageStatOther.ResumeLayout(False)
        Me.TabStats.ResumeLayout(False)
        Me.TabPageStats.ResumeLayout(False)
        Me.TabPageExecPath.ResumeLayout(False)
        Me.TabPageSQLAll.ResumeLayout(False)
        Me.TabPageSQLWhere.ResumeLayout(False)
        Me.TabPageSQLFrom.ResumeLayout(False)
        Me.TabSQL.ResumeLayout(False)
        Me.TabPageSQL.ResumeLayout(False)
        Me.TabMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' File, View and Help hang off this menu in that order, and their Index values (0, 1, 2) must
    ''' match that order. Under File, MenuItem3 has the text "-", which Windows Forms draws as a
    ''' separator between Open and Exit.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Holds the Open button, the labels, the progress bar and the Cancel button in that
    ''' left-to-right order. The progress bar and Cancel start hidden, so at rest the strip shows
    ''' only Open, the "|" label, two empty labels and "Ready".
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' PlanTreeView takes its node icons from this list, with ImageIndex and SelectedImageIndex
    ''' both 0. Selected and unselected nodes therefore show the same first image unless a node sets
    ''' its own index.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
	''' <summary>
	''' mnuView and both of its items start with Enabled set to False. A disabled top-level menu
	''' cannot be opened, so the parent and each child must all be enabled before Expand All or
	''' Collapse All can be chosen.
	''' </summary>
	Friend WithEvents mnuView As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExpandAll As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCollapseAll As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
	Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Despite its name this is a ToolStripLabel with empty text, not a progress bar. The bar that
    ''' can show progress is ToolStripProgressBar2.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Despite its name this is a label whose text is "|", not a ToolStripSeparator, so it takes
    ''' part in layout and text like any other label.
    ''' </summary>
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The only real progress bar on the strip. It is fixed at 200 by 22 pixels and starts hidden.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar2 As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' Starts with the text "Ready" and is the only toolbar label given visible text in
    ''' InitializeComponent.
    ''' </summary>
    Friend WithEvents labProgress As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TabPageSQL As System.Windows.Forms.TabPage
    Friend WithEvents TabSQL As System.Windows.Forms.TabControl
    Friend WithEvents TabPageSQLAll As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSQLWhere As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSQLFrom As System.Windows.Forms.TabPage
    Friend WithEvents TabPageExecPath As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Splits vertically at 400 pixels, with PlanTreeView on the left and TraceDetailBox on the
    ''' right, so the tree and the detail of a trace line sit side by side.
    ''' </summary>
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents PlanTreeView As System.Windows.Forms.TreeView
    Friend WithEvents TabPageStats As System.Windows.Forms.TabPage
    Friend WithEvents TabStats As System.Windows.Forms.TabControl
    Friend WithEvents TabPageStatTotals As System.Windows.Forms.TabPage
    Friend WithEvents TabPageStatSelect As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Its columns are Duration, Calls, Fetches, Exec Time, Fetch Time and FROM Clause, which puts
    ''' FROM at index 5. ColumnHeader6 is skipped here because it belongs to the external-calls
    ''' list.
    ''' </summary>
    Friend WithEvents ListViewStatsSelect As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPageStatDelete As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The Delete, Insert and Update lists share one layout: Duration at index 0, Calls at 1, Table
    ''' at 2. Code that fills or sorts one of them by index can be applied to the other two.
    ''' </summary>
    Friend WithEvents ListViewStatsDelete As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatInsert As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsInsert As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatUpdate As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsUpdate As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatEvents As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsEvents As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatExternal As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Has four columns: Duration, Calls, Function, and ColumnHeader6 "PeopleCode" last at index 3.
    ''' It is the only statistics list after Select with more than three columns.
    ''' </summary>
    Friend WithEvents ListViewStatsExternal As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatOther As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Unlike the other statistics lists, it has no Duration column. Index 0 is Calls, then Type
    ''' and Name, so index-based code written for the other lists reads different data here.
    ''' </summary>
    Friend WithEvents ListViewStatsOtherCalls As System.Windows.Forms.ListView
    ''' <summary>
    ''' Added to the form's Controls before ToolStrip1 and StatusBar1. Windows Forms docks controls
    ''' in reverse z-order, so the toolbar and status bar claim their edges first and this
    ''' Fill-docked tab control takes only the space left between them.
    ''' </summary>
    Friend WithEvents TabMain As System.Windows.Forms.TabControl
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Splits horizontally at 420 pixels, with the charts above and the errors panel below.
    ''' SplitContainer2 halves the top at 494 pixels, and SplitContainers 3 and 4 each split their
    ''' half at 245. The result is a two-by-two grid holding Chart1 through Chart4.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Carries three series, Delete, Insert and Update, in one chart area. Chart4 carries a single
    ''' series named "PeopleCode Events". Both hide their legends, so series are told apart only by
    ''' how the chart draws them.
    ''' </summary>
    Friend WithEvents Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart4 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SQLDetails_Where As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Column 1 is titled Count, not Calls, and the list has no SQL ID column. Its five columns are
    ''' Duration, Count, FROM, WHERE and SQL Statement.
    ''' </summary>
    Friend WithEvents ListViewSQLWhere As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader44 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents SQLDetails_From As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Shares the first five columns with the WHERE list but adds SQL ID last, at index 5. In
    ''' ListViewSQLAll, SQL ID sits at index 3, so any code that reads the SQL ID by index must use
    ''' each list's own position.
    ''' </summary>
    Friend WithEvents ListViewSQLFrom As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents SQLDetails_All As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Columns are Line #, Duration, Fetches, SQL ID and SQL Statement. It is the only list with a
    ''' line-number column, and the list fills the top 400 pixels of SplitContainer7 above
    ''' SQLDetails_All.
    ''' </summary>
    Friend WithEvents ListViewSQLAll As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Uses Courier New at 8.25 points with WordWrap off. The fixed width keeps trace text in
    ''' aligned columns, and long lines scroll sideways instead of wrapping.
    ''' </summary>
    Friend WithEvents TraceDetailBox As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Its Copy item is attached to every list view. ContextMenuStrip2 serves TraceDetailBox and
    ''' the three SQLDetails boxes. rtbErrors has neither menu.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Read-only and docked to fill Panel2, which sits under the "Errors" label in the lower pane
    ''' of SplitContainer1. Panel2 is added to Panel1 before Label1, so the Top-docked label is
    ''' placed first and the box fills the rest.
    ''' </summary>
    Friend WithEvents rtbErrors As System.Windows.Forms.RichTextBox

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when called from the finalizer, and other managed objects must
            ' not be touched then, so the components and the stream are released only on an
            ' explicit Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                ' The trace file reader lives in a form field, not a local, so it stays open
                ' across calls while a file is read. This is where it is released, if a file was
                ' read, and only when components is also set.
                srReadLine?.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is always disposed, even if releasing the
            ' components or the reader throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region


#Region " Declarations "
    'List sorting Declarations
    Private lvwSorterStatsSelect As ListViewColumnSorter
    ''' <summary>
    ''' There is one sorter per list view, so each list keeps its own sort column and direction.
    ''' Sharing one sorter would make sorting one list reorder the others.
    ''' </summary>
    Private lvwSorterStatsDelete As ListViewColumnSorter
    Private lvwSorterStatsInsert As ListViewColumnSorter
    Private lvwSorterStatsUpdate As ListViewColumnSorter
    Private lvwSorterStatsEvents As ListViewColumnSorter
    Private lvwSorterStatsExternal As ListViewColumnSorter
    Private lvwSorterStatsOtherCalls As ListViewColumnSorter
    ''' <summary>
    ''' The three SQL lists get sorters of their own, separate from the statistics lists above.
    ''' </summary>
    Private lvwSorterSQLAll As ListViewColumnSorter
    Private lvwSorterSQLWhere As ListViewColumnSorter
    Private lvwSorterSQLFrom As ListViewColumnSorter


	Private iSqlCol As Integer
	''' <summary>
	''' Integer holds at most 2,147,483,647. Counting past that raises OverflowException, because
	''' Visual Basic checks integer arithmetic by default.
	''' </summary>
	Private LineCounter As Integer
	Private iLineLength As Integer
	Private iNextStartPos As Integer
	''' <summary>
	''' Holds the tree node and trace node most recently added. Indentation is compared against
	''' these, so they must be reset before a new file is parsed.
	''' </summary>
	Dim objLastTreeNode As TreeNode
	Dim objLastTraceNode As TraceNodeDefn
	''' <summary>
	''' Only one file can be read at a time, because a single reader is held for the whole form.
	''' </summary>
	Private srReadLine As StreamReader 'File Stream

	''' <summary>
	''' Long, unlike LineCounter, so the node count can pass the Integer limit of 2,147,483,647
	''' without overflowing.
	''' </summary>
	Private iNodeCount As Long 'count of nodes in current file
	''' <summary>
	''' Long, so file sizes above 2 GB (2,147,483,648 bytes) fit without overflow, which an Integer
	''' would not allow.
	''' </summary>
	Private filesize As Long

    ''' <summary>
    ''' starttime and endtime are whole numbers, while elapsedTime and the elapsed totals below are
    ''' Double. Dividing into them keeps fractions that a Long would drop.
    ''' </summary>
    Private starttime As Long
    Private endtime As Long
    Private elapsedTime As Double
    Private FunctionSearchTime As Double 'Elapsed Time performing Function Search 

    Private TotalReadandWriteTime As Double

    Private TotalCollectionMgtTime As Double
    Private myOldNodeMgtTime As Double

    ''' <summary>
    ''' Both counts are Long, like iNodeCount, so they keep the same 64-bit range as the node total.
    ''' </summary>
    Private myElementCount As Long
    Private myGroupCount As Long


    Private txtBoxSelected As String 'method used to copy text from a textbox


#End Region


End Class
