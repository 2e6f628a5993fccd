' Menu, toolbar and tab handlers for the trace viewer form, plus helpers for copying, clearing,
' hashing and launching processes. A trace file reaches LoadTraceFile from the Open menu, the
' toolbar button or the first command-line argument. GetSelectedList maps the visible tab and
' sub-tab to one list view and sets the shared fields strListTitle and iSqlCol as it does so. The
' select-all, copy and delete handlers act on that list, and CopySelectionToClipboard reads the
' title that GetSelectedList has just set. Clear resets the parser state and every display before
' a load, and SetUpdateStatus(True) and SetUpdateStatus(False) bracket bulk population of the
' controls.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Control Line by Line Reading
    ' Control Organization Paericipants

    'Arraylists

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' The filter is set again on every click, so the dialog always opens with the trace-file
    ''' extensions as its first choice; a cancelled dialog loads nothing.
    ''' </summary>
    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click

        'filters for openfiledialog
        OpenFileDialog1.Filter = "Peoplesoft Trace Files (*.tracesql;*.trc)|*.tracesql;*.trc" & _
         "|All files (*.*)|*.*"

        If (OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            LoadTraceFile(OpenFileDialog1.FileName)
        End If

    End Sub 'MenuOpen_Click

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A trace file's path given on the command line is loaded at once.
        If My.Application.CommandLineArgs.Count > 0 Then
            ' Only the first argument is used and any others are ignored.
            LoadTraceFile(My.Application.CommandLineArgs(0))
        End If
    End Sub 'frmMain_Load

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Application.Exit closes every open form of the application, not only this one.
        Application.Exit()
    End Sub 'MenuItem2_Click

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim lvw As ListView

        ' Nothing comes back when the visible tab has no list view, and then nothing is selected
        ' and focus does not move.
        lvw = GetSelectedList()
        If Not (lvw Is Nothing) Then
            For idx As Integer = 0 To lvw.Items.Count - 1
                lvw.Items(idx).Selected = True
            Next
            lvw.Focus()
        End If


    End Sub 'mnuSelectAll_Click

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strHeader As String
        Dim iCol As Integer
        Dim strRow As String
        Dim sb As StringBuilder
        Dim lvw As ListView

        ' The header row takes every column title followed by a tab, so it ends with a trailing
        ' tab; data rows put the item text first and then a tab before each further sub-item, so
        ' they have no trailing tab.
        lvw = GetSelectedList()
        If lvw Is Nothing Then Exit Sub
        sb = New StringBuilder
        strHeader = ""
        For iCol = 0 To lvw.Columns.Count - 1
            strHeader = strHeader & lvw.Columns(iCol).Text & vbTab
        Next
        sb.AppendLine(strHeader)
        ' Selected rows are copied in the list's display order, not in the order they were
        ' selected.
        For Each lvi As ListViewItem In lvw.Items
            If lvi.Selected Then
                strRow = ""
                For iCol = 1 To lvi.SubItems.Count - 1
                    strRow = strRow & vbTab & lvi.SubItems(iCol).Text
                Next
                strRow = lvi.Text & strRow
                sb.AppendLine(strRow)
            End If
        Next
        Clipboard.SetText(sb.ToString())
    End Sub

    Private Sub mnuCopyWithoutStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' True asks CopySelectionToClipboard for the last column only, with no header row.
        CopySelectionToClipboard(True)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Dim lvw As ListView
        lvw = GetSelectedList()
        If (Not lvw Is Nothing) AndAlso lvw.SelectedItems.Count > 0 Then
            lvw.BeginUpdate()
            ' Walking from the last index down to 0 means that RemoveAt shifts only rows that have
            ' already been visited. Walking upward would skip the row that follows each removed
            ' one.
            For idx As Integer = lvw.Items.Count - 1 To 0 Step -1
                If lvw.Items(idx).Selected Then
                    lvw.Items.RemoveAt(idx)
                End If
            Next
            lvw.EndUpdate()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuShowSQLWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both the splitter and its second panel are flipped, so each click reverses the state of
        ' both together.
        MainSplitter.Visible = Not MainSplitter.Visible
        MainSplitter.Panel2.Visible = Not MainSplitter.Panel2.Visible
    End Sub

    Private Sub mnuExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpandAll.Click
        Dim trNode As TreeNode
        Me.Cursor = Cursors.WaitCursor
        For Each trNode In PlanTreeView.Nodes
            ' EnsureVisible scrolls each root into view before its whole subtree is opened.
            trNode.EnsureVisible()
            trNode.ExpandAll()
        Next
        Me.Cursor = Cursors.Default
        PlanTreeView.Refresh()
    End Sub

    Private Sub mnuCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCollapseAll.Click
        Dim trNode As TreeNode
        Me.Cursor = Cursors.WaitCursor
        For Each trNode In PlanTreeView.Nodes
            ' Only the root nodes are collapsed. Child nodes keep their own expanded state and
            ' show it again when their root is expanded.
            trNode.Collapse()
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim fa As AboutBox1
        fa = New AboutBox1
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the modal call returns.
        fa.ShowDialog(Me)
        fa.Dispose()
    End Sub

    Private Sub TabMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabMain.Click
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets pending window messages run while the wait cursor is showing.
        System.Windows.Forms.Application.DoEvents()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub TabMain_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabMain.Selected
        Me.Cursor = Cursors.WaitCursor
        ' The View, Collapse All and Expand All menus are enabled only on the Plan tab (index 1).
        ' Any index other than 0, 1 and 2 leaves the menus as they were.
        Select Case TabMain.SelectedIndex
            Case 0 'Stats
                mnuView.Enabled = False
                mnuCollapseAll.Enabled = False
                mnuExpandAll.Enabled = False
            Case 1 'Plan
                mnuView.Enabled = True
                mnuCollapseAll.Enabled = True
                mnuExpandAll.Enabled = True
            Case 2 'SQL
                mnuView.Enabled = False
                mnuCollapseAll.Enabled = False
                mnuExpandAll.Enabled = False
        End Select
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click

        'filters for openfiledialog
        OpenFileDialog1.Filter = "Peoplesoft Trace Files (*.tracesql;*.trc)|*.tracesql;*.trc" & _
         "|All files (*.*)|*.*"

        ' This does the same as MenuOpen_Click, so the toolbar and the menu open files in the same
        ' way.
        If (OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            LoadTraceFile(Me.OpenFileDialog1.FileName)
        End If


    End Sub

    Sub Winmessage(ByVal strMessage As String)
        MessageBox.Show(strMessage, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Turns SQL text into a 13-character id. A zero character is added to the end, the text is
    ''' ASCII-encoded and hashed with MD5, hash bytes 8 to 15 become one 64-bit value, and that
    ''' value is written as 13 base-32 digits from the alphabet below. The same text always gives
    ''' the same id.
    ''' </summary>
    Private Function getMD5Hash( _
      ByVal sql_text As String _
    ) As String
        Dim md5Provider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
        Dim lo_hash_high, lo_hash_low As UInt64
        Dim hash_value As UInt64
        Dim sql_id As String = ""
        Dim alphabet As String = "0123456789abcdfghjkmnpqrstuvwxyz"
        Dim byt_hash_high(3), byt_hash_low(3) As UInt32
        Dim byt_convert() As Byte
        Dim byt_hash() As Byte

        ' Every element starts at zero, so the shifted OR steps below add only zero bits from
        ' elements 1 to 3.
        byt_hash_high(0) = 0
        byt_hash_high(1) = 0
        byt_hash_high(2) = 0
        byt_hash_high(3) = 0
        byt_hash_low(0) = 0
        byt_hash_low(1) = 0
        byt_hash_low(2) = 0
        byt_hash_low(3) = 0

        sql_text = sql_text & Chr(0)
        byt_convert = System.Text.Encoding.ASCII.GetBytes(sql_text)

        byt_hash = md5Provider.ComputeHash(byt_convert)
        ' Buffer.BlockCopy counts bytes, so the four hash bytes fill element 0 alone as one
        ' machine-order 32-bit word, and elements 1 to 3 keep their zeros.
        Buffer.BlockCopy(byt_hash, 8, byt_hash_high, 0, 4)
        Buffer.BlockCopy(byt_hash, 12, byt_hash_low, 0, 4)

        lo_hash_high = byt_hash_high(0) Or (byt_hash_high(1) << 8) Or (byt_hash_high(2) << 16) Or (byt_hash_high(3) << 24)
        lo_hash_low = byt_hash_low(0) Or (byt_hash_low(1) << 8) Or (byt_hash_low(2) << 16) Or (byt_hash_low(3) << 24)

        ' The word from bytes 8 to 11 becomes the upper 32 bits and the word from bytes 12 to 15
        ' becomes the lower 32 bits.
        hash_value = (lo_hash_high << 32) + lo_hash_low

        ' Each pass takes the 5 bits at position i*5 and puts that digit in front of the ones
        ' already built, so the most significant digit ends up first; the 13th digit holds only
        ' bits 60 to 63. For example, a hash_value of 33 gives digit '1' for i=0 (33 mod 32),
        ' digit '1' for i=1 (33>>5 = 1), and '0' everywhere else, so the result is
        ' "0000000000011".
        For i As Integer = 0 To 12
            sql_id = alphabet(Convert.ToInt32(Decimal.Remainder(hash_value >> (i * 5), 32))) & sql_id
        Next

        Return sql_id
    End Function

    ''' <summary>
    ''' The shared strListTitle and iSqlCol are reset on every call, so a caller reading them
    ''' afterwards sees only values set here. The Stats lists leave the title empty and iSqlCol at
    ''' -1. The Stats summary page (sub-tab 0), the Plan tab and any unmatched index all return
    ''' Nothing.
    ''' </summary>
    Private Function GetSelectedList() As ListView

        strListTitle = ""
        iSqlCol = -1

        Select Case TabMain.SelectedIndex
            Case 0
                Select Case TabStats.SelectedIndex
                    Case 0
                        'No current listview/sorter combination
                    Case 1
                        Return ListViewStatsSelect
                    Case 2
                        Return ListViewStatsDelete
                    Case 3
                        Return ListViewStatsInsert
                    Case 4
                        Return ListViewStatsUpdate
                    Case 5
                        Return ListViewStatsEvents
                    Case 6
                        Return ListViewStatsExternal
                    Case 7
                        Return ListViewStatsOtherCalls
                End Select
            Case 1
            Case 2
                Select Case TabSQL.SelectedIndex
                    Case 0 'all sql
                        ' iSqlCol records which column of this list holds the SQL text: 3 for the
                        ' all-SQL list and 2 for the grouped lists.
                        iSqlCol = 3
                        strListTitle = "All SQL Statements"
                        Return ListViewSQLAll
                    Case 1 'sql where clause
                        iSqlCol = 2
                        strListTitle = "All SQL By Unique WHERE Clause"
                        Return ListViewSQLWhere
                    Case 2 'sql by from clause
                        iSqlCol = 2
                        strListTitle = "All SQL By Unique FROM Clause"
                        Return ListViewSQLFrom
                End Select
        End Select

        Return Nothing
    End Function

    Private Sub CopySelectionToClipboard(ByVal bSqlOnly As Boolean)

        Dim arrExportColumnWidths As New ArrayList
        Dim iLastCol As Integer = -1
        Dim lvw As ListView = Nothing

        Dim strText As String
        Dim strNextItem As String

        ' This call must come before the header is built because it sets strListTitle, which is
        ' used there.
        lvw = GetSelectedList()

        Me.Cursor = Cursors.WaitCursor
        ' An empty selection or a tab with no list leaves the clipboard untouched.
        If (Not lvw Is Nothing) AndAlso lvw.SelectedItems.Count > 0 Then
            strText = ""
            strNextItem = ""
            iLastCol = lvw.Columns.Count - 1
            'Find longest cell content for each column
            For iColumnCount As Integer = 0 To lvw.Columns.Count - 1
                ' Each width starts at the trimmed length of the column title, so a column is
                ' never narrower than its header.
                arrExportColumnWidths.Add(lvw.Columns(iColumnCount).Text.TrimEnd.Length)
            Next
            ' Only the selected rows set the widths. For example, a header "Count" (5) with cells
            ' "12" and "1234567" gives a width of 7, so "12" is padded to seven characters and
            ' then followed by four spaces.
            For iRowCount As Integer = 0 To (lvw.SelectedItems.Count - 1)
                For iColumnCount As Integer = 0 To lvw.Columns.Count - 1
                    Dim iTemp As Integer = lvw.SelectedItems(iRowCount).SubItems(iColumnCount).Text.TrimEnd.Length
                    If iTemp > CType(arrExportColumnWidths(iColumnCount), Integer) Then
                        arrExportColumnWidths(iColumnCount) = iTemp
                    End If
                Next
            Next
            'Tricky part is copying to our buffer while padding everything to fill the gap.

            'Now we build the header row of the selected list
            If bSqlOnly = False Then
                ' The list title is joined straight to the first padded header with no separator,
                ' and it is empty for the Stats lists.
                strText = strListTitle
                For iColumnCount As Integer = 0 To lvw.Columns.Count - 1
                    strNextItem = lvw.Columns(iColumnCount).Text
                    ' Padding uses the untrimmed text, so a title with trailing spaces longer than
                    ' the width is not cut; PadRight never shortens a string.
                    strText = strText & strNextItem.PadRight(CType(arrExportColumnWidths(iColumnCount), Integer)) & "    "
                Next
                strText = strText & vbNewLine

            End If

            strNextItem = ""

            For iRowCount As Integer = 0 To (lvw.SelectedItems.Count - 1)

                'Now we build the rows of the selected listview
                If bSqlOnly = True Then
                    ' Copies only the last column of each row, because iLastCol is the last column
                    ' index.
                    strText = strText & (lvw.SelectedItems(iRowCount).SubItems(iLastCol).Text)
                Else
                    ' Cell text is padded to the same widths as the header, followed by the same
                    ' four-space gap, so the columns line up in a fixed-width font.
                    For iColumnCount As Integer = 0 To lvw.SelectedItems(iRowCount).SubItems.Count - 1
                        strNextItem = lvw.SelectedItems(iRowCount).SubItems(iColumnCount).Text

                        strText = strText & (strNextItem.PadRight(CType(arrExportColumnWidths(iColumnCount), Integer))) & "    "
                    Next
                End If
                'add a newline to our buffer
                strText = strText & vbNewLine
            Next
            ' The text is placed on the clipboard as a plain string.
            Clipboard.SetDataObject(strText)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Clear()

        ' Reset state and clear all arraylists
        strLastLine = ""
        ' These are the parser's line-reading fields. The -1 values mark that no line or character
        ' position has been read yet, and the next load starts from this state.
        strCurrLine = ""
        LineCounter = 0
        iLevel = 0
        lCurrLineNumber = -1
        iFirstCharPos = 0
        iLastCharPos = -1
        iNextStartPos = -1
        myTrueLinenum = 0

        rtbErrors.Clear()

        ' The search lists and the result lists are both emptied, so no counts carry over from a
        ' previous file.
        arrFunctionSearch.Clear()
        arrCallSearch.Clear()
        arrSelectSearch.Clear()
        arrInsertSearch.Clear()
        arrUpdateSearch.Clear()
        arrDeleteSearch.Clear()
        arrAllSQL.Clear()
        arrSQLbyWhereSearch.Clear()

        arrFunction.Clear()
        arrCall.Clear()
        arrSelect.Clear()
        arrInsert.Clear()
        arrUpdate.Clear()
        arrDelete.Clear()
        arrSQLbyWhere.Clear()
        arrSQLbyWhere2.Clear()

        'Init Charts

        Chart1.Series(0).Points(0).YValues(0) = 0
        Chart1.Series(0).Points(1).YValues(0) = 0
        Chart1.Series(0).Points(2).YValues(0) = 0
        Chart1.Series(0).Points(3).YValues(0) = 0
        Chart1.Series(0).Points(4).YValues(0) = 0
        Chart1.Series(0).Points(5).YValues(0) = 0

        ' Chart1's six points are kept and only blanked, so the chart must already hold at least
        ' six points. The other charts have their points removed entirely.
        Chart1.Series(0).Points(0).ToolTip = ""
        Chart1.Series(0).Points(1).ToolTip = ""
        Chart1.Series(0).Points(2).ToolTip = ""
        Chart1.Series(0).Points(3).ToolTip = ""
        Chart1.Series(0).Points(4).ToolTip = ""
        Chart1.Series(0).Points(5).ToolTip = ""

        Chart1.Series(0).Points(0).Label = ""
        Chart1.Series(0).Points(1).Label = ""
        Chart1.Series(0).Points(2).Label = ""
        Chart1.Series(0).Points(3).Label = ""
        Chart1.Series(0).Points(4).Label = ""
        Chart1.Series(0).Points(5).Label = ""

        Chart1.Titles(0).Visible = False

        Chart2.Series(0).Points.Clear()

        Chart3.Series(0).Points.Clear()
        Chart3.Series(1).Points.Clear()
        Chart3.Series(2).Points.Clear()

        Chart4.Series(0).Points.Clear()

        ' The tree is hidden while its nodes are cleared, which avoids repainting during the
        ' removal.
        PlanTreeView.Visible = False

        PlanTreeView.Nodes.Clear()

        PlanTreeView.Visible = True

        TraceDetailBox.Clear()

        ListViewSQLAll.Items.Clear()
        ListViewSQLFrom.Items.Clear()
        ListViewSQLWhere.Items.Clear()
        ListViewStatsDelete.Items.Clear()
        ListViewStatsEvents.Items.Clear()
        ListViewStatsExternal.Items.Clear()
        ListViewStatsInsert.Items.Clear()
        ListViewStatsOtherCalls.Items.Clear()
        ListViewStatsSelect.Items.Clear()
        ListViewStatsUpdate.Items.Clear()

        ALL_MY_SQL.Clear()

        ' Setting the sorters to Nothing drops any column-sort state that belonged to the previous
        ' file.
        lvwSorterStatsSelect = Nothing
        lvwSorterStatsDelete = Nothing
        lvwSorterStatsInsert = Nothing
        lvwSorterStatsUpdate = Nothing
        lvwSorterStatsEvents = Nothing
        lvwSorterStatsExternal = Nothing
        lvwSorterStatsOtherCalls = Nothing
        lvwSorterSQLAll = Nothing
        lvwSorterSQLWhere = Nothing
        lvwSorterSQLFrom = Nothing

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' True suspends drawing on the Stats and SQL lists and on the plan tree and detaches the
    ''' AfterSelect handler, so populating the tree raises no selection events; False reverses this.
    ''' Calls must alternate, because each False adds the handler once more and two of them in a row
    ''' would make AfterSelect run twice for every selection.
    ''' </summary>
    Private Sub SetUpdateStatus(ByVal bStartUpdate As Boolean)
        If bStartUpdate Then
            RemoveHandler PlanTreeView.AfterSelect, AddressOf PlanTreeView_AfterSelect
            PlanTreeView.Visible = False
            PlanTreeView.Hide()
            ListViewStatsSelect.BeginUpdate()
            ListViewStatsEvents.BeginUpdate()
            ListViewStatsInsert.BeginUpdate()
            ListViewStatsUpdate.BeginUpdate()
            ListViewStatsDelete.BeginUpdate()
            ListViewStatsExternal.BeginUpdate()
            ListViewStatsOtherCalls.BeginUpdate()
            ListViewSQLWhere.BeginUpdate()
            ListViewSQLAll.BeginUpdate()
            PlanTreeView.BeginUpdate()
            ' Exit Sub stops the True branch here so that none of the resume steps below run.
            Exit Sub
        Else
            PlanTreeView.Visible = True
            PlanTreeView.Show()
            ListViewStatsSelect.EndUpdate()
            ListViewStatsEvents.EndUpdate()
            ListViewStatsInsert.EndUpdate()
            ListViewStatsUpdate.EndUpdate()
            ListViewStatsDelete.EndUpdate()
            ListViewStatsExternal.EndUpdate()
            ListViewStatsOtherCalls.EndUpdate()
            ListViewSQLWhere.EndUpdate()
            ListViewSQLAll.EndUpdate()
            ' The handler is attached again only after the lists finish updating, so that
            ' selections made from now on are handled.
            AddHandler PlanTreeView.AfterSelect, AddressOf PlanTreeView_AfterSelect
            Me.ResumeLayout()
            PlanTreeView.ResumeLayout()
            TabMain.ResumeLayout()
            TraceDetailBox.ResumeLayout()
            PlanTreeView.EndUpdate()
            PlanTreeView.Refresh()
        End If
    End Sub

    Private Function PopulateTraceTextBox(ByVal strFilename As String) As Boolean
        ' Any failure to read the file, for a missing file, a denied path or another error,
        ' returns False and leaves the box's earlier text in place.
        Try
            'Populate our textbox with the original trace file
            TraceDetailBox.Text = File.ReadAllText(strFilename)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function LaunchProcess( _
      ByVal strFileName As String, _
      ByVal strArguments As String, _
      ByVal bUseShell As Boolean, _
      ByVal bWaitForExit As Boolean, _
      ByVal bNoWindow As Boolean) As Boolean

        ' The minimized window style and CreateNoWindow take effect only as the chosen
        ' UseShellExecute setting allows.
        Dim startInfo As ProcessStartInfo = New ProcessStartInfo
        startInfo.FileName = strFileName
        startInfo.Arguments = strArguments
        startInfo.WindowStyle = ProcessWindowStyle.Minimized
        startInfo.UseShellExecute = bUseShell
        startInfo.CreateNoWindow = bNoWindow

        Dim startedProcess As Process

        ' True means only that Process.Start raised no exception; it can also return Nothing, for
        ' example when the shell hands the file to a process that is already running, and then
        ' nothing is waited for. When bWaitForExit is set, WaitForExit blocks the UI thread until
        ' the child process ends.
        Try
            'Start the process
            startedProcess = Process.Start(startInfo)
            'Wait until the process passes back an exit code 
            If bWaitForExit AndAlso startedProcess IsNot Nothing Then
                startedProcess.WaitForExit()
            End If

            Return True
        Catch ex As Exception
            ' Every exception is reported as an invalid application, whatever its cause.
            MessageBox.Show("Invalid application: " & strFileName, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tries the names c:\temp\~TraceAnalyzer0 to c:\temp\~TraceAnalyzer99 in order and returns a
    ''' writer on the first one that opens, overwriting its contents. A name that cannot be opened,
    ''' for example because it is locked, is skipped.
    ''' </summary>
    Private Function GetInputFileStream(<System.Runtime.InteropServices.Out()> ByRef strFilename As String) As StreamWriter

        strFilename = ""
        For iIterator As Integer = 0 To 99
            Try
                strFilename = "c:\temp\~TraceAnalyzer" & iIterator.ToString
                Return New StreamWriter(strFilename, False)
            Catch ex As Exception
            End Try
        Next
        ' When all 100 names fail, Nothing is returned and strFilename still holds the last name
        ' tried. The caller owns any writer returned here and must close it.
        Return Nothing
    End Function


End Class
