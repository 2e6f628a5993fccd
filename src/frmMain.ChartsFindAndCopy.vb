' Within frmMain, this code handles drill-down, charting and copying for the statistics lists and
' detail boxes. Double-clicks and a find menu item look up matching records in ALL_MY_SQL,
' arrFunction or the top-level nodes of PlanTreeView, and show them in a details dialog. The chart
' builders read the first 15 row texts of a statistics list into a chart series. List views copy
' selected rows as tab-separated text through GetSelectedList. Rich text boxes copy on Ctrl+C, or
' through a menu item that depends on txtBoxSelected, which each box's MouseDown handler sets, so
' a box must be clicked before its menu copy does anything.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Branches on the name of the list that GetSelectedList returns. Each filled branch reads
    ''' SelectedItems(0), so at least one row must be selected. A name that matches none of the
    ''' branches, or the ListViewStatsSelect branch, shows no dialog.
    ''' </summary>
    Private Sub FindInPathToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim aDialog As New frmDetails
        Dim wList As String = GetSelectedList.Name
        If wList = "ListViewStatsSelect" Then
        End If
        If wList = "ListViewSQLFrom" Then
            ' Subitem 5 carries the SQL ID, which is matched against each element's SQLID. Every
            ' match becomes one dialog row holding its line number and duration.
            Dim wSQLID As String = Me.ListViewSQLFrom.SelectedItems(0).SubItems(5).Text
            For Each o As Element In ALL_MY_SQL
                If o.SQLID = wSQLID Then
                    Dim item2 As New ListViewItem
                    item2.Text = o.LineNumber
                    ' N3 gives three decimals with group separators in the current culture, so
                    ' 1234.5678 shows as 1,234.568 under an English culture.
                    item2.SubItems.Add(o.Duration.ToString("N3"))
                    aDialog.ListViewDetails.Items.Add(item2)
                End If
            Next

            ' The find box gets subitem 4 of the same row, not the ID that was matched.
            aDialog.txtFind.Text = Me.ListViewSQLFrom.SelectedItems(0).SubItems(4).Text
            aDialog.ShowDialog()
        End If
        If wList = "ListViewStatsEvents" Then
            'Pull function name from selected grid.. 
            Dim FunctionName As String = Me.ListViewStatsEvents.SelectedItems(0).SubItems(2).Text
            'Search our Path Ref
            For i = 0 To arrFunction.Count - 1
                Dim theFnctn As FunctionDefn = arrFunction.Item(i)
                ' External calls are skipped even when their function name matches, so only
                ' definitions recorded as non-external are listed.
                If Not theFnctn.externalCall Then
                    If theFnctn.functionName = FunctionName Then
                        Dim item2 As New ListViewItem
                        ' getarrLineRef is turned into text with ToString. The function name goes
                        ' in a third column, which the SQL branch does not fill.
                        item2.Text = theFnctn.getarrLineRef.ToString
                        item2.SubItems.Add(theFnctn.totalDuration.ToString("N3"))
                        item2.SubItems.Add(theFnctn.functionName)
                        aDialog.ListViewDetails.Items.Add(item2)
                    End If
                End If
            Next
            ' Unlike the SQL branch, the find box gets a "FIND: " prefix before the function name.
            aDialog.txtFind.Text = "FIND: " & Me.ListViewStatsEvents.SelectedItems(0).SubItems(2).Text
            aDialog.ShowDialog()
        End If

    End Sub


    Private Sub populateSQLSelectChart()
        ' Fifteen slots, indexes 0 to 14, one for each chart point.
        Dim arr(14) As Double
        Me.Chart2.ChartAreas("ChartArea1").AxisY.Title = "Seconds"
        If Me.ListViewStatsSelect.Items.Count > 0 Then
            Dim counter As Integer
            For counter = 0 To 14
                Try
                    ' Only the first 15 rows are read. When the list has fewer rows,
                    ' Items(counter) throws and the catch leaves that slot at 0. Text that
                    ' Double.Parse rejects under the current culture is also left at 0. For rows
                    ' "1.5", "0.2" and "x", the points are 1.5, 0.2 and then 13 zeros.
                    arr(counter) = Double.Parse(Me.ListViewStatsSelect.Items(counter).Text)
                Catch ex As Exception
                End Try
            Next
            For counter = 0 To 14
                ' Every call adds 15 points to the series, and points already there are not
                ' removed in this method.
                Chart2.Series(0).Points.Add({arr(counter)})
            Next
        End If

    End Sub
    Private Sub populateOtherSQLChart()
        Dim arr(14) As Double


        ' The delete, insert and update lists feed series 0, 1 and 2 of Chart3, in that order, all
        ' through the one shared array arr. An empty list adds no points to its series.
        If Me.ListViewStatsDelete.Items.Count > 0 Then
            Dim counter As Integer
            For counter = 0 To 14
                Try
                    arr(counter) = Double.Parse(Me.ListViewStatsDelete.Items(counter).Text)
                Catch ex As Exception
                End Try
            Next
            For counter = 0 To 14
                Chart3.Series(0).Points.Add({arr(counter)})
            Next
            ' Set all value in array to 0
            For counter = 0 To 14
                ' Clearing is needed because arr is shared. If the next list had fewer than 15
                ' rows, its missing slots would otherwise keep this list's values instead of 0.
                arr(counter) = 0
            Next
        End If

        If Me.ListViewStatsInsert.Items.Count > 0 Then
            Dim counter As Integer
            For counter = 0 To 14
                Try
                    arr(counter) = Double.Parse(Me.ListViewStatsInsert.Items(counter).Text)
                Catch ex As Exception
                End Try
            Next
            For counter = 0 To 14
                Chart3.Series(1).Points.Add({arr(counter)})
            Next
            '    Set all value in array to 0
            For counter = 0 To 14
                ' For the same reason, the update list is read into arr next, so leftovers from
                ' the insert list must not remain in slots that list cannot fill.
                arr(counter) = 0
            Next
        End If

        If Me.ListViewStatsUpdate.Items.Count > 0 Then
            Dim counter As Integer
            For counter = 0 To 14
                Try
                    arr(counter) = Double.Parse(Me.ListViewStatsUpdate.Items(counter).Text)
                Catch ex As Exception
                End Try
            Next
            For counter = 0 To 14
                Chart3.Series(2).Points.Add({arr(counter)})
            Next
        End If

        ' The axis title is set whether or not any of the three lists had rows.
        Me.Chart3.ChartAreas("ChartArea1").AxisY.Title = "Seconds"
    End Sub


    Private Sub PopulateEventChart()
        Dim arr(14) As Double
        Dim counter As Integer
        ' Uses the same 15-row read as the other charts, into the first series of Chart4. Missing
        ' or unparsable rows give 0.
        If Me.ListViewStatsEvents.Items.Count > 0 Then
            For counter = 0 To 14
                Try
                    arr(counter) = Double.Parse(Me.ListViewStatsEvents.Items(counter).Text)
                Catch ex As Exception
                End Try
            Next
            For counter = 0 To 14
                Chart4.Series(0).Points.Add({arr(counter)})
            Next
            ' Set all value in array to 0
            For counter = 0 To 14
                arr(counter) = 0
            Next
        End If
        Chart4.ChartAreas("ChartArea1").AxisY.Title = "Seconds"
    End Sub


    Private Sub ListViewStatsSelect_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStatsSelect.DoubleClick
        Dim aDialog As New frmDetails
        ' Here subitem 5 holds the SQL_From text, while the delete, insert and update lists keep
        ' it in subitem 2. An element must match both that text and the SELECT subtype.
        Dim wSQL_From As String = Me.ListViewStatsSelect.SelectedItems(0).SubItems(5).Text

        For Each o As Element In ALL_MY_SQL
            If o.SQL_From = wSQL_From And o.SubType = "SELECT" Then
                Dim item2 As New ListViewItem
                item2.Text = o.LineNumber
                item2.SubItems.Add(o.Duration.ToString("N3"))
                ' A third column shows Fetches, which the SQL branch of the find menu item does
                ' not show.
                item2.SubItems.Add(o.Fetches.ToString())
                aDialog.ListViewDetails.Items.Add(item2)
            End If
        Next

        aDialog.txtFind.Text = wSQL_From
        aDialog.ShowDialog()
    End Sub


    Private Sub ListViewStatsDelete_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStatsDelete.DoubleClick
        Dim aDialog As New frmDetails
        ' Same lookup as the SELECT handler, but the SQL_From text comes from subitem 2 and only
        ' DELETE elements match.
        Dim wSQL_From As String = Me.ListViewStatsDelete.SelectedItems(0).SubItems(2).Text

        For Each o As Element In ALL_MY_SQL
            If o.SQL_From = wSQL_From And o.SubType = "DELETE" Then
                Dim item2 As New ListViewItem
                item2.Text = o.LineNumber
                item2.SubItems.Add(o.Duration.ToString("N3"))
                item2.SubItems.Add(o.Fetches.ToString())
                aDialog.ListViewDetails.Items.Add(item2)
            End If
        Next

        aDialog.txtFind.Text = wSQL_From
        aDialog.ShowDialog()
    End Sub

    Private Sub ListViewStatsInsert_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStatsInsert.DoubleClick
        Dim aDialog As New frmDetails
        ' As with the delete list, subitem 2 holds the SQL_From text, and only INSERT elements are
        ' listed.
        Dim wSQL_From As String = Me.ListViewStatsInsert.SelectedItems(0).SubItems(2).Text

        For Each o As Element In ALL_MY_SQL
            If o.SQL_From = wSQL_From And o.SubType = "INSERT" Then
                Dim item2 As New ListViewItem
                item2.Text = o.LineNumber
                item2.SubItems.Add(o.Duration.ToString("N3"))
                item2.SubItems.Add(o.Fetches.ToString())
                aDialog.ListViewDetails.Items.Add(item2)
            End If
        Next

        aDialog.txtFind.Text = wSQL_From
        aDialog.ShowDialog()

    End Sub

    Private Sub ListViewStatsUpdate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStatsUpdate.DoubleClick
        Dim aDialog As New frmDetails
        ' Subitem 2 again, and only UPDATE elements are listed. Each of these handlers puts the
        ' SQL_From text itself in the find box.
        Dim wSQL_From As String = Me.ListViewStatsUpdate.SelectedItems(0).SubItems(2).Text

        For Each o As Element In ALL_MY_SQL
            If o.SQL_From = wSQL_From And o.SubType = "UPDATE" Then
                Dim item2 As New ListViewItem
                item2.Text = o.LineNumber
                item2.SubItems.Add(o.Duration.ToString("N3"))
                item2.SubItems.Add(o.Fetches.ToString())
                aDialog.ListViewDetails.Items.Add(item2)
            End If
        Next

        aDialog.txtFind.Text = wSQL_From
        aDialog.ShowDialog()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only sets bCancel; this handler stops nothing itself.
        bCancel = True
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim wListView As ListView
        ' The list copied is whatever GetSelectedList returns, which is not necessarily the
        ' control the user right-clicked.
        wListView = GetSelectedList()

        Dim SaveLine As String = ""
        Dim H As Integer = 0
        Dim aStringBuilder As System.Text.StringBuilder = New System.Text.StringBuilder
        For H = 0 To wListView.Columns.Count - 1
            ' Each header is followed by a tab, so the header line ends with a tab: columns "Dur"
            ' and "Name" give "Dur<tab>Name<tab>".
            SaveLine = SaveLine & wListView.Columns.Item(H).Text & vbTab
        Next
        aStringBuilder.AppendLine(SaveLine)

        For Each lvi As ListViewItem In wListView.Items
            If lvi.Selected Then
                Dim I As Integer
                Dim aLine As String = ""
                ' Subitem 0 is the item text itself, so the loop starts at 1 and the item text is
                ' put in front afterwards. An item "1.234" with subitems "2" and "Foo" gives
                ' "1.234<tab>2<tab>Foo", with no trailing tab.
                For I = 1 To lvi.SubItems.Count - 1
                    aLine = aLine & vbTab & lvi.SubItems(I).Text
                Next
                aLine = lvi.Text & aLine
                aStringBuilder.AppendLine(aLine)
            End If
        Next
        ' AppendLine always adds a line break after the header, so the text passed to SetText is
        ' never empty. With no rows selected, only the header line is copied.
        Clipboard.SetText(aStringBuilder.ToString)
    End Sub

    Private Sub CopyToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem1.Click
        ' Switches on the name of the rich text box last clicked, as set by the MouseDown handlers
        ' below. The Case labels must match those strings, including "TraceDetail" for
        ' TraceDetailBox. Before any click, or with no text to copy, nothing is copied.
        Select Case txtBoxSelected


            Case "SQLDetails_From"
                ' SelectAll makes the copy take the whole box, and leaves all of its text
                ' highlighted afterwards.
                SQLDetails_From.SelectAll()
                If SQLDetails_From.SelectedText <> "" Then Clipboard.SetText(SQLDetails_From.SelectedText)

            Case "SQLDetails_Where"
                SQLDetails_Where.SelectAll()
                If SQLDetails_Where.SelectedText <> "" Then Clipboard.SetText(SQLDetails_Where.SelectedText)

            Case "SQLDetails_All"
                SQLDetails_All.SelectAll()
                If SQLDetails_All.SelectedText <> "" Then Clipboard.SetText(SQLDetails_All.SelectedText)

            Case "TraceDetail"
                ' Unlike the three SQL boxes, there is no SelectAll here, so only the text the
                ' user highlighted is copied.
                If TraceDetailBox.SelectedText <> "" Then Clipboard.SetText(TraceDetailBox.SelectedText)

            Case Else

        End Select
    End Sub

    Private Sub SQLDetails_All_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SQLDetails_All.KeyDown
        ' Modifiers must equal Control exactly, so Ctrl+Shift+C does not copy here. Only the
        ' highlighted text is copied, unlike the menu item, which copies the whole box.
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                If SQLDetails_All.SelectedText <> "" Then System.Windows.Forms.Clipboard.SetText(SQLDetails_All.SelectedText)
            End If
        End If
    End Sub

    Private Sub SQLDetails_All_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SQLDetails_All.MouseDown
        ' This string must stay equal to the matching Case label in CopyToolStripMenuItem1_Click.
        txtBoxSelected = "SQLDetails_All"
    End Sub

    Private Sub SQLDetails_Where_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SQLDetails_Where.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                If SQLDetails_Where.SelectedText <> "" Then System.Windows.Forms.Clipboard.SetText(SQLDetails_Where.SelectedText)
            End If
        End If
    End Sub

    Private Sub SQLDetails_Where_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SQLDetails_Where.MouseDown
        ' Must match the "SQLDetails_Where" Case label used by the menu copy.
        txtBoxSelected = "SQLDetails_Where"
    End Sub

    Private Sub SQLDetails_From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SQLDetails_From.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                If SQLDetails_From.SelectedText <> "" Then System.Windows.Forms.Clipboard.SetText(SQLDetails_From.SelectedText)
            End If
        End If
    End Sub

    Private Sub SQLDetails_From_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SQLDetails_From.MouseDown
        ' Must match the "SQLDetails_From" Case label used by the menu copy.
        txtBoxSelected = "SQLDetails_From"
    End Sub

    Private Sub TraceDetailBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TraceDetailBox.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                If TraceDetailBox.SelectedText <> "" Then System.Windows.Forms.Clipboard.SetText(TraceDetailBox.SelectedText)
            End If
        End If
    End Sub

    Private Sub TraceDetailBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TraceDetailBox.MouseDown
        ' Stored as "TraceDetail" rather than the control's name, and the menu's Case label uses
        ' the same shortened text.
        txtBoxSelected = "TraceDetail"
    End Sub

    ''' <summary>
    ''' Builds the same tab-separated text as the Copy menu item, header line included, from the
    ''' list GetSelectedList returns.
    ''' </summary>
    Private Sub CopyToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wListView As ListView
        wListView = GetSelectedList()

        Dim SaveLine As String = ""
        Dim H As Integer = 0
        Dim aStringBuilder As System.Text.StringBuilder = New System.Text.StringBuilder
        For H = 0 To wListView.Columns.Count - 1
            SaveLine = SaveLine & wListView.Columns.Item(H).Text & vbTab
        Next
        aStringBuilder.AppendLine(SaveLine)

        For Each lvi As ListViewItem In wListView.Items
            If lvi.Selected Then
                Dim I As Integer
                Dim aLine As String = ""
                For I = 1 To lvi.SubItems.Count - 1
                    aLine = aLine & vbTab & lvi.SubItems(I).Text
                Next
                aLine = lvi.Text & aLine
                aStringBuilder.AppendLine(aLine)
            End If
        Next
        Clipboard.SetText(aStringBuilder.ToString)
    End Sub

    ''' <summary>
    ''' Shared by the Ctrl+C handlers of the list views. It copies from GetSelectedList, so the
    ''' result depends on what that returns, not on which list received the key.
    ''' </summary>
    Private Sub CopySelectedRows()
        Dim wListView As ListView
        wListView = GetSelectedList()

        Dim SaveLine As String = ""
        Dim H As Integer = 0
        Dim aStringBuilder As System.Text.StringBuilder = New System.Text.StringBuilder
        For H = 0 To wListView.Columns.Count - 1
            SaveLine = SaveLine & wListView.Columns.Item(H).Text & vbTab
        Next
        aStringBuilder.AppendLine(SaveLine)

        For Each lvi As ListViewItem In wListView.Items
            If lvi.Selected Then
                Dim I As Integer
                Dim aLine As String = ""
                For I = 1 To lvi.SubItems.Count - 1
                    aLine = aLine & vbTab & lvi.SubItems(I).Text
                Next
                aLine = lvi.Text & aLine
                aStringBuilder.AppendLine(aLine)
            End If
        Next
        Clipboard.SetText(aStringBuilder.ToString)
    End Sub

    Private Sub ListViewSQLFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewSQLFrom.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                ' Reacts to Ctrl+C with no other modifier, and CopySelectedRows decides which list
                ' to copy.
                CopySelectedRows()
            End If
        End If
    End Sub

    Private Sub ListViewStatsSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewStatsSelect.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()
            End If
        End If
    End Sub

    Private Sub ListViewStatsDelete_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewStatsDelete.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()
            End If
        End If
    End Sub

    Private Sub ListViewStatsInsert_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewStatsInsert.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()
            End If
        End If
    End Sub

    Private Sub ListViewStatsUpdate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewStatsUpdate.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()
            End If
        End If
    End Sub

    Private Sub ListViewStatsEvents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStatsEvents.DoubleClick

        ' Subitem 2 holds the function name, the item text holds the duration, and subitem 1 holds
        ' a count that decides between jumping and listing. Integer.Parse throws if subitem 1 is
        ' not a whole number.
        Dim wFunctionName As String = Me.ListViewStatsEvents.SelectedItems(0).SubItems(2).Text
        ' The "Dur=" prefix ties the search to the duration as it is written inside a node's text.
        Dim wDur As String = "Dur=" & Me.ListViewStatsEvents.SelectedItems(0).Text
        Dim wTrueCall As Integer = Integer.Parse(Me.ListViewStatsEvents.SelectedItems(0).SubItems(1).Text)

        If (wTrueCall = 1) Then
            ' Loop thru and filer out dont care events..
            For i = 0 To PlanTreeView.Nodes.Count - 1
                ' InStr returns a 1-based position or 0, and VB turns 0 into False, so the test
                ' means "contains". Only top-level nodes are searched, not their children.
                If InStr(PlanTreeView.Nodes(i).Text, wFunctionName) Then
                    If InStr(PlanTreeView.Nodes(i).Text, wDur) Then
                        PlanTreeView.Focus()
                        ' Every node that matches both texts is selected in turn, so when several
                        ' match, the last one stays selected. Tab index 1 is then shown.
                        PlanTreeView.SelectedNode = PlanTreeView.Nodes(i)
                        TabMain.SelectedIndex = 1
                    End If
                End If
            Next
        Else
            'Create a new window for this info
            Dim aDialog As New frmDetails2

            For i = 0 To PlanTreeView.Nodes.Count - 1
                If InStr(PlanTreeView.Nodes(i).Text, wFunctionName) Then
                    Dim theDef As TraceNodeDefn
                    ' The Tag of each matching node must hold a TraceNodeDefn. Its firstRow
                    ' becomes the first column of the dialog row.
                    theDef = CType(PlanTreeView.Nodes(i).Tag, TraceNodeDefn)
                    Dim ArrayRef As Integer = CInt(theDef.firstRow)
                    ' The node text must contain "---", or wArray(1) is out of range. For a text
                    ' such as "MyFunc --- PC    (Dur=1.234)", wArray(0) is "MyFunc " and the steps
                    ' below turn what follows "Dur=" in wArray(1) into "1.234".
                    Dim wArray = Split(PlanTreeView.Nodes(i).Text, "---")

                    ' Last takes the text after the final "Dur=". When wArray(1) has no "Dur=",
                    ' Split returns it whole, and only the bracket and space removal below changes
                    ' it.
                    Dim wDur2 As String = Split(wArray(1), "Dur=").Last
                    wDur2 = Replace(wDur2, "Dur=", "")
                    wDur2 = Replace(wDur2, "(", "")
                    wDur2 = Replace(wDur2, ")", "")
                    wDur2 = Trim(wDur2) 'Duration

                    ' RTrim drops the spaces before "---", so "MyFunc " becomes "MyFunc".
                    Dim wFrom As String = RTrim(wArray(0)) ' Path/From code


                    Dim item2 As New ListViewItem
                    item2.Text = ArrayRef
                    item2.SubItems.Add(wDur2)
                    item2.SubItems.Add(wFrom)
                    aDialog.ListViewDetails.Items.Add(item2)
                End If
            Next
            ' Shown even when no node matched, in which case the list is empty.
            aDialog.ShowDialog()
        End If

    End Sub

    Private Sub ListViewStatsEvents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewStatsEvents.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()

            End If
        End If
    End Sub

    Private Sub ListViewStatsExternal_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStatsExternal.DoubleClick

        ' Subitems 3 and 2 give the two search texts, the item text gives the duration, and
        ' subitem 1 gives the count that chooses between a jump and a collected list.
        Dim wPeopleCode As String = Me.ListViewStatsExternal.SelectedItems(0).SubItems(3).Text
        Dim wFunction As String = Me.ListViewStatsExternal.SelectedItems(0).SubItems(2).Text
        Dim wDur As String = "Dur=" & Me.ListViewStatsExternal.SelectedItems(0).Text
        Dim wTrueCall As Integer = Integer.Parse(Me.ListViewStatsExternal.SelectedItems(0).SubItems(1).Text)

        ' Find the Root..
        If wTrueCall = 1 Then
            ' With a count of 1, ExternalCallJump receives the "Dur="-prefixed duration along with
            ' both search texts.
            ExternalCallJump(wPeopleCode, wFunction, wDur)
        Else
            Dim aDialog As New Dialog3
            ' strCollectedCalls is a form field that keeps its value between calls. Clearing it keeps
            ' the list from an earlier double-click out of this one.
            strCollectedCalls = ""
            ' Not a True Call.. Collect List
            CollectExternalCalls(wPeopleCode, wFunction)
            ' Records are separated by "||" and the fields within a record by "|". The loop stops
            ' at Length - 2 to skip the last piece, which is whatever follows the final "||". For
            ' "a|b|c|d||e|f|g|h||" the pieces are two records and an empty string, so i runs from
            ' 0 to 1. With nothing collected, Split gives one empty piece and the loop does not
            ' run.
            Dim theList() As String = Split(strCollectedCalls, "||")

            For i = 0 To theList.Length - 2
                Dim wLine() As String = Split(theList(i), "|")
                Dim item2 As New ListViewItem
                ' Each record needs at least four fields or wLine(3) throws. The dialog columns
                ' take field 0, field 3, field 1 and field 2, in that order.
                item2.Text = wLine(0)
                item2.SubItems.Add(wLine(3))
                item2.SubItems.Add(wLine(1))
                item2.SubItems.Add(wLine(2))
                aDialog.ListViewDetails.Items.Add(item2)
            Next
            aDialog.ShowDialog()
        End If


    End Sub

    Private Sub CollectExternalCalls(ByVal PeopleCode As String, ByVal PCFunction As String)
        ' Find the real PeopleCode
        For Each Node As TreeNode In PlanTreeView.Nodes
            ' Each top-level node starts its own walk. The caller reads strCollectedCalls once
            ' this returns, so any results must be left there.
            CollectExternalCallsRecursive(Node, PeopleCode, PCFunction)
        Next
    End Sub


End Class
