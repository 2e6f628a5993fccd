''' <summary>What LoadTraceFile fills from the trace the tests hold: jobs 3 to 7.</summary>
Public Class LoadTests

    ''' <summary>
    ''' Returns one row's cells as a separate array, unlike RowTexts, which joins each row's cells
    ''' with "|". Callers can then compare cells by position or take the first few.
    ''' </summary>
    Private Shared Function Row(list As ListView, index As Integer) As String()
        Return list.Items(index).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
    End Function

    <Fact>
    Public Sub StatisticsListsShowTheSampleSortedByDurationDescending()
        ' Rows are keyed by tab page text. A page holding more than one ListView keeps only the
        ' rows of the last list read.
        Dim rows As New Dictionary(Of String, String())
        WithProgram(
            Sub(form)
                For Each page As TabPage In form.TabStats.TabPages
                    ' Each page is made current and pending messages are handled before its lists
                    ' are read.
                    form.TabStats.SelectedTab = page
                    Application.DoEvents()
                    For Each list As ListView In page.Controls.OfType(Of ListView)()
                        rows(page.Text) = RowTexts(list)
                    Next
                Next
            End Sub, Sample)
        ' PS_NAMES runs twice, so its first duration is 0.800 + 0.250 = 1.050, the two By WHERE
        ' durations checked in the SQL test.
        Assert.Equal({"1.050|2|3|0.600|0.450|PS_NAMES"}, rows("Select"))
        Assert.Equal({"0.600|1|PS_JOB_TMP"}, rows("Delete"))
        Assert.Equal({"0.750|1|PS_AUDIT_JOB"}, rows("Insert"))
        Assert.Equal({"1.500|1|PS_JOB"}, rows("Update"))
        ' The FieldChange row adds the two root durations of the execution path, 3.250 + 1.250 =
        ' 4.500, so it sorts above the 2.000 row.
        Assert.Equal({"4.500|2|JOB.EMPLID.FieldChange", "2.000|1|FUNCLIB_HR.EMPLID.FieldFormula"}, rows("PeopleCode Events"))
        Assert.Equal({"0.900|1|JOB.SAVEEDIT.SaveEdit|JOB.SAVEEDIT"}, rows("External Calls"))
        ' Rows are reordered by length before comparing, so the check does not depend on the order
        ' the list holds these two rows in.
        Assert.Equal({"1|internal|JOB.EMPLID.FieldChange.GetName", "1|get|JOB.SAVEEDIT.EffDate"}, rows("Other Calls").OrderByDescending(Function(r) r.Length).ToArray())
    End Sub

    <Fact>
    Public Sub ChartsShowEachShareAndTheDurations()
        WithProgram(
            Sub(form)
                Dim shares = form.Chart1.Series(0).Points
                ' The shares are each total over their sum, 1.05 + 0.6 + 0.75 + 1.5 + 6.5 + 0.9 =
                ' 11.3. PeopleCode gives 6.5 / 11.3 = 57.5%, and 0.9 / 11.3 gives 8.0%. The
                ' rounded shares add up to 100.
                Assert.Equal({9.3, 5.3, 6.6, 13.3, 57.5, 8.0}, shares.Select(Function(p) Math.Round(p.YValues(0), 1)).ToArray())
                Assert.Equal({"SQL SELECT", "SQL DELETES", "SQL INSERTS", "SQL UPDATES", "PEOPLECODE EVENTS", "EXTERNAL CALLS "}, shares.Select(Function(p) p.Label).ToArray())
                ' The tooltip rounds the same 57.5% share to a whole 58%. Its 6.500 seconds is
                ' 4.500 + 2.000 from the events list.
                Assert.Equal("PEOPLECODE EVENTS " & vbCrLf & "6.500 Seconds (58%)", shares(4).ToolTip)
                Assert.True(form.Chart1.Titles(0).Visible)
                Assert.True(form.Chart1.Legends(0).Enabled)
                ' The final argument compares to three decimal places.
                Assert.Equal(1.05, form.Chart2.Series(0).Points(0).YValues(0), 3)
                Assert.Equal({0.6, 0.75, 1.5}, form.Chart3.Series.Select(Function(s) Math.Round(s.Points(0).YValues(0), 3)).ToArray())
                ' Only two points are taken, and they are sorted first, so their order in the
                ' series does not matter.
                Assert.Equal({2.0, 4.5}, form.Chart4.Series(0).Points.Take(2).Select(Function(p) p.YValues(0)).OrderBy(Function(v) v).ToArray())
            End Sub, Sample)
    End Sub

    <Fact>
    Public Sub ErrorsPaneListsEachMarkerLineWithItsNumber()
        Dim lines As String() = Nothing
        WithProgram(Sub(form) lines = form.rtbErrors.Lines, Sample)
        ' Blank lines are skipped. The first space-separated word of each remaining line is taken
        ' as that line's number.
        Assert.Equal({"33", "34", "35"}, lines.Where(Function(l) l <> "").Select(Function(l) l.Split(" "c)(0)).ToArray())
        Assert.Contains("SQL error. Function: SQLExec", lines(0))
    End Sub

    <Fact>
    Public Sub LineThatCannotBeParsedIsReportedWithAMessage()
        Dim bad As String = TraceOf("header", "x COM Stmt=SELECT A FROM PS_X WHERE B = :1", "x RC=0 Dur=abc", "x Caught Exception: later")
        Dim errors As String = Nothing, message As String = Nothing
        WithProgram(
            Sub(form)
                ' This is registered inside the Shown handler, before Load. Load's message box is
                ' modal, so the timer has to be running already to tick inside that box's own
                ' loop.
                WhenShown("MessageBoxForm", Sub(box) message = MessageText(box))
                Load(form, bad)
                ' This is read after Load returns, which happens only once the message box has
                ' been closed.
                errors = form.rtbErrors.Text
            End Sub)
        Assert.StartsWith("Failed to process line# 3: x RC=0 Dur=abc", errors)
        Assert.DoesNotContain("later", errors)
        Assert.Contains("Line # 3", message)
    End Sub

    <Fact>
    Public Sub BeginNamesStatementsOverTwoLinesAndShortLinesAfterAStatementAreRead()
        ' The SELECT continues on an indented line. It is joined with its two spaces kept, and the
        ' bind value replaces :1 in quotes. Blank lines sit between each statement and its RC
        ' line.
        Dim trace As String = TraceOf("header", "x >>>>> Begin JOB.EMPLID", "x 1: function GetName",
                                      "x COM Stmt=SELECT NAME", "  FROM PS_NAMES WHERE EMPLID = :1", "x Bind-1 type=2 length=6 value=KU0001", "", "x RC=0 Dur=0.500000 EXE",
                                      "x COM Stmt=DELETE FROM PS_X WHERE A = 1", "", "x RC=0 Dur=0.200000 EXE")
        Dim message As String = Nothing
        ' This is registered before the program starts, so any box shown during the command-line
        ' load is caught. If none shows, message stays Nothing and RunProgram disposes the timer.
        WhenShown("MessageBoxForm", Sub(box) message = MessageText(box))
        WithProgram(
            Sub(form)
                Assert.Equal("", form.rtbErrors.Text)
                ' A function entered with no timed statement inside it still gets a row, with
                ' duration 0.000.
                Assert.Equal({"0.000|1|function: GetName"}, RowTexts(form.ListViewStatsEvents))
                Assert.Equal({"SELECT NAME  FROM PS_NAMES WHERE EMPLID = 'KU0001'", "DELETE FROM PS_X WHERE A = 1"}, Column(form.ListViewSQLAll, 4))
                Assert.Equal({"0.200|1|PS_X"}, RowTexts(form.ListViewStatsDelete))
            End Sub, trace)
        Assert.Null(message)
    End Sub

    <Fact>
    Public Sub ExecutionPathNestsNodesByDepthAndSelectingOneHighlightsItsLine()
        WithProgram(
            Sub(form)
                Dim roots = form.PlanTreeView.Nodes
                ' Both FieldChange runs are separate roots, and their durations add to the 4.500
                ' in the events list.
                Assert.Equal({"JOB.EMPLID.FieldChange --- JOB.EMPLID    (Dur=3.250)", "JOB.EMPLID.FieldChange --- JOB.EMPLID    (Dur=1.250)", "JOB.SAVEEDIT.SaveEdit --- JOB.SAVEEDIT    (Dur=0.900)"}, roots.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                Assert.Equal({"internal --- JOB.EMPLID.FieldChange.GetName", "SELECT FROM PS_NAMES    (Dur=0.800)", "FUNCLIB_HR.EMPLID.FieldFormula --- FUNCLIB_HR.EMPLID    (Dur=2.000)"}, roots(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                Assert.Equal("UPDATE PS_JOB    (Dur=1.500)", roots(0).Nodes(2).Nodes(0).Text)

                ' Index 1 is Execution Path. DoEvents lets the page show, so that node visibility
                ' can be checked.
                form.TabMain.SelectedIndex = 1
                Application.DoEvents()
                Assert.True(roots(0).IsVisible)
                form.PlanTreeView.SelectedNode = roots(0).Nodes(2)
                Dim text As String = form.TraceDetailBox.Text
                ' Selecting a node puts the detail box's selection at the start of that node's
                ' trace line.
                Assert.Equal(text.IndexOf("PSAPPSRV.4120 (31) " & vbTab & " 1-8 "), form.TraceDetailBox.SelectionStart)
                Assert.StartsWith("PSAPPSRV.4120 (31) ", form.TraceDetailBox.SelectedText)

                form.mnuExpandAll.PerformClick()
                ' Expand All also expands nested nodes, not only the roots.
                Assert.True(roots(0).Nodes(2).IsExpanded AndAlso roots(2).IsExpanded)
                form.mnuCollapseAll.PerformClick()
                Assert.False(roots.Cast(Of TreeNode)().Any(Function(n) n.IsExpanded))
            End Sub, Sample)
    End Sub

    <Fact>
    Public Sub SqlPagesShowEveryStatementWithItsBindsAndByWhereAndFrom()
        WithProgram(
            Sub(form)
                Dim all = form.ListViewSQLAll
                Assert.Equal(5, all.Items.Count)
                ' The row is found by its first cell rather than by position, since the list's
                ' order is not asserted.
                Dim first = all.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "4")
                Assert.Equal({"4", "0.800", "2"}, Row(all, first.Index).Take(3).ToArray())
                Assert.Equal("SELECT NAME, NAME_PREFIX FROM PS_NAMES WHERE EMPLID = 'KU0001' ORDER BY NAME", first.SubItems(4).Text)
                Assert.Contains("UPDATE PS_JOB SET ACTION = 'HIR' WHERE EMPLID = 'KU0001' AND EFFSEQ = 0", Column(all, 4))

                ' Both sides are put in descending order. The KU0002 row's statement is the first
                ' one's with its bind value swapped.
                Assert.Equal({"0.800|1|PS_NAMES|EMPLID = 'KU0001' ORDER BY NAME|" & first.SubItems(4).Text, "0.250|1|PS_NAMES|EMPLID = 'KU0002' ORDER BY NAME|" & first.SubItems(4).Text.Replace("KU0001", "KU0002")},
                             RowTexts(form.ListViewSQLWhere).OrderBy(Function(r) r).Reverse().ToArray())
                ' By FROM merges both PS_NAMES runs into one row: 0.800 + 0.250 = 1.050, count 2.
                Assert.Equal({"1.050", "2", "PS_NAMES", "EMPLID = 'KU0001' ORDER BY NAME", first.SubItems(4).Text, first.SubItems(3).Text}, Row(form.ListViewSQLFrom, 0))

                form.TabMain.SelectedIndex = 2
                Application.DoEvents()
                SelectRows(all, first.Index)
                ' Setting Selected from code does not raise Click, and OnClick is protected, so it
                ' is called through reflection.
                Invoke(all, "OnClick", EventArgs.Empty)
                Assert.Equal(first.SubItems(4).Text, form.SQLDetails_All.Text)
                ' Index 2 of the SQL tabs is By FROM.
                form.TabSQL.SelectedIndex = 2
                Application.DoEvents()
                SelectRows(form.ListViewSQLFrom, 0)
                ' A Down key-up on the By FROM list fills its details box the same way a click
                ' fills All's box.
                Invoke(form.ListViewSQLFrom, "OnKeyUp", New KeyEventArgs(Keys.Down))
                Assert.Equal(first.SubItems(4).Text, form.SQLDetails_From.Text)
            End Sub, Sample)
    End Sub
End Class
