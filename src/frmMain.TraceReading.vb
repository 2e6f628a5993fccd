' Loads a trace file into the form. LoadTraceFile resets the views and sorters and lets
' PopulateTraceTextBox accept the file. It then calls ReadFile, which streams the file through
' ReadLine and passes each line to GetFunctions, GetOtherFunctionCalls and GetSQL, in that order,
' until one of them claims it. Function start and end markers build the plan tree and add up call
' counts and durations in arrFunction, call lines add up counts in arrCall, and error-marker lines
' are collected into rtbErrors. The handlers share form fields: strCurrLine is the current line,
' strLastLine is a line read ahead and pushed back, iLevel is the nesting depth, and the position
' and line-number fields say where each line sits in the file.
Imports System.IO
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole load on the UI thread: reset the views, read the file, then size, total, sort
    ''' and chart the results. bLoading stays True for the whole run and is reset on both exits.
    ''' </summary>
    Private Sub LoadTraceFile(ByVal strFilename As String)
        bLoading = True
        bCancel = False
        Dim StartTick, EndTick As Long

        ' Ticks are 100 ns units, so dividing by TicksPerMillisecond gives milliseconds. The
        ' Double result is rounded into the Long.
        StartTick = DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond
        ' An empty filename skips the existence check and goes on to PopulateTraceTextBox.
        If strFilename <> "" AndAlso Not System.IO.File.Exists(strFilename) Then
            Winmessage("Invalid file " & strFilename)
            bLoading = False
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        btnCancel.Visible = True
        TabMain.SelectedIndex = 0
        TabStats.SelectedIndex = 0
        Me.Text = MainFormTitle & " - " & strFilename
        SetUpdateStatus(True)

        ' Clear runs before the sorters are created, so each load starts with new sorter objects
        ' and no sort state left from the previous file.
        Clear()

        lvwSorterStatsSelect = New ListViewColumnSorter()
        Me.ListViewStatsSelect.ListViewItemSorter = lvwSorterStatsSelect

        lvwSorterStatsDelete = New ListViewColumnSorter()
        Me.ListViewStatsDelete.ListViewItemSorter = lvwSorterStatsDelete

        lvwSorterStatsInsert = New ListViewColumnSorter()
        Me.ListViewStatsInsert.ListViewItemSorter = lvwSorterStatsInsert

        lvwSorterStatsUpdate = New ListViewColumnSorter()
        Me.ListViewStatsUpdate.ListViewItemSorter = lvwSorterStatsUpdate

        lvwSorterStatsEvents = New ListViewColumnSorter()
        Me.ListViewStatsEvents.ListViewItemSorter = lvwSorterStatsEvents

        lvwSorterStatsExternal = New ListViewColumnSorter()
        Me.ListViewStatsExternal.ListViewItemSorter = lvwSorterStatsExternal

        lvwSorterStatsOtherCalls = New ListViewColumnSorter()
        Me.ListViewStatsOtherCalls.ListViewItemSorter = lvwSorterStatsOtherCalls

        lvwSorterSQLAll = New ListViewColumnSorter()
        Me.ListViewSQLAll.ListViewItemSorter = lvwSorterSQLAll

        lvwSorterSQLWhere = New ListViewColumnSorter()
        Me.ListViewSQLWhere.ListViewItemSorter = lvwSorterSQLWhere

        lvwSorterSQLFrom = New ListViewColumnSorter()
        Me.ListViewSQLFrom.ListViewItemSorter = lvwSorterSQLFrom

        ' Lets the form repaint the wait cursor, the cancel button and the new title before the
        ' long read begins.
        Application.DoEvents()

        ' Here starttime and endtime hold whole seconds, so elapsedTime is a seconds count for
        ' this timing; GetFunctions reuses the same fields in milliseconds.
        starttime = DateTime.Now.Ticks / TimeSpan.TicksPerSecond

        ' The read, list update and error highlighting run only when PopulateTraceTextBox returns
        ' True. The column sizing, totals and charts below run either way.
        If PopulateTraceTextBox(strFilename) = True Then  ' open file and Check for valid Trace File

            endtime = DateTime.Now.Ticks / TimeSpan.TicksPerSecond
            elapsedTime = endtime - starttime
            Debug.Print("PopulateTraceTextBox: " & elapsedTime.ToString & " seconds")
            '===================
            ToolStripProgressBar2.Visible = True
            ' ReadFile sets Maximum from the file size before any line adds to Value.
            ToolStripProgressBar2.Value = 0

            ReadFile(strFilename)
            '===================
            UpdateLists()
            '===================
            HighlightPhrase(rtbErrors, "Failed to process line#", Color.Red)
            ' These phrases are the markers that ReadFile copies into rtbErrors, including its own
            ' "Failed to process line#" entry.
            HighlightPhrase(rtbErrors, "SQL error.", Color.Red)
            HighlightPhrase(rtbErrors, "ErrorReturn->", Color.Red)
            HighlightPhrase(rtbErrors, "Caught Exception:", Color.Yellow)
        End If
        ' Reached on both the accepted and rejected paths, so the status and progress bar are
        ' always restored.
        SetUpdateStatus(False)
        ToolStripProgressBar2.Visible = False
        '===================
        ListViewStatsSelect.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsSelect.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsSelect.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsSelect.AutoResizeColumn(3, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsSelect.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsSelect.AutoResizeColumn(5, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewStatsDelete.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsDelete.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsDelete.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewStatsInsert.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsInsert.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsInsert.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewStatsUpdate.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsUpdate.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsUpdate.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewStatsEvents.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsEvents.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsEvents.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewStatsExternal.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsExternal.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsExternal.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewStatsExternal.AutoResizeColumn(3, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewStatsOtherCalls.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewStatsOtherCalls.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewStatsOtherCalls.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewSQLAll.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewSQLAll.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewSQLAll.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewSQLAll.AutoResizeColumn(3, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewSQLAll.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewSQLFrom.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewSQLFrom.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewSQLFrom.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewSQLFrom.AutoResizeColumn(3, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewSQLFrom.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.ColumnContent)

        ListViewSQLWhere.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewSQLWhere.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewSQLWhere.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewSQLWhere.AutoResizeColumn(3, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewSQLWhere.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.ColumnContent)

        calcTotals()  ' get total values for listviews

        ' Every stats list starts sorted descending on column 0, after calcTotals has run.
        ' A cancelled load has cleared the sorters along with the views, so it sorts nothing.
        If Not bCancel Then
            lvwSorterStatsSelect.Order = SortOrder.Descending
            lvwSorterStatsSelect.SortColumn = 0
            lvwSorterStatsSelect.SortType = "Dub"
            ListViewStatsSelect.Sort()

            lvwSorterStatsDelete.Order = SortOrder.Descending
            lvwSorterStatsDelete.SortColumn = 0
            lvwSorterStatsDelete.SortType = "Dub"
            ListViewStatsDelete.Sort()

            lvwSorterStatsInsert.Order = SortOrder.Descending
            lvwSorterStatsInsert.SortColumn = 0
            lvwSorterStatsInsert.SortType = "Dub"
            ListViewStatsInsert.Sort()

            lvwSorterStatsUpdate.Order = SortOrder.Descending
            lvwSorterStatsUpdate.SortColumn = 0
            lvwSorterStatsUpdate.SortType = "Dub"
            ListViewStatsUpdate.Sort()

            lvwSorterStatsEvents.Order = SortOrder.Descending
            lvwSorterStatsEvents.SortColumn = 0
            lvwSorterStatsEvents.SortType = "Dub"
            ListViewStatsEvents.Sort()

            lvwSorterStatsExternal.Order = SortOrder.Descending
            lvwSorterStatsExternal.SortColumn = 0
            lvwSorterStatsExternal.SortType = "Dub"
            ListViewStatsExternal.Sort()

            lvwSorterStatsOtherCalls.Order = SortOrder.Descending
            lvwSorterStatsOtherCalls.SortColumn = 0
            lvwSorterStatsOtherCalls.SortType = "Dub"
            ListViewStatsOtherCalls.Sort()
        End If

        ' The cancel button is hidden only after sorting, so bCancel can still change during the
        ' sort block above.
        btnCancel.Visible = False
        ' The charts are filled from lists built during ReadFile and UpdateLists, so they must
        ' come after them.
        populateSQLSelectChart()
        populateOtherSQLChart()
        PopulateEventChart()


        Chart1.Titles(0).Visible = True
        Chart1.Legends(0).Enabled = True
        Chart2.Legends(0).Enabled = True
        Chart3.Legends(0).Enabled = True
        Chart4.Legends(0).Enabled = True
        PlanTreeView.Invalidate()
        PlanTreeView.Visible = True
        ' FunctionSearchTime is summed in milliseconds by GetFunctions, so dividing by 1000 gives
        ' seconds.
        Debug.Print("Function Search Time: " & (FunctionSearchTime / 1000).ToString & " seconds")

        Debug.Print("Function collection Time: " & (TotalCollectionMgtTime / 1000).ToString & " seconds")
        EndTick = DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond
        ' With StartTick 1000 and EndTick 4500, this is 3500 ms, which prints as "3.5 seconds".
        TotalReadandWriteTime = EndTick - StartTick
        Debug.Print("Total Read & Write Time: " & (TotalReadandWriteTime / 1000).ToString & " seconds")

        labProgress.Text = "Ready"
        bLoading = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every line taken from the stream passes through here, which keeps the position and line
    ''' counters in step. Callers check Peek first, because srReadLine.ReadLine returns Nothing at
    ''' end of file and Length would then fail.
    ''' </summary>
    Private Function ReadLine() As String
        ' The new line begins one character after the previous line's last counted character.
        iFirstCharPos = iLastCharPos + 1
        lCurrLineNumber += 1
        ' If the counter held -1, the increment gives 0, and this forces it up to 1 so line
        ' numbers start at 1.
        If lCurrLineNumber = 0 Then
            lCurrLineNumber = 1
        End If
        ReadLine = srReadLine.ReadLine
        myTrueLinenum += 1
        ' A 20-character line that starts at offset 100 moves iLastCharPos to 120, so the next
        ' line starts at 121.
        iLastCharPos += ReadLine.Length + 1  ' add space to account for single line feed as new line character
        ' Under ASCII each character is one byte, so the sum of the line lengths never exceeds the
        ' file size. That keeps Value below Maximum, which is filesize + 1.
        ToolStripProgressBar2.Value += ReadLine.Length

    End Function

    ''' <summary>
    ''' Reads the trace one line at a time and routes each line to the handlers, while collecting
    ''' error-marker lines into rtbErrors.
    ''' </summary>
    Private Sub ReadFile(ByVal strFilename As String)

        filesize = New IO.FileInfo(strFilename).Length
        ' The +1 keeps Maximum at 1 or more, even for an empty file.
        ToolStripProgressBar2.Maximum = filesize + 1
        ToolStripProgressBar2.Minimum = 0
        ToolStripProgressBar2.Value = 0
        ' Seconds here. GetFunctions later overwrites starttime in milliseconds for its own
        ' timing.
        starttime = DateTime.Now.Ticks / TimeSpan.TicksPerSecond

        labProgress.Text = "Processing File:"
        Me.Refresh()
        Application.DoEvents()

        LineCounter = 0  ' initialize line increment counter 

        Try
            ' ASCII decoding matches ReadLine's progress arithmetic, which counts one byte per
            ' character.
            srReadLine = New System.IO.StreamReader(File.OpenRead(strFilename), Encoding.ASCII)
            srReadLine.BaseStream.Seek(0, SeekOrigin.Begin)
        Catch ex As Exception
            Winmessage("File " & strFilename & " could not be opened.")
            Exit Sub
        End Try

        Dim strErrorText As String
        ' Tree redraw is suspended while the handlers add plan nodes, and EndUpdate below resumes
        ' it after the loop, whether it completed or failed.
        PlanTreeView.BeginUpdate()

        Try
            ' Peek returns -1 at end of stream, which ends the loop.
            Do While srReadLine.Peek() > -1
                ' bCancel is checked once per line. Clear empties the views before the loop exits,
                ' so a cancelled load leaves nothing partly filled.
                If bCancel = True Then
                    Clear()
                    Exit Do        ' abort trace file loading process
                End If
                LineCounter += 1  ' Increment Line Counter

                ' A line pushed back by GetFunctions is handled again here instead of a new line
                ' being read, so no stream line is skipped.
                If strLastLine <> "" Then
                    strCurrLine = strLastLine
                Else
                    strCurrLine = ReadLine()
                    Application.DoEvents()

                End If

                ' Clearing strLastLine before the handlers run means only a handler that reads
                ' ahead can set it again. The handlers run in the order GetFunctions,
                ' GetOtherFunctionCalls, GetSQL, and AndAlso stops at the first one that returns
                ' True. Each line is therefore handled by at most one of them, and the empty If
                ' body relies only on their side effects.
                strLastLine = ""
                ' Process Caught exception and error return handling
                If InStr(strCurrLine, "Caught Exception:") > 0 Or InStr(strCurrLine, "ErrorReturn->") > 0 Or _
                InStr(strCurrLine, "Called from:") = 1 Or InStr(strCurrLine, "SQL error. Function:") > 0 Or _
                InStr(strCurrLine, "  Error Position:") = 1 Or InStr(strCurrLine, "  Return:") = 1 Or _
                InStr(strCurrLine, "  Statement:") = 1 Or InStr(strCurrLine, "  Original Statement:") = 1 Then
                    ' Each matching line is prefixed with its file line number so it can be
                    ' located in the trace.
                    strErrorText &= myTrueLinenum & " " & strCurrLine & vbCrLf
                End If
                'Catch Functions started much later in trace files so need to narrow down the search
                If GetFunctions() = False AndAlso GetOtherFunctionCalls() = False AndAlso GetSQL() = False Then
                End If

            Loop
        Catch ex As Exception
            ' Any exception from a handler ends the whole loop, and the lines after that point are
            ' not processed. The entry uses the "Failed to process line#" phrase that
            ' LoadTraceFile later colours red.
            strErrorText &= "Failed to process line# " & myTrueLinenum & ": " & strCurrLine & vbCrLf & ex.Message & vbCrLf

            MsgBox("Unable to fully process this file!" & vbCrLf & "Line # " & myTrueLinenum & " contains unusual formatting or characters. Please edit the file with a text editor and tray again.", MsgBoxStyle.Critical, "Trace Magic")

        End Try
        ' Error lines collected before a failure are still shown.
        rtbErrors.Text = strErrorText
        srReadLine.Close()
        PlanTreeView.EndUpdate()

    End Sub

    ''' <summary>
    ''' Returns True when the line is a function start, end or pre-trace Begin marker, and False
    ''' otherwise. Start lines add a tree node and increase the depth. End and Begin lines add to
    ''' the per-function totals, and end lines also close the matching tree node.
    ''' </summary>
    Private Function GetFunctions() As Boolean
        '=== Obtain the name of the function, method, getter or setter
        Dim begPos As Integer = 0  'declare and initialize begin character position
        Dim strFunctionName, strPeopleCodeName As String
        Dim CurrFunction As FunctionDefn
        Dim retVal As Single = 0
        Dim intLoc As Integer = 0  ' used to hold location of get duration call result
        Dim tagName As String
        Dim bExternalCall, ActualTraceStart, EndOfFunction As Boolean


        strFunctionName = ""
        strPeopleCodeName = ""
        tagName = ""
        bExternalCall = False
        ActualTraceStart = False
        EndOfFunction = False

        ' A start line opens a tree node only. It does not count as a call; calls are counted at
        ' the end line.
        begPos = strCurrLine.IndexOf(">>> start")
        If begPos > -1 Then
            ' The first three calls only move begPos forward, and the fourth and fifth results are
            ' kept.
            GetNextAtom(begPos, begPos)  ' move to Date
            GetNextAtom(begPos, begPos)  ' move to Time
            GetNextAtom(begPos, begPos)  ' move to Function Name
            strFunctionName = GetNextAtom(begPos, begPos)  ' get Function Name
            strPeopleCodeName = GetNextAtom(begPos, begPos)  ' get PC name
            iLineLength = strCurrLine.Length
            ' A function name of "." means the start line carries none, so the node shows only
            ' strPeopleCodeName, with 7 instead of 3.
            If strFunctionName <> "." Then
                ' 3 is passed for a named function. The "." case below passes 7.
                AddPlanNode(strFunctionName & " --- " & strPeopleCodeName, 3, True, iFirstCharPos, lCurrLineNumber)
            Else
                AddPlanNode(strPeopleCodeName, 7, True, iFirstCharPos, lCurrLineNumber)
            End If

            ' The depth increases after the node is added, and each end line reduces it again.
            iLevel += 1
            Return True
        End If

        ' "<<< end-ext" is checked before "<<< end" because the shorter marker is a prefix of the
        ' longer one. Searching the other way would classify every external end as internal.
        begPos = strCurrLine.IndexOf("<<< end-ext")
        If begPos = -1 Then
            begPos = strCurrLine.IndexOf("<<< end")  ' Chk for duration informtation available line
            If begPos = -1 Then
                '  Look for start of any functions happening before start of trace selected
                begPos = strCurrLine.IndexOf(">>>>> Begin")
                If begPos = -1 Then
                    ' A line with none of the three markers is left for the later handlers.
                    Return False
                Else
                    ActualTraceStart = True
                End If
            Else
                EndOfFunction = True
                iLevel -= 1
                bExternalCall = False
            End If
        Else
            EndOfFunction = True
            iLevel -= 1
            bExternalCall = True
        End If

        ' 11 is the length of both "<<< end-ext" and ">>>>> Begin".
        begPos += 11
        If ActualTraceStart = False Then
            GetNextAtom(begPos, begPos)  ' get First space
            strFunctionName = GetNextAtom(begPos, begPos)  ' get Function Name
            strPeopleCodeName = GetNextAtom(begPos, begPos)  ' get PC name

            intLoc = 0
            ' Only end lines get a duration. For Begin lines retVal stays 0.
            retVal = GetDuration(0, intLoc)

        Else
            ' Function existed prior to trace start

            strPeopleCodeName = GetNextAtom(begPos, begPos)  ' get PC name

            ' A Begin line carries only the PeopleCode name, so the function type and name are
            ' read from the next line, if there is one.
            If srReadLine.Peek > -1 Then
                LineCounter += 1  ' Increment Line Counter
                ' This takes a line from the stream here, so ReadFile's loop does not see it
                ' unless it is pushed back below.
                strCurrLine = ReadLine()

                '  Get the Function Type and name
                begPos = strCurrLine.IndexOf(": method")
                If begPos > -1 Then
                    ' The offsets 8, 10, 5 and 5 are the lengths of ": method", ": function", ":
                    ' get" and ": set". Each label is padded to 10 characters so the names line
                    ' up.
                    begPos += 8
                    intLoc = 0
                    strFunctionName = "method:   " & GetNextAtom(begPos, intLoc)  ' get method Name
                Else
                    begPos = strCurrLine.IndexOf(": function")
                    If begPos > -1 Then
                        begPos += 10
                        intLoc = 0
                        strFunctionName = "function: " & GetNextAtom(begPos, intLoc)  ' get function Name
                    Else
                        begPos = strCurrLine.IndexOf(": get")
                        If begPos > -1 Then
                            begPos += 5
                            intLoc = 0
                            strFunctionName = "get:      " & GetNextAtom(begPos, intLoc)  ' get Get Name
                        Else
                            begPos = strCurrLine.IndexOf(": set")
                            If begPos > -1 Then
                                begPos += 5
                                intLoc = 0
                                strFunctionName = "set:      " & GetNextAtom(begPos, intLoc)  ' get set Name
                            Else
                                ' The line is not a type line, so it is pushed back for ReadFile
                                ' to process next. strFunctionName stays empty.
                                strLastLine = strCurrLine
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The "Ext" or "Int" prefix counts the same function separately for external and internal
        ' calls. Begin lines always get "Int", since bExternalCall is False for them.
        If bExternalCall = True Then
            tagName = "Ext" & "~" & strFunctionName & "~" & strPeopleCodeName
        Else
            tagName = "Int" & "~" & strFunctionName & "~" & strPeopleCodeName
        End If

        ' Times only the list lookup and update, in milliseconds, and adds the result to
        ' FunctionSearchTime.
        starttime = DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond
        ' arrFunctionSearch and arrFunction are always appended together, so an index into one is
        ' the matching index into the other.
        Dim FuncIdx As Integer = arrFunctionSearch.IndexOf(tagName)
        If FuncIdx = -1 Then
            arrFunctionSearch.Add(tagName)
            CurrFunction = New FunctionDefn
            With CurrFunction
                .functionName = strFunctionName
                .peoplecodeName = strPeopleCodeName
                .externalCall = bExternalCall
                ' The first end or Begin line seen for a tag creates its entry with one call and
                ' that line's duration.
                .nbrOfCalls = 1
                .totalDuration = retVal
            End With
            arrFunction.Add(CurrFunction)
        Else
            ' A repeated tag adds one call and its duration to the existing entry.
            CurrFunction = DirectCast(arrFunction.Item(FuncIdx), FunctionDefn)
            With CurrFunction
                .nbrOfCalls += 1
                .totalDuration += retVal  'differnce in microseconds
            End With
        End If
        endtime = DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond
        elapsedTime = endtime - starttime
        FunctionSearchTime += elapsedTime


        If EndOfFunction = True Then
            Dim latestNode As TraceNodeDefn = objLastTraceNode
            ' After the decrement, iLevel is back to the depth that held before the matching start
            ' line. If the latest trace node is at that depth, that node is the one being closed.
            If latestNode.level = iLevel Then
                latestNode.lastRow = lCurrLineNumber
                latestNode.duration = retVal
                ' N3 gives three decimals. A retVal of 12.5 appends "(    Dur=12.500)".
                objLastTreeNode.Text = objLastTreeNode.Text & "(    Dur=" & retVal.ToString("N3") & ")"
            Else
                ' Find the parent node

                Dim pNode As TreeNode = objLastTreeNode.Parent
                ' Otherwise the function closing is the parent of the last tree node. A node with
                ' no parent is left without a duration.
                If Not pNode Is Nothing Then
                    latestNode = DirectCast(pNode.Tag, TraceNodeDefn)    'retrieve node's tag associated with function start
                    latestNode.lastRow = lCurrLineNumber
                    latestNode.duration = retVal
                    pNode.Text = pNode.Text & "    (Dur=" & retVal.ToString("N3") & ")"
                    ' Moving objLastTreeNode up one level means the next end line is compared
                    ' against the enclosing node.
                    objLastTreeNode = objLastTreeNode.Parent
                End If
            End If
        End If
        ' True is returned for every start, end and Begin line, so the later handlers never see
        ' those lines.
        Return True
    End Function

    ''' <summary>
    ''' Handles lines that contain "    call ". It counts calls per type and name in arrCall and
    ''' adds a tree node, but does not change iLevel or record a duration.
    ''' </summary>
    Private Function GetOtherFunctionCalls() As Boolean
        '=== Obtain the name of the function, method, getter or setter
        ' begin x-call at position 1
        Dim CurrFunction As FunctionDefn
        ' The four leading spaces are part of the marker, so "call" with other indentation does
        ' not match.
        Dim begPos As Integer = strCurrLine.IndexOf("    call ")
        Dim strCallType, strCallName, tagName As String
        Dim FuncIdx As Integer

        If begPos = -1 Then Return False 'line does not contain x-call


        ' 9 is the length of "    call ".
        begPos += 9
        strCallType = GetNextAtom(begPos, begPos)
        strCallName = GetNextAtom(begPos, begPos)

        ' "int", "getter" and "setter" are renamed so their tags and node text use the same words
        ' as GetFunctions. Any other call type is kept as it appears.
        Select Case strCallType
            Case "int"
                strCallType = "internal"
            Case "getter"
                strCallType = "get"
            Case "setter"
                strCallType = "set"
        End Select

        ' As with arrFunction, arrCallSearch and arrCall grow together, so FuncIdx indexes both.
        tagName = strCallType & "~" & strCallName
        FuncIdx = arrCallSearch.IndexOf(tagName)
        iLineLength = strCurrLine.Length
        If FuncIdx = -1 Then
            arrCallSearch.Add(tagName)
            CurrFunction = New FunctionDefn
            With CurrFunction
                ' For these entries, functionName holds the call type and peoplecodeName holds the
                ' called name.
                .functionName = strCallType
                .peoplecodeName = strCallName
                .nbrOfCalls = 1
            End With
            arrCall.Add(CurrFunction)
        Else
            CurrFunction = DirectCast(arrCall.Item(FuncIdx), FunctionDefn)
            With CurrFunction
                .nbrOfCalls += 1
            End With
        End If

        ' Every call line adds a node with 7, whether or not it is the first call of that type and
        ' name.
        AddPlanNode(strCallType & " --- " & strCallName, 7, True, iFirstCharPos, lCurrLineNumber)

        Return True
    End Function
    ''' <summary>
    ''' Tries GetSelect first; GetOtherSQL runs only when GetSelect returns False. The result is
    ''' True if either one handled the line.
    ''' </summary>
    Private Function GetSQL() As Boolean
        '=== Obtain the name of the function, method, getter or setter
        If GetSelect() = False AndAlso GetOtherSQL() = False Then
            Return False
        End If
        Return True
    End Function
End Class
