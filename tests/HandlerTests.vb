''' <summary>Sorting, jumping, the find dialogs, copying and cancelling: jobs 8 to 14.</summary>
Public Class HandlerTests

    ''' <summary>The sample twice over, so that each event and external call ran more than once.</summary>
    Private Shared Function SampleTwice() As String
        ' Repeating every line makes each event and external call occur twice, so the handlers
        ' under test see several matches and open their pick-one dialogs.
        Dim lines As String() = IO.File.ReadAllLines(Sample)
        Return TraceOf(lines.Concat(lines).ToArray())
    End Function

    ''' <summary>
    ''' Index 0 of TabMain holds the statistics pages and index 2 the SQL pages, so page picks a tab
    ''' in TabStats or TabSQL; a negative page leaves the inner tabs alone. DoEvents lets the
    ''' tab-change handlers finish before the caller touches the lists.
    ''' </summary>
    Private Shared Sub Show(form As frmMain, main As Integer, Optional page As Integer = -1)
        form.TabMain.SelectedIndex = main
        If page >= 0 Then
            If main = 0 Then form.TabStats.SelectedIndex = page Else form.TabSQL.SelectedIndex = page
        End If
        Application.DoEvents()
    End Sub

    Private Shared Sub DoubleClickRow(list As ListView, index As Integer)
        SelectRows(list, index)
        ' The row is selected first because the double-click handlers act on the current
        ' selection.
        Invoke(list, "OnDoubleClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub HeaderClickSortsNumbersAsNumbersAndASecondClickReverses()
        Dim ascending As String() = Nothing, descending As String() = Nothing
        ' With no trace loaded, a header click must pass without an exception; this run asserts
        ' nothing else.
        WithProgram(Sub(form) Invoke(form.ListViewStatsSelect, "OnColumnClick", New ColumnClickEventArgs(0)))
        WithProgram(
            Sub(form)
                Show(form, 2, 0)
                Invoke(form.ListViewSQLAll, "OnColumnClick", New ColumnClickEventArgs(0))
                ascending = Column(form.ListViewSQLAll, 0)
                Invoke(form.ListViewSQLAll, "OnColumnClick", New ColumnClickEventArgs(0))
                descending = Column(form.ListViewSQLAll, 0)
            End Sub, Sample)
        ' A text sort would give "10", "18", "22", "29", "4"; the expected order shows that the
        ' first column is compared as numbers.
        Assert.Equal({"4", "10", "18", "22", "29"}, ascending)
        Assert.Equal({"29", "22", "18", "10", "4"}, descending)
    End Sub

    <Fact>
    Public Sub DoubleClickOnAnSqlRowSelectsItsNodeInTheExecutionPath()
        WithProgram(
            Sub(form)
                Show(form, 2, 0)
                ' The row is found by its first-row text, 18, not by its position, because the
                ' list order depends on the sort.
                DoubleClickRow(form.ListViewSQLAll, form.ListViewSQLAll.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "18").Index)
                Assert.Equal(1, form.TabMain.SelectedIndex)
                Assert.Equal("SELECT FROM PS_NAMES    (Dur=0.250)", form.PlanTreeView.SelectedNode.Text)
            End Sub, Sample)
    End Sub

    <Fact>
    Public Sub FindExecutionsListsEachRunAndJumpsToTheOneChosen()
        Dim rows As String() = Nothing
        WithProgram(
            Sub(form)
                Show(form, 0, 1)
                ' The handler for the details box is registered before the double-click that opens
                ' it, and it picks the second run, so the jump goes to the node that starts at row
                ' 18 and not to the one at row 4.
                WhenShown("frmDetails",
                    Sub(box)
                        Dim list As ListView = DirectCast(box, frmDetails).ListViewDetails
                        rows = RowTexts(list)
                        DoubleClickRow(list, 1)
                    End Sub)
                DoubleClickRow(form.ListViewStatsSelect, 0)
                Assert.Equal(1, form.TabMain.SelectedIndex)
                Assert.Equal(18L, DirectCast(form.PlanTreeView.SelectedNode.Tag, TraceNodeDefn).firstRow)
            End Sub, Sample)
        ' Each row is its columns joined with "|": first row, duration and call count, one row per
        ' execution of the selected statement.
        Assert.Equal({"4|0.800|2", "18|0.250|1"}, rows)
    End Sub

    <Fact>
    Public Sub EventDoubleClickSelectsASingleRunOrListsEveryRootThatRanIt()
        Dim rows As String() = Nothing, sortedByDuration As String() = Nothing
        WithProgram(
            Sub(form)
                Show(form, 0, 5)
                WhenShown("frmDetails2",
                    Sub(box)
                        Dim list As ListView = DirectCast(box, frmDetails2).ListViewDetails
                        rows = RowTexts(list)
                        ' Clicking column 2 and then column 1 leaves the list sorted by duration
                        ' ascending, so 1.250 at row 17 comes before 3.250 at row 2 whatever the
                        ' first click did.
                        Invoke(list, "OnColumnClick", New ColumnClickEventArgs(2))
                        Invoke(list, "OnColumnClick", New ColumnClickEventArgs(1))
                        sortedByDuration = Column(list, 0)
                        DoubleClickRow(list, 0)
                    End Sub)
                ' The event row with 2 in its second column is run by two roots, so a chooser
                ' lists both; double-clicking its first row after the sort picks root 17, which is
                ' the second tree node.
                DoubleClickRow(form.ListViewStatsEvents, form.ListViewStatsEvents.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "2").Index)
                Assert.Equal(1, form.TabMain.SelectedIndex)
                Assert.Same(form.PlanTreeView.Nodes(1), form.PlanTreeView.SelectedNode)
            End Sub, Sample)
        Assert.Equal({"2|3.250|JOB.EMPLID.FieldChange", "17|1.250|JOB.EMPLID.FieldChange"}, rows)
        Assert.Equal({"17", "2"}, sortedByDuration)

        ' A trace whose event runs under a single root opens no chooser: the double-click goes
        ' straight to that root, the first node.
        WithProgram(
            Sub(form)
                Show(form, 0, 5)
                DoubleClickRow(form.ListViewStatsEvents, 0)
                Assert.Equal(1, form.TabMain.SelectedIndex)
                Assert.Same(form.PlanTreeView.Nodes(0), form.PlanTreeView.SelectedNode)
            End Sub, TraceOf("header", "x >>> start     Nest=00  A.B.FieldChange  A.B", "x <<< end       Nest=00  A.B.FieldChange  A.B Dur=1.000000 CPU=1.0"))
    End Sub

    <Fact>
    Public Sub ExternalCallDoubleClickSelectsASingleCallOrListsEveryNodeThatMadeIt()
        WithProgram(
            Sub(form)
                Show(form, 0, 6)
                ' In the plain sample the external call is made once, so the double-click selects
                ' its node directly with no dialog.
                DoubleClickRow(form.ListViewStatsExternal, 0)
                Assert.Equal(1, form.TabMain.SelectedIndex)
                Assert.Same(form.PlanTreeView.Nodes(2), form.PlanTreeView.SelectedNode)
            End Sub, Sample)

        Dim rows As String() = Nothing
        WithProgram(
            Sub(form)
                Show(form, 0, 6)
                WhenShown("Dialog3",
                    Sub(box)
                        Dim list As ListView = DirectCast(box, Dialog3).ListViewDetails
                        rows = RowTexts(list)
                        DoubleClickRow(list, 1)
                    End Sub)
                DoubleClickRow(form.ListViewStatsExternal, 0)
                ' In the doubled trace the call is made at rows 27 and 62; picking the second row
                ' jumps to the sixth node of the tree.
                Assert.Same(form.PlanTreeView.Nodes(5), form.PlanTreeView.SelectedNode)
            End Sub, SampleTwice())
        Assert.Equal({"27|0.900|JOB.SAVEEDIT|JOB.SAVEEDIT.SaveEdit", "62|0.900|JOB.SAVEEDIT|JOB.SAVEEDIT.SaveEdit"}, rows)
    End Sub

    <Fact>
    Public Sub CopyPutsTheHeaderAndSelectedRowsOrTheBoxTextOnTheClipboard()
        Dim byKey As String = Nothing, byMenu As String = Nothing, fromBox As String = Nothing, fromTrace As String = Nothing
        WithProgram(
            Sub(form)
                Show(form, 0, 1)
                SelectRows(form.ListViewStatsSelect, 0)
                ' Ctrl+C and the menu item must give the same text, which the asserts below
                ' compare against one expected string.
                Invoke(form.ListViewStatsSelect, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
                byKey = Clipboard.GetText()
                Clipboard.Clear()
                form.CopyToolStripMenuItem.PerformClick()
                byMenu = Clipboard.GetText()

                Show(form, 2, 0)
                SelectRows(form.ListViewSQLAll, 0)
                ' The click loads the selected statement into the SQL detail boxes, and the right
                ' mouse-down marks which box the context menu's copy reads from.
                Invoke(form.ListViewSQLAll, "OnClick", EventArgs.Empty)
                Invoke(form.SQLDetails_All, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
                form.CopyToolStripMenuItem1.PerformClick()
                fromBox = Clipboard.GetText()

                Show(form, 1)
                ' Selecting the first ten characters of the trace detail box and pressing Ctrl+C
                ' copies exactly that part of the box's text.
                form.TraceDetailBox.Select(0, 10)
                Invoke(form.TraceDetailBox, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
                fromTrace = Clipboard.GetText()

                form.TraceDetailBox.Select(0, 0)
                Invoke(form.TraceDetailBox, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
                Invoke(form.SQLDetails_Where, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
                form.CopyToolStripMenuItem1.PerformClick()
                ' After a Ctrl+C with an empty selection and a menu copy from the Where box, the
                ' clipboard must still hold the earlier trace text.
                Assert.Equal(fromTrace, Clipboard.GetText())
            End Sub, Sample)
        ' The header ends with a tab after the last column name while the data row does not, so
        ' the expected text matches that exactly.
        Dim expected As String = "Duration" & vbTab & "Calls" & vbTab & "Fetches" & vbTab & "Exec Time" & vbTab & "Fetch Time" & vbTab & "FROM Clause" & vbTab & Environment.NewLine &
                                 "1.050" & vbTab & "2" & vbTab & "3" & vbTab & "0.600" & vbTab & "0.450" & vbTab & "PS_NAMES" & Environment.NewLine
        Assert.Equal(expected, byKey)
        Assert.Equal(expected, byMenu)
        Assert.StartsWith("SELECT NAME, NAME_PREFIX FROM PS_NAMES", fromBox)
        Assert.Equal("PeopleTool", fromTrace)
    End Sub

    <Fact>
    Public Sub CancelStopsTheLoadAndClearsTheViewsAndTheNextLoadWorks()
        Dim afterCancel As New List(Of Integer), afterReload As Integer
        Dim treeShown As Boolean
        WithProgram(
            Sub(form)
                For Each stage As String In {"Processing File:", "Writing Out Functions:"}
                    ' The cancel button is pressed from the label's TextChanged handler once it
                    ' shows the named stage, so the load is stopped while it is in progress at
                    ' that stage.
                    Dim cancel As EventHandler = Sub() If form.labProgress.Text = stage Then form.btnCancel.PerformClick()
                    AddHandler form.labProgress.TextChanged, cancel
                    Load(form, Sample)
                    ' The handler is removed before the next pass so that it cannot cancel the
                    ' later loads.
                    RemoveHandler form.labProgress.TextChanged, cancel
                    ' The node, row and error counts are summed, so a single leftover item in any
                    ' of these views makes the sum non-zero.
                    afterCancel.Add(form.PlanTreeView.Nodes.Count + form.ListViewSQLAll.Items.Count + form.ListViewStatsSelect.Items.Count + form.ListViewStatsExternal.Items.Count + form.rtbErrors.TextLength)
                Next
                Load(form, Sample)
                afterReload = form.ListViewSQLAll.Items.Count
                Show(form, 1)
                treeShown = form.PlanTreeView.Nodes(0).IsVisible
            End Sub)
        ' Each cancelled load must leave every checked view empty, and the full load after it must
        ' still fill the SQL list with five statements and make the first tree node visible.
        Assert.Equal({0, 0}, afterCancel)
        Assert.Equal(5, afterReload)
        Assert.True(treeShown)
    End Sub
End Class
