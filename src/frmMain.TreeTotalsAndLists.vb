Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a node at depth iLevel under the most recently added branch. Its text span, level and
    ''' first trace row are recorded in a TraceNodeDefn stored in Tag, which jump later reads.
    ''' </summary>
    Private Function AddPlanNode(strNodeText As String, iImage As Integer, bChild As Boolean, iStartPos As Integer, iFirstRow As Integer) As TreeNode

        ' A negative level is treated as 0, so the node becomes a new root.
        If iLevel < 0 Then
            iLevel = 0
        End If

        Dim objNode As New TraceNodeDefn

        objNode.firstCharPos = iStartPos
        ' strCurrLine must already hold the line being parsed, and lastCharPos marks its end.
        ' Example: a start of 100 with a 40-character line gives 140.
        objNode.lastCharPos = iStartPos + strCurrLine.Length
        objNode.level = iLevel
        objNode.firstRow = iFirstRow
        objNode.sQLStatement = ""

        Dim objTreeNode As New TreeNode(strNodeText, iImage, iImage)
        objTreeNode.Tag = objNode

        If PlanTreeView.Nodes.Count = 0 OrElse iLevel = 0 Then
            PlanTreeView.Nodes.Add(objTreeNode)
            objLastTreeNode = PlanTreeView.Nodes.Item(PlanTreeView.Nodes.Count - 1)
        Else
            objLastTreeNode = PlanTreeView.Nodes.Item(PlanTreeView.Nodes.Count - 1)
            ' Descends iLevel - 1 times, each time into the last child, to reach the parent at
            ' depth iLevel - 1. Example: iLevel 3 goes to the last root, then its last child, then
            ' that node's last child, and adds the new node below it. Every node on that path must
            ' already have a child, since Item(Count - 1) needs one.
            For i As Integer = 0 To iLevel - 1 - 1
                objLastTreeNode = objLastTreeNode.Nodes.Item(objLastTreeNode.Nodes.Count - 1)
            Next
            objLastTreeNode.Nodes.Add(objTreeNode)
            objLastTreeNode = objLastTreeNode.Nodes.Item(objLastTreeNode.Nodes.Count - 1)
        End If
        ' After this call, objLastTraceNode and the returned objLastTreeNode both refer to the new
        ' node.
        objLastTraceNode = objNode

        Return objLastTreeNode
    End Function

    ''' <summary>
    ''' Each row of arrBinds holds the bind name at index 0, the value at index 1 and a type code at
    ''' index 2. Only the first iNbrOfBinds rows are read.
    ''' </summary>
    Private Function ReplaceBind(strInLine As String, arrBinds As String()(), iNbrOfBinds As Integer) As String


        Try
            System.Diagnostics.Debug.Print(classname + ": Begin ReplaceBind")
            Dim iStartPos As Integer
            Dim iEndPos As Integer
            Dim strNewLine As String = ""
            Dim strNewLine2 As String = ""
            Dim strOldLine As String = strInLine

            ' Binds are walked from the last index down to the first. Only the first occurrence of
            ' each bind name in the line is replaced, so later occurrences of the same name stay
            ' as they are.
            For i As Integer = iNbrOfBinds - 1 To 0 Step -1
                strNewLine2 = ""
                iStartPos = strOldLine.IndexOf(arrBinds(i)(0))

                ' A bind name that is not found leaves the line unchanged.
                If iStartPos > -1 Then
                    ' Values with type code "18" or "19" are inserted bare, and every other value
                    ' is wrapped in single quotes. Example: bind (":1", "ABC", "2") turns "A = :1"
                    ' into "A = 'ABC'".
                    If arrBinds(i)(2) = "18" OrElse arrBinds(i)(2) = "19" Then
                        strNewLine = strOldLine.Substring(0, iStartPos) & arrBinds(i)(1)
                    Else
                        strNewLine = strOldLine.Substring(0, iStartPos) & "'" & arrBinds(i)(1) & "'"
                    End If
                    ' iEndPos is the index of the last character of the bind name. Example: in
                    ' "X=:1 AND", ":1" starts at 2, so iEndPos is 3 and the kept tail is " AND".
                    iEndPos = iStartPos + arrBinds(i)(0).Length - 1
                    strNewLine2 = strOldLine.Substring(iEndPos + 1, strOldLine.Length - iEndPos - 1)
                    strOldLine = strNewLine & strNewLine2
                End If
            Next

            Return strOldLine
        Catch ex As Exception
        End Try

    End Function

    Private Function FloatToString(fValue As Double) As String
        Dim iDecPt As Integer
        Dim strValue As String

        ' Rounds to three decimals and pads to exactly three. Examples: 1.5 gives "1.500", 2 gives
        ' "2.000" and 0.12345 gives "0.123".
        strValue = CSng(Math.Round(fValue, 3)).ToString
        iDecPt = strValue.IndexOf(".")
        If iDecPt = -1 Then
            Return strValue & ".000"
        Else
            ' The "000" padding guarantees at least three digits after the point before the string
            ' is cut to iDecPt + 4 characters.
            Return (strValue & "000").Substring(0, iDecPt + 4)
        End If

    End Function

    Private Sub AddTotal(strTitle As String, iTotalFunction As Long, iTotalCalls As Long, fDuration As Double)
        Dim objItem As New ListViewItem(strTitle)

        objItem.SubItems.Add(iTotalFunction.ToString)
        objItem.SubItems.Add(iTotalCalls.ToString)
        objItem.SubItems.Add(FloatToString(fDuration))
    End Sub

    Private Sub AddTotalDuration()


    End Sub

    ''' <summary>
    ''' With numStartPos 0, the " Dur=" tag is searched for in strCurrLine. Otherwise numStartPos is
    ''' taken as the position of that tag. When the tag is not found, returns 0 and leaves
    ''' numLastPos at 0.
    ''' </summary>
    Private Function GetDuration(numStartPos As Integer, ByRef numLastPos As Integer) As Single
        Dim sDuration As String
        Dim iInLine As Integer = 0
        Dim iStartPos As Integer
        numLastPos = 0
        If numStartPos = 0 Then
            iStartPos = strCurrLine.IndexOf(" Dur=")
        Else
            iStartPos = numStartPos
        End If
        If iStartPos > -1 Then
            ' The 5 skips the length of " Dur=", so the value is read from just after the equals
            ' sign.
            sDuration = GetNextAtom(iStartPos + 5, iInLine)
            ' numLastPos passes back the position GetNextAtom reported, so the caller can continue
            ' from there.
            numLastPos = iInLine
            Return CSng(Convert.ToDouble(sDuration))
        Else
            Return 0
        End If

    End Function

    Private Sub calcTotals()
        Try
            ' A cancelled load clears the form and leaves the chart untouched.
            If bCancel Then
                Me.Clear()
                Exit Sub
            End If
            Dim iPercentDelete As Integer
            Dim iPercentInsert As Integer
            Dim iPercentUpdate As Integer
            Dim iPercentEvents As Integer
            Dim iPercentExternals As Integer
            Dim fExternals As Double = 0
            Dim fEvents As Double = 0
            Dim fTotal As Double = 0
            Dim fSelect As Double = 0
            Dim fDelete As Double = 0
            Dim fInsert As Double = 0
            Dim fUpdate As Double = 0
            Dim fPercentSelect As Double
            Dim fPercentDelete As Double
            Dim fPercentInsert As Double
            Dim fPercentUpdate As Double
            Dim fPercentEvents As Double
            Dim fPercentExternals As Double
            Dim iPercentSelectInt As Long
            Dim sDuration As String
            Dim sDurationS As String
            Dim sDurationI As String
            Dim sDurationU As String
            Dim sDurationD As String
            Dim sDurationC As String

            For Each oDefn As SQLDefn In arrSelect

                ' SQL time counts both execute and fetch duration.
                fSelect += oDefn.durationExec + oDefn.durationFetch
                fTotal += oDefn.durationExec + oDefn.durationFetch

            Next
            For Each oDefn As SQLDefn In arrInsert

                fInsert += oDefn.durationExec + oDefn.durationFetch
                fTotal += oDefn.durationExec + oDefn.durationFetch

            Next
            For Each oDefn As SQLDefn In arrUpdate
                fUpdate += oDefn.durationExec + oDefn.durationFetch
                fTotal += oDefn.durationExec + oDefn.durationFetch
            Next
            For Each oDefn As SQLDefn In arrDelete
                fDelete += oDefn.durationExec + oDefn.durationFetch
                fTotal += oDefn.durationExec + oDefn.durationFetch
            Next
            ' Functions are split on externalCall: non-external ones add to the events slice and
            ' external ones to the external calls slice. fTotal is the sum of all six groups.
            For Each oDefn As FunctionDefn In arrFunction
                'Count only functions
                If Not oDefn.externalCall Then
                    fEvents += oDefn.totalDuration
                    fTotal += oDefn.totalDuration
                End If
            Next

            For Each oDefn As FunctionDefn In arrFunction
                'Count only External Calls
                If oDefn.externalCall Then
                    fExternals += oDefn.totalDuration
                    fTotal += oDefn.totalDuration
                End If
            Next

            'Percent Column 

            fPercentSelect = (fSelect / fTotal) * 100
            ' Each share is a percentage of fTotal. Example: 3 s of selects in a 12 s total gives
            ' 25.
            fPercentInsert = (fInsert / fTotal) * 100
            fPercentUpdate = (fUpdate / fTotal) * 100
            fPercentDelete = (fDelete / fTotal) * 100
            fPercentEvents = (fEvents / fTotal) * 100
            fPercentExternals = (fExternals / fTotal) * 100

            ' CLng and CInt round to the nearest whole number, with halves going to the even one,
            ' so 2.5 becomes 2 and 0.4 becomes 0.
            iPercentSelectInt = CLng(fPercentSelect)

            ' The label and tooltip are set only when the rounded share is above zero. A smaller
            ' slice keeps whatever label and tooltip it already had.
            If iPercentSelectInt > 0 Then
                sDurationS = fSelect.ToString("N3")
                Chart1.Series(0).Points(0).ToolTip = "SQL SELECT STATEMENTS " & vbCrLf & sDurationS & " Seconds" & " (" & iPercentSelectInt & "%)"
                Chart1.Series(0).Points(0).Label = "SQL SELECT"
            End If
            iPercentDelete = CInt(fPercentDelete)
            If iPercentDelete > 0 Then
                sDurationD = fDelete.ToString("N3")
                Chart1.Series(0).Points(1).ToolTip = "SQL DELETE STATEMENTS " & vbCrLf & sDurationD & " Seconds" & " (" & iPercentDelete & "%)"
                Chart1.Series(0).Points(1).Label = "SQL DELETES"
            End If
            iPercentInsert = CInt(fPercentInsert)
            If iPercentInsert > 0 Then
                sDurationI = fInsert.ToString("N3")
                Chart1.Series(0).Points(2).ToolTip = "SQL INSERT STATEMENTS " & vbCrLf & sDurationI & " Seconds" & " (" & iPercentInsert & "%)"
                Chart1.Series(0).Points(2).Label = "SQL INSERTS"
            End If
            iPercentUpdate = CInt(fPercentUpdate)
            If iPercentUpdate > 0 Then
                sDurationU = fUpdate.ToString("N3")
                Chart1.Series(0).Points(3).ToolTip = "SQL UPDATE STATEMENTS " & vbCrLf & sDurationU & " Seconds" & " (" & iPercentUpdate & "%)"
                Chart1.Series(0).Points(3).Label = "SQL UPDATES"
            End If
            iPercentEvents = CInt(fPercentEvents)
            If iPercentEvents > 0 Then
                sDuration = fEvents.ToString("N3")
                Chart1.Series(0).Points(4).ToolTip = "PEOPLECODE EVENTS " & vbCrLf & sDuration & " Seconds" & " (" & iPercentEvents & "%)"
                Chart1.Series(0).Points(4).Label = "PEOPLECODE EVENTS"
            End If
            iPercentExternals = CInt(fPercentExternals)
            If iPercentExternals > 0 Then
                sDurationC = fExternals.ToString("N3")
                Chart1.Series(0).Points(5).ToolTip = "EXTERNAL CALLS " & vbCrLf & sDurationC & " Seconds" & " (" & iPercentExternals & "%)"
                Chart1.Series(0).Points(5).Label = "EXTERNAL CALLS "
            End If

            ' The series must already have six points in this order: select, delete, insert,
            ' update, events, external calls. This order differs from the order the totals are
            ' summed in above. Y values are set for all six, including those left without a label.
            Chart1.Series(0).Points(0).YValues(0) = fPercentSelect
            Chart1.Series(0).Points(1).YValues(0) = fPercentDelete
            Chart1.Series(0).Points(2).YValues(0) = fPercentInsert
            Chart1.Series(0).Points(3).YValues(0) = fPercentUpdate
            Chart1.Series(0).Points(4).YValues(0) = fPercentEvents
            Chart1.Series(0).Points(5).YValues(0) = fPercentExternals

            Chart1.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ListViewStatsSelect_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewStatsSelect.ColumnClick
        ' Before a trace is loaded, or after its load was cancelled, there is no sorter and
        ' nothing to sort.
        If lvwSorterStatsSelect Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterStatsSelect.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterStatsSelect.Order = SortOrder.Ascending) Then
                lvwSorterStatsSelect.Order = SortOrder.Descending
            Else
                lvwSorterStatsSelect.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to descending.
            lvwSorterStatsSelect.SortColumn = e.Column
            lvwSorterStatsSelect.Order = SortOrder.Descending
        End If

        ' Columns 0, 3 and 4 sort as "Dub", 1 and 2 as "Int", and the rest as "Str".
        If lvwSorterStatsSelect.SortColumn = 0 Or lvwSorterStatsSelect.SortColumn = 3 Or lvwSorterStatsSelect.SortColumn = 4 Then
            lvwSorterStatsSelect.SortType = "Dub"

        ElseIf lvwSorterStatsSelect.SortColumn = 1 Or lvwSorterStatsSelect.SortColumn = 2 Then
            lvwSorterStatsSelect.SortType = "Int"
        Else
            lvwSorterStatsSelect.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewStatsSelect.Sort()
    End Sub

    Private Sub ListViewStatsDelete_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewStatsDelete.ColumnClick
        If lvwSorterStatsDelete Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterStatsDelete.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterStatsDelete.Order = SortOrder.Ascending) Then
                lvwSorterStatsDelete.Order = SortOrder.Descending
            Else
                lvwSorterStatsDelete.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterStatsDelete.SortColumn = e.Column
            ' Unlike the select list, a new sort column here starts ascending.
            lvwSorterStatsDelete.Order = SortOrder.Ascending
        End If

        If lvwSorterStatsDelete.SortColumn = 0 Then
            lvwSorterStatsDelete.SortType = "Dub"

        ElseIf lvwSorterStatsDelete.SortColumn = 1 Then
            lvwSorterStatsDelete.SortType = "Int"
        Else
            lvwSorterStatsDelete.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewStatsDelete.Sort()
    End Sub

    Private Sub ListViewStatsInsert_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewStatsInsert.ColumnClick
        If lvwSorterStatsInsert Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterStatsInsert.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterStatsInsert.Order = SortOrder.Ascending) Then
                lvwSorterStatsInsert.Order = SortOrder.Descending
            Else
                lvwSorterStatsInsert.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterStatsInsert.SortColumn = e.Column
            lvwSorterStatsInsert.Order = SortOrder.Ascending
        End If

        If lvwSorterStatsInsert.SortColumn = 0 Then
            lvwSorterStatsInsert.SortType = "Dub"

        ElseIf lvwSorterStatsInsert.SortColumn = 1 Then
            lvwSorterStatsInsert.SortType = "Int"
        Else
            lvwSorterStatsInsert.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewStatsInsert.Sort()
    End Sub

    Private Sub ListViewStatsUpdate_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewStatsUpdate.ColumnClick
        If lvwSorterStatsUpdate Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterStatsUpdate.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterStatsUpdate.Order = SortOrder.Ascending) Then
                lvwSorterStatsUpdate.Order = SortOrder.Descending
            Else
                lvwSorterStatsUpdate.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterStatsUpdate.SortColumn = e.Column
            lvwSorterStatsUpdate.Order = SortOrder.Ascending
        End If

        If lvwSorterStatsUpdate.SortColumn = 0 Then
            lvwSorterStatsUpdate.SortType = "Dub"

        ElseIf lvwSorterStatsUpdate.SortColumn = 1 Then
            lvwSorterStatsUpdate.SortType = "Int"
        Else
            lvwSorterStatsUpdate.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewStatsUpdate.Sort()
    End Sub


    Private Sub ListViewStatsEvents_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewStatsEvents.ColumnClick
        If lvwSorterStatsEvents Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterStatsEvents.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterStatsEvents.Order = SortOrder.Ascending) Then
                lvwSorterStatsEvents.Order = SortOrder.Descending
            Else
                lvwSorterStatsEvents.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterStatsEvents.SortColumn = e.Column
            lvwSorterStatsEvents.Order = SortOrder.Ascending
        End If

        If lvwSorterStatsEvents.SortColumn = 0 Then
            lvwSorterStatsEvents.SortType = "Dub"

        ElseIf lvwSorterStatsEvents.SortColumn = 1 Then
            lvwSorterStatsEvents.SortType = "Int"
        Else
            lvwSorterStatsEvents.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewStatsEvents.Sort()
    End Sub

    Private Sub ListViewStatsExternal_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewStatsExternal.ColumnClick
        If lvwSorterStatsExternal Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterStatsExternal.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterStatsExternal.Order = SortOrder.Ascending) Then
                lvwSorterStatsExternal.Order = SortOrder.Descending
            Else
                lvwSorterStatsExternal.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterStatsExternal.SortColumn = e.Column
            lvwSorterStatsExternal.Order = SortOrder.Ascending
        End If

        If lvwSorterStatsExternal.SortColumn = 0 Then
            lvwSorterStatsExternal.SortType = "Dub"

        ElseIf lvwSorterStatsExternal.SortColumn = 1 Then
            lvwSorterStatsExternal.SortType = "Int"
        Else
            lvwSorterStatsExternal.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewStatsExternal.Sort()
    End Sub

    Private Sub ListViewStatsOtherCalls_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewStatsOtherCalls.ColumnClick
        If lvwSorterStatsOtherCalls Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterStatsOtherCalls.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterStatsOtherCalls.Order = SortOrder.Ascending) Then
                lvwSorterStatsOtherCalls.Order = SortOrder.Descending
            Else
                lvwSorterStatsOtherCalls.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterStatsOtherCalls.SortColumn = e.Column
            lvwSorterStatsOtherCalls.Order = SortOrder.Ascending
        End If

        ' This list has no "Dub" column, and column 0 sorts as "Int".
        If lvwSorterStatsOtherCalls.SortColumn = 0 Then
            lvwSorterStatsOtherCalls.SortType = "Int"


        Else
            lvwSorterStatsOtherCalls.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewStatsOtherCalls.Sort()
    End Sub

    Private Sub ListViewSQLFrom_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewSQLFrom.ColumnClick
        If lvwSorterSQLFrom Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterSQLFrom.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterSQLFrom.Order = SortOrder.Ascending) Then
                lvwSorterSQLFrom.Order = SortOrder.Descending
            Else
                lvwSorterSQLFrom.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterSQLFrom.SortColumn = e.Column
            lvwSorterSQLFrom.Order = SortOrder.Ascending
        End If

        If lvwSorterSQLFrom.SortColumn = 0 Then
            lvwSorterSQLFrom.SortType = "Dub"

        ElseIf lvwSorterSQLFrom.SortColumn = 1 Then
            lvwSorterSQLFrom.SortType = "Int"
        Else
            lvwSorterSQLFrom.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewSQLFrom.Sort()
    End Sub
    Private Sub ListViewSQLAll_Click(sender As Object, e As EventArgs) Handles ListViewSQLAll.Click

        ' Sub-item 4 holds the full statement text shown in the details box.
        SQLDetails_All.Text = ListViewSQLAll.SelectedItems(0).SubItems(4).Text

    End Sub
    Private Sub ListViewSQLAll_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewSQLAll.ColumnClick
        If lvwSorterSQLAll Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterSQLAll.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterSQLAll.Order = SortOrder.Ascending) Then
                lvwSorterSQLAll.Order = SortOrder.Descending
            Else
                lvwSorterSQLAll.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterSQLAll.SortColumn = e.Column
            lvwSorterSQLAll.Order = SortOrder.Ascending
        End If

        ' Column 1 sorts as "Dub" and columns 0 and 2 as "Int". Column 0 holds the line number
        ' used by jump.
        If lvwSorterSQLAll.SortColumn = 1 Then
            lvwSorterSQLAll.SortType = "Dub"

        ElseIf lvwSorterSQLAll.SortColumn = 0 Or lvwSorterSQLAll.SortColumn = 2 Then
            lvwSorterSQLAll.SortType = "Int"
        Else
            lvwSorterSQLAll.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewSQLAll.Sort()
    End Sub

    Private Sub ListViewSQLWhere_Click(sender As Object, e As EventArgs) Handles ListViewSQLWhere.Click
        SQLDetails_Where.Text = ListViewSQLWhere.SelectedItems(0).SubItems(4).Text
    End Sub

    Private Sub ListViewSQLWhere_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewSQLWhere.ColumnClick
        If lvwSorterSQLWhere Is Nothing Then Exit Sub
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwSorterSQLWhere.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterSQLWhere.Order = SortOrder.Ascending) Then
                lvwSorterSQLWhere.Order = SortOrder.Descending
            Else
                lvwSorterSQLWhere.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterSQLWhere.SortColumn = e.Column
            lvwSorterSQLWhere.Order = SortOrder.Ascending
        End If

        If lvwSorterSQLWhere.SortColumn = 0 Then
            lvwSorterSQLWhere.SortType = "Dub"

        ElseIf lvwSorterSQLWhere.SortColumn = 1 Then
            lvwSorterSQLWhere.SortType = "Int"
        Else
            lvwSorterSQLWhere.SortType = "Str"
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewSQLWhere.Sort()
    End Sub

    Private Sub ListViewSQLFrom_Click(sender As Object, e As EventArgs) Handles ListViewSQLFrom.Click
        SQLDetails_From.Text = ListViewSQLFrom.SelectedItems(0).SubItems(4).Text
    End Sub

    Private Sub ListViewSQLAll_DoubleClick(sender As Object, e As EventArgs) Handles ListViewSQLAll.DoubleClick

        Dim strLine As String
        strLine = ListViewSQLAll.SelectedItems(0).SubItems(0).Text

        ' Column 0 holds the trace line number, which jump matches against each node's firstRow.
        ' Long.Parse throws if that text is not a whole number.
        jump(Long.Parse(strLine))

    End Sub
    Private Sub ListViewSQLAll_KeyDown(sender As Object, e As KeyEventArgs) Handles ListViewSQLAll.KeyDown

        If e.KeyCode = Keys.C Then
            ' Modifiers must equal Control exactly, so Ctrl+Shift+C does not copy.
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()
            End If
        End If
    End Sub

    Private Sub ListViewSQLAll_KeyUp(sender As Object, e As KeyEventArgs) Handles ListViewSQLAll.KeyUp
        ' The selection count is checked first, since a key can be released while nothing is
        ' selected.
        If ListViewSQLAll.SelectedItems.Count > 0 Then
            SQLDetails_All.Text = ListViewSQLAll.SelectedItems(0).SubItems(4).Text
        End If
    End Sub

    Private Sub ListViewSQLFrom_KeyUp(sender As Object, e As KeyEventArgs) Handles ListViewSQLFrom.KeyUp
        If ListViewSQLFrom.SelectedItems.Count > 0 Then
            SQLDetails_From.Text = ListViewSQLFrom.SelectedItems(0).SubItems(4).Text
        End If
    End Sub

    Private Sub ListViewSQLWhere_KeyDown(sender As Object, e As KeyEventArgs) Handles ListViewSQLWhere.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()
            End If
        End If
    End Sub

    Private Sub ListViewSQLWhere_KeyUp(sender As Object, e As KeyEventArgs) Handles ListViewSQLWhere.KeyUp
        If ListViewSQLWhere.SelectedItems.Count > 0 Then
            SQLDetails_Where.Text = ListViewSQLWhere.SelectedItems(0).SubItems(4).Text
        End If
    End Sub

    Private Sub JumpRecursive(n As TreeNode, lLineNumber As Long)

        ' Tag is read late-bound, so every node must carry an object with a firstRow member, as
        ' AddPlanNode sets.
        If CLng(n.Tag.firstRow) = lLineNumber Then

            ' Tab 1 is shown before the tree is focused and the node selected.
            TabMain.SelectedIndex = 1
            PlanTreeView.Focus()
            PlanTreeView.SelectedNode = n

        End If

        ' The walk keeps going after a match, so when several nodes share a row, the last one
        ' reached depth-first stays selected.
        For Each subnode As TreeNode In n.Nodes
            JumpRecursive(subnode, lLineNumber)
        Next
    End Sub

    ''' <summary>
    ''' Searches all roots depth-first for the node whose first trace row equals lLineNumber.
    ''' Nothing changes if none matches.
    ''' </summary>
    Public Sub jump(lLineNumber As Long)

        For Each n As TreeNode In PlanTreeView.Nodes
            JumpRecursive(n, lLineNumber)
        Next
    End Sub

End Class
