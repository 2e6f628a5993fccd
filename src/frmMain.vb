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

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
	Friend WithEvents mnuView As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExpandAll As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCollapseAll As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
	Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripProgressBar2 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents labProgress As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TabPageSQL As System.Windows.Forms.TabPage
    Friend WithEvents TabSQL As System.Windows.Forms.TabControl
    Friend WithEvents TabPageSQLAll As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSQLWhere As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSQLFrom As System.Windows.Forms.TabPage
    Friend WithEvents TabPageExecPath As System.Windows.Forms.TabPage
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents PlanTreeView As System.Windows.Forms.TreeView
    Friend WithEvents TabPageStats As System.Windows.Forms.TabPage
    Friend WithEvents TabStats As System.Windows.Forms.TabControl
    Friend WithEvents TabPageStatTotals As System.Windows.Forms.TabPage
    Friend WithEvents TabPageStatSelect As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsSelect As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPageStatDelete As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsDelete As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatInsert As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsInsert As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatUpdate As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsUpdate As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatEvents As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsEvents As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatExternal As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsExternal As System.Windows.Forms.ListView
    Friend WithEvents TabPageStatOther As System.Windows.Forms.TabPage
    Friend WithEvents ListViewStatsOtherCalls As System.Windows.Forms.ListView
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
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart4 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SQLDetails_Where As System.Windows.Forms.RichTextBox
    Friend WithEvents ListViewSQLWhere As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader44 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents SQLDetails_From As System.Windows.Forms.RichTextBox
    Friend WithEvents ListViewSQLFrom As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents SQLDetails_All As System.Windows.Forms.RichTextBox
    Friend WithEvents ListViewSQLAll As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TraceDetailBox As System.Windows.Forms.RichTextBox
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
                ' across calls while a file is read. This is where it is released, and only when
                ' components is also set.
                srReadLine.Dispose()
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
	Private iLineLenght As Integer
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

	Private iNodeCount As Long 'count of nodes in current file
	''' <summary>
	''' Long, so file sizes above 2 GB (2,147,483,648 bytes) fit without overflow, which an Integer
	''' would not allow.
	''' </summary>
	Private filesize As Long

    ''' <summary>
    ''' starttime and endtime are whole numbers, while nanoseconds and the elapsed totals below are
    ''' Double. Dividing into them keeps fractions that a Long would drop.
    ''' </summary>
    Private starttime As Long
    Private endtime As Long
    Private nanoseconds As Double
    Private FunctionSearchTime As Double 'Elapsed Time performing Function Search 

    Private TotalReadandWriteTime As Double

    Private TotalCollectionMgtTime As Double
    Private myOldNodeMgtTime As Double

    Private myElementCount As Long
    Private myGroupCount As Long


    Private txtBoxSelected As String 'method used to copy text from a textbox


#End Region


End Class
