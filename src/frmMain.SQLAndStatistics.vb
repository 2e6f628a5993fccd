' Extracts SELECT, INSERT, UPDATE and DELETE statements from a trace read through srReadLine, then
' turns what was gathered into the statistics list views. GetSelect and GetOtherSQL start with
' strCurrLine holding a statement line and read further lines with ReadLine, raising LineCounter
' as they go. They split text into space-separated tokens with GetNextAtom, and sum the Dur= times
' and Bind- values that follow until a line ending in EXE or Disconnect. Each statement is grouped
' by its table text in parallel lists (arrSelectSearch with arrSelect, and the insert, update and
' delete pairs), shown as a plan tree node, and recorded per run in ListViewSQLAll and ALL_MY_SQL.
' UpdateLists later reads those lists to fill the statistics views, so its figures cover whatever
' has been parsed when it runs.
#Const DEBUG = True

Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Search Arrays

#Region "SQL Analysis"
    ''' <summary>
    ''' Reads one SELECT from the trace starting at strCurrLine and returns True once it has been
    ''' recorded. It returns False when the line holds no SELECT, when the stream ends before FROM
    ''' is found, or when no table in the FROM clause starts with PS. On True, the reader has moved
    ''' past the execute and fetch lines, and strLastLine holds the first following line that was
    ''' read but not used, or "" if the stream ran out.
    ''' </summary>
    Private Function GetSelect() As Boolean
        ' Bind triples of name (prefixed with a colon), value and type, filled in order from index
        ' 0 with iNbrOfBinds as the count; slots 0 to 8999 exist.
        Dim arrBind(8999)() As String
        Dim sqlStmt As SQLDefn
        Dim fDuration As Single
        Dim fFetchTime As Single
        Dim bWhereClause As Boolean
        Dim iCount As Integer
        Dim iStartPos As Integer
        Dim iEndPos As Integer
        Dim strWhere As String = ""
        Dim strToken As String
        Dim iNbrOfFetches As Integer
        Dim iNbrOfBinds As Integer
        Dim strAtom As String
        Dim fDurationFirstPart As Single = 0
        fDuration = 0
        fFetchTime = 0
        iNbrOfFetches = 0
        bWhereClause = False
        iNbrOfBinds = 0
        Dim strFrom As String
        Dim iStartCharPos As Integer
        Dim iStartRow As Integer
        Dim iFirstRow As Integer
        'First Project the FROM clause line number
        iStartCharPos = iFirstCharPos
        ' The start character and row are taken before any further line is read, so the tree node
        ' added later points at the statement's first line.
        iStartRow = lCurrLineNumber
        'Now Continue searching for the SQL
        'First Get the FROM Clause and PS Tables
        Dim strUpperLine As String
        strUpperLine = strCurrLine.ToUpper
        ' The search runs on an upper-cased copy, so letter case in the trace does not matter. Two
        ' spellings are accepted, with or without a space after the equals sign. Returning False
        ' here reads no further line.
        iStartPos = strUpperLine.IndexOf("COM STMT=SELECT")
        If iStartPos = -1 Then
            iStartPos = strUpperLine.IndexOf("COM STMT= SELECT")
            If iStartPos = -1 Then
                Return False
            End If
        End If
        iFirstRow = lCurrLineNumber
        iLineLength = strCurrLine.Length
        'Search the FROM clause
        While strUpperLine.IndexOf(" FROM ") = -1

            ' Lines are appended with no separator until " FROM " appears, and each one read
            ' counts in LineCounter. If the stream ends first, False is returned with those lines
            ' already consumed.
            If srReadLine.Peek() > -1 Then
                LineCounter = LineCounter + 1
                Dim strReadLine As String = ReadLine()
                strCurrLine = strCurrLine & strReadLine
                strUpperLine = strCurrLine.ToUpper
            Else
                Return False
            End If
        End While
        ' Taken once the lines up to FROM are joined, so a statement over several lines is whole.
        ' Skipping 9 characters drops "COM STMT=" so the stored text starts at the statement
        ' itself. Adding 15 moves past "COM STMT=SELECT". GetNextAtom reads strCurrLine, and
        ' ToUpper keeps the positions the same.
        Dim strSelect As String = strUpperLine.Substring(iStartPos + 9, strUpperLine.Length - iStartPos - 9)
        iStartPos += 15

        'From Clause Found
        strToken = GetNextAtom(iStartPos, iStartPos)
        ' Skips tokens of the select list until one that reads FROM in any case, so the column
        ' list may hold any number of tokens.
        While Not (strToken.Substring(strToken.Length - 1, 1) <> "," AndAlso strToken.ToUpper = "FROM")
            strToken = GetNextAtom(iStartPos, iStartPos)
        End While
        'Move to beginning
        strFrom = GetNextAtom(iStartPos, iStartPos).ToUpper
        'check for PS table
        If strFrom.StartsWith("PS_") Or strFrom.StartsWith("PS") Then bWhereClause = True
        'Search PS Tables
        While True
            ' Because of AndAlso, GetNextAtom is called a second time only for an ORDER token,
            ' consuming the BY after it. An empty token means the end of strCurrLine was reached.
            strToken = GetNextAtom(iStartPos, iStartPos).ToUpper
            If strToken = "" OrElse strToken = "WHERE" OrElse (strToken = "ORDER" AndAlso GetNextAtom(iStartPos, iStartPos).ToUpper = "BY") Then
                Exit While
            End If
            ' strFrom gathers every token between FROM and WHERE or ORDER BY, including aliases and
            ' commas. It is the key that groups selects in arrSelectSearch.
            strFrom = strFrom & " " & strToken
            ' Later tokens count only when longer than three characters and starting with PS_. For
            ' example, PS_JOB counts, while a bare PS_ or an alias such as A does not.
            If strToken.Length > 3 Then
                If strToken.Substring(0, 3) = "PS_" Then bWhereClause = True
            End If
        End While


        'Confirmation that there is no Peoplesoft Table in Select statement
        If Not bWhereClause Then
            Return False
        End If

        'Proceed to SQL update
        'Start by eating up all lines until the line next to EXEC
        Dim strReadLine1 As String
        ' Reads up to and including the line ending in EXE or Disconnect. Dur= is summed before
        ' the end test, so the EXE line's own duration is part of fDurationFirstPart. Bind- lines
        ' before it are parsed into arrBind.
        While srReadLine.Peek() > -1
            LineCounter = LineCounter + 1
            strReadLine1 = ReadLine()
            strCurrLine = strReadLine1
            iStartPos = strReadLine1.IndexOf(" Dur=")
            If iStartPos > 0 Then fDurationFirstPart += GetDuration(iStartPos, iStartPos)
            If strReadLine1.EndsWith("EXE") OrElse strReadLine1.EndsWith("Disconnect") Then
                Exit While
            End If
            'Adding code for binds
            iStartPos = strReadLine1.IndexOf(" Bind-")
            ' A bind line is split three ways. The name runs from just after " Bind-" to the next
            ' space, and the type starts six characters past that space and runs to the next
            ' space, so " Bind-7 type=2 ..." gives name "7" and type "2". The value is every
            ' character after the last "=" on the line, found by scanning backwards, so a line
            ' ending "value=ABC" gives "ABC". The triple is stored as {":7", "ABC", "2"}.
            If iStartPos > -1 Then
                'Find the Field name position in the Bind string
                Dim strVarName As String = ""
                Dim strVarVal As String = ""
                Dim strVarType As String = ""
                iEndPos = iStartPos + 6
                Dim strValue As String

                While iEndPos < strReadLine1.Length
                    strValue = strReadLine1.Substring(iEndPos, 1)
                    If strValue = " " Then
                        Exit While
                    Else
                        strVarName = strVarName & strValue
                        iEndPos += 1
                    End If
                End While
                For iEndPos = iEndPos + 6 To (strReadLine1.Length - 1)
                    strValue = strReadLine1.Substring(iEndPos, 1)
                    If strValue = " " Then
                        Exit For
                    Else
                        strVarType = strVarType & strValue
                    End If
                Next

                ' A line with no "=" at all ends the backward scan without storing a bind, so
                ' iNbrOfBinds stays where it was.
                For iEndPos = (strReadLine1.Length - 1) To 0 Step -1
                    strValue = strReadLine1.Substring(iEndPos, 1)
                    If Not strValue = "=" Then
                        strVarVal = strValue & strVarVal
                    Else
                        arrBind(iNbrOfBinds) = New String() {":" & strVarName, strVarVal, strVarType}
                        iNbrOfBinds += 1
                        Exit For
                    End If
                Next
            End If

        End While

        'The Where clause will need to be procssed
        strSelect = ReplaceBind(strSelect, arrBind, iNbrOfBinds)
        strLastLine = ""
        'Continue to read to next exec
        While strLastLine = ""
            If srReadLine.Peek() > -1 Then
                LineCounter = LineCounter + 1
                strReadLine1 = ReadLine()
                strCurrLine = strReadLine1
            Else
                Exit While
            End If
            'Calculate the elapsed time for the statement and add it to execution time
            iStartPos = strCurrLine.IndexOf(" Dur=")
            If iStartPos = -1 Then
                strLastLine = strReadLine1
                Exit While
            Else
                ' GetNextAtom reads the operation name from the position GetDuration leaves in
                ' iStartPos. Fetch lines raise both the fetch count and the fetch time, while GLS,
                ' RLO and ELO add time only. A Dur= line with any other operation ends the loop,
                ' and its time is not added.
                fDuration = GetDuration(iStartPos, iStartPos)
                strAtom = GetNextAtom(iStartPos, iStartPos)
                If strAtom = "Fetch" Then
                    iNbrOfFetches += 1
                    fFetchTime += fDuration
                ElseIf strAtom = "GLS" OrElse strAtom = "RLO" OrElse strAtom = "ELO" Then
                    fFetchTime += fDuration
                Else
                    strLastLine = strReadLine1
                End If
            End If
        End While

        'Select Clause is built and now can be added

        iCount = arrSelectSearch.IndexOf(strFrom)
        Dim objTraceNode As TraceNodeDefn
        If iCount = -1 Then
            arrSelectSearch.Add(strFrom)
            sqlStmt = New SQLDefn
            sqlStmt.fromClause = strFrom
            sqlStmt.durationExec = fDurationFirstPart
            sqlStmt.durationFetch = fFetchTime
            sqlStmt.nbrOfCalls = 1
            sqlStmt.nbrOfFetch = iNbrOfFetches
            sqlStmt.SelectStatement = strSelect
            arrSelect.Add(sqlStmt)
        Else
            ' For a FROM text seen before, this run's exec time, fetch time, one call and its
            ' fetch count are added to the fields of sqlStmt.
            sqlStmt = arrSelect(iCount)
            sqlStmt.durationExec += fDurationFirstPart
            sqlStmt.durationFetch += fFetchTime
            sqlStmt.nbrOfCalls += 1
            sqlStmt.nbrOfFetch += iNbrOfFetches
        End If

        ' important - check select durartion and select color accordingly
        Dim iImgNbr As Integer = 0
        ' The icon follows the totals held in sqlStmt, which for a repeated FROM text include
        ' earlier runs. Up to 1 gives image 2, above 1 and below 5 gives 1, and 5 or more gives 0.
        ' For example, an earlier 0.8 plus this run's 0.5 makes 1.3 and image 1.
        If (sqlStmt.durationExec + sqlStmt.durationFetch) <= 1 Then iImgNbr = 2 'check icon position in image list

        If (sqlStmt.durationExec + sqlStmt.durationFetch) > 1 And (sqlStmt.durationExec + sqlStmt.durationFetch) < 5 Then iImgNbr = 1 'check icon position in image list

        If (sqlStmt.durationExec + sqlStmt.durationFetch) >= 5 Then iImgNbr = 0 'check icon position in image list


        'Add a node to the Tree View
        Dim trNode As TreeNode = AddPlanNode("SELECT FROM " & strFrom, iImgNbr, False, iStartCharPos, iStartRow)
        objTraceNode = objLastTraceNode
        objTraceNode.firstRow = iFirstRow
        ' lastRow is one less than lCurrLineNumber when strLastLine holds a line read past the
        ' statement, so the row range leaves out the line that ended the fetch loop.
        If strLastLine = "" Then objTraceNode.lastRow = lCurrLineNumber Else objTraceNode.lastRow = lCurrLineNumber - 1
        ' The node and ALL_MY_SQL get this run's time only, the execute lines plus the fetch time,
        ' not the grouped totals used for the icon.
        objTraceNode.duration = fDurationFirstPart + fFetchTime
        ' N3 gives three decimals, so 1.23456 shows as 1.235.
        trNode.Text = trNode.Text & "    (Dur=" & (objTraceNode.duration).ToString("N3") & ")"
        objTraceNode.sQLStatement = strSelect
        AddToAllSQL(strSelect, objTraceNode.duration, iNbrOfFetches, iFirstRow)

        'Now add to the ALL_MY_SQL collection
        Dim objSQL As Element = New Element
        objSQL.Type = "SQL"

        objSQL.SubType = "SELECT"
        ' The ID is an MD5 hash of the statement after bind substitution, so identical texts share
        ' an SQLID. The same hash appears in ListViewSQLAll and ListViewSQLFrom.
        objSQL.SQLID = getMD5Hash(strSelect)
        objSQL.SQL_From = strFrom
        Dim ip As Integer
        Dim lp As Integer
        ' InStr counts from 1, and Mid from ip keeps the leading " WHERE ", which Replace turns
        ' into one space. For "SELECT X FROM PS_T WHERE A=1 ORDER BY A", ip is 19 and lp is 29, so
        ' Mid takes 10 characters, " WHERE A=1", leaving " A=1". With no ORDER, the rest of the
        ' text is taken.
        ip = InStr(strSelect.ToUpper, " WHERE ")
        lp = InStr(strSelect.ToUpper, " ORDER ")
        If ip > 0 Then
            If lp > 0 Then
                strWhere = Mid(strSelect, ip, lp - ip)
                strWhere = Replace(strWhere, " WHERE ", " ")
            Else
                strWhere = Mid(strSelect, ip)
                strWhere = Replace(strWhere, " WHERE ", " ")
            End If
        End If
        objSQL.SQL_WHERE = strWhere
        objSQL.Duration = objTraceNode.duration
        objSQL.LineNumber = iFirstRow
        objSQL.Fetches = iNbrOfFetches
        ALL_MY_SQL.Add(objSQL)

        ' This second grouping is keyed by the full bound statement text. arrSQLbyWhereSearch
        ' holds the texts, arrSQLbyWhere the run count and arrSQLbyWhere2 the summed duration, all
        ' at the same index. Two runs land in different groups if any bind value differs.
        iCount = arrSQLbyWhereSearch.IndexOf(strSelect)
        If iCount = -1 Then
            arrSQLbyWhereSearch.Add(strSelect)
            arrSQLbyWhere.Add(1)
            arrSQLbyWhere2.Add(objTraceNode.duration)
        Else
            arrSQLbyWhere(iCount) = CInt(arrSQLbyWhere(iCount)) + 1
            arrSQLbyWhere2(iCount) = CSng(arrSQLbyWhere2(iCount)) + objTraceNode.duration
        End If
        Return True
    End Function
    ''' <summary>
    ''' Handles INSERT, UPDATE and DELETE much like GetSelect, but with no PS table test and no
    ''' fetch loop, so fFetchTime and iNbrOfFetches stay 0. It returns True when the line ending in
    ''' EXE or Disconnect is reached and the statement is recorded. It returns False if the line
    ''' holds none of the three markers or if the stream ends first, and then nothing is recorded.
    ''' </summary>
    Private Function GetOtherSQL() As Boolean
        ' Bind triples are filled from index 0 as in GetSelect, here with slots 0 to 89999.
        Dim arrBind((90000 - 1))() As String
        Dim sqlStmt As SQLDefn
        Dim fDuration As Single
        Dim fFetchTime As Single
        Dim strBindName As String
        Dim iCount As Integer
        Dim iStartPos As Integer
        Dim iEndPos As Integer
        Dim iNbrOfFetches As Integer
        Dim iNbrOfBinds As Integer
        fDuration = 0
        fFetchTime = 0
        iNbrOfFetches = 0
        iNbrOfBinds = 0
        Dim arrStatements As System.Collections.ArrayList
        Dim arrSearch As System.Collections.ArrayList
        Dim iFirstRow As Integer
        Dim strSQLType As String
        Dim strOperator As String
        Dim iStartCharPos As Integer
        Dim iStartRow As Integer
        iStartRow = lCurrLineNumber
        iStartCharPos = iFirstCharPos

        Dim strUpperLine As String
        strUpperLine = strCurrLine.ToUpper
        ' Each statement type picks its own pair of search and statement lists, kept parallel like
        ' arrSelectSearch and arrSelect. All three markers are 15 characters long, so one
        ' iStartPos += 15 fits each of them.
        iStartPos = strUpperLine.IndexOf("COM STMT=INSERT")
        If iStartPos > -1 Then
            arrSearch = arrInsertSearch
            arrStatements = arrInsert
            strSQLType = "insert"
            strOperator = "INSERT INTO "
        Else
            iStartPos = strUpperLine.IndexOf("COM STMT=UPDATE")
            If iStartPos > -1 Then
                arrSearch = arrUpdateSearch
                arrStatements = arrUpdate
                strSQLType = "update"
                strOperator = "UPDATE "
            Else
                iStartPos = strUpperLine.IndexOf("COM STMT=DELETE")
                If iStartPos > -1 Then
                    arrSearch = arrDeleteSearch
                    arrStatements = arrDelete
                    strSQLType = "delete"
                    strOperator = "DELETE FROM "
                Else
                    Return False
                End If
            End If
        End If
        'Now Continue searching for the SQL
        'First Get the FROM Clause and PS Tables
        Dim strSQLStatement As String = strUpperLine.Substring(iStartPos + 9, strUpperLine.Length - iStartPos - 9)
        iStartPos += 15
        iFirstRow = lCurrLineNumber
        iLineLength = strCurrLine.Length

        ' INSERT and DELETE are followed by INTO or FROM, which is read and discarded; UPDATE is
        ' followed directly by the table name.
        If Not strSQLType = "update" Then GetNextAtom(iStartPos, iStartPos).ToUpper()
        Dim strFrom As String = GetNextAtom(iStartPos, iStartPos).ToUpper()

        ' A column list attached to the table name is cut off, so PS_JOB(EMPLID, becomes PS_JOB.
        iStartPos = strFrom.IndexOf("(")
        If iStartPos > -1 Then strFrom = strFrom.Substring(0, iStartPos)


        ' Each line is checked for Dur= and its time summed before the end test, so the EXE line's
        ' time counts; lines before the end are checked for binds.
        While True
            'Eat up all lines until the line next to EXEC
            If srReadLine.Peek() <= -1 Then Exit While

            Dim strReadLine As String = ReadLine()
            strCurrLine = strReadLine
            iStartPos = strReadLine.IndexOf(" Dur=")
            If iStartPos > -1 Then
                fDuration += GetDuration(iStartPos, iStartPos)
            End If
            If strReadLine.EndsWith("EXE") OrElse strReadLine.EndsWith("Disconnect") Then
                ' Binds are substituted only once the end line is reached, and then the statement
                ' is grouped by table name in the lists picked above.
                strSQLStatement = ReplaceBind(strSQLStatement, arrBind, iNbrOfBinds)
                iCount = arrSearch.IndexOf(strFrom)
                If iCount = -1 Then
                    arrSearch.Add(strFrom)
                    sqlStmt = New SQLDefn
                    sqlStmt.fromClause = strFrom
                    sqlStmt.durationExec = fDuration
                    sqlStmt.durationFetch = fFetchTime
                    sqlStmt.nbrOfCalls = 1
                    sqlStmt.nbrOfFetch = iNbrOfFetches
                    sqlStmt.SelectStatement = strSQLStatement
                    arrStatements.Add(sqlStmt)
                Else
                    sqlStmt = arrStatements(iCount)
                    sqlStmt.durationExec += fDuration
                    sqlStmt.durationFetch += fFetchTime
                    sqlStmt.nbrOfCalls += 1
                    sqlStmt.nbrOfFetch += iNbrOfFetches
                End If
                ' Icon 1 is given to every insert, update and delete node whatever its duration.
                Dim trNode As TreeNode = AddPlanNode(strOperator & strFrom, 1, False, iStartCharPos, iStartRow)
                Dim objTraceNode As TraceNodeDefn = objLastTraceNode
                objTraceNode.firstRow = iFirstRow
                ' lastRow includes the EXE or Disconnect line, since no line beyond it was read.
                objTraceNode.lastRow = lCurrLineNumber
                objTraceNode.duration = fDuration + fFetchTime
                objTraceNode.sQLStatement = strSQLStatement
                trNode.Text = trNode.Text & "    (Dur=" & (objTraceNode.duration).ToString("N3") & ")"
                AddToAllSQL(strSQLStatement, objTraceNode.duration, iNbrOfFetches, iFirstRow)

                'Now add to the ALL_MY_SQL collection
                Dim objSQL As Element = New Element
                objSQL.Type = "SQL"
                objSQL.SubType = strSQLType.ToUpper
                objSQL.SQL_From = strFrom
                objSQL.SQLID = getMD5Hash(strSQLStatement)
                objSQL.Duration = objTraceNode.duration
                objSQL.LineNumber = iFirstRow
                ALL_MY_SQL.Add(objSQL)
                Return True
            Else
                ' Bind lines are parsed as in GetSelect: the name runs to the next space, the type
                ' starts six characters past that space, and the value is everything after the
                ' last "=".
                iStartPos = strReadLine.IndexOf(" Bind-")
                If iStartPos > -1 Then
                    'Find the Field name position in the Bind string
                    Dim strVarName As String = ""
                    Dim strVarVal As String = ""
                    Dim strVarType As String = ""
                    iEndPos = iStartPos + 6
                    Dim strValue As String

                    While iEndPos < strReadLine.Length
                        strBindName = strReadLine(iEndPos).ToString
                        If strBindName = " " Then Exit While
                        strVarName = strVarName & strBindName
                        iEndPos += 1
                    End While
                    For iEndPos = iEndPos + 6 To (strReadLine.Length - 1)
                        strValue = strReadLine.Substring(iEndPos, 1)
                        If strValue = " " Then
                            Exit For
                        Else
                            strVarType = strVarType & strValue
                        End If
                    Next

                    For iEndPos = (strReadLine.Length - 1) To 0 Step -1
                        strValue = strReadLine.Substring(iEndPos, 1)
                        If Not strValue = "=" Then
                            strVarVal = strValue & strVarVal
                        Else
                            arrBind(iNbrOfBinds) = New String() {":" & strVarName, strVarVal, strVarType}
                            iNbrOfBinds += 1
                            Exit For
                        End If
                    Next
                End If
            End If
        End While

        ' Reached only when the stream ends before an end line; the lines read so far are consumed
        ' but not recorded.
        Return False

    End Function
    ''' <summary>
    ''' Returns the next space-separated token of strCurrLine, starting at numStartPos. Leading
    ''' spaces are skipped, the token ends at the next space or the end of the line, and numEndPos
    ''' is left at that space or at the line length. For "  AB CD" from 0 it returns "AB" with
    ''' numEndPos 4. Callers pass one variable for both arguments to step through a line. Only
    ''' spaces separate tokens, so commas stay inside one. Past the end, it returns "".
    ''' </summary>
    Private Function GetNextAtom(ByVal numStartPos As Integer, _
                                 ByRef numEndPos As Integer) _
                                 As String

        Dim strReturn As String = ""
        Dim num As Integer = strCurrLine.Length

        numEndPos = numStartPos
        While numEndPos < num
            If Not strCurrLine.Chars(numEndPos).ToString() = " " Then Exit While
            numEndPos = numEndPos + 1
        End While
        Dim strTmpChar As String
        While numEndPos < num
            strTmpChar = strCurrLine.Chars(numEndPos).ToString
            If strTmpChar = " " Then
                Return strReturn
            End If
            strReturn = strReturn & strTmpChar
            numEndPos = numEndPos + 1
        End While
        Return strReturn
    End Function
    ''' <summary>
    ''' Highlights the trace text behind the chosen node, and does nothing while bLoading is set.
    ''' Any exception, such as one from a node whose Tag holds no TraceNodeDefn, is written with
    ''' Debug.Print.
    ''' </summary>
    Private Sub PlanTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles PlanTreeView.AfterSelect
        'We are selecting from the navigational tree
        If bLoading Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim nodeTraceDetail As TraceNodeDefn
            Dim iTabPos As Integer

            nodeTraceDetail = CType(PlanTreeView.SelectedNode.Tag, TraceNodeDefn)
            TraceDetailBox.Select()
            ' Highlights the detail text from the node's first character up to the next tab
            ' character. InStr counts from 1, firstCharPos from 0.
            iTabPos = InStr(nodeTraceDetail.firstCharPos + 1, TraceDetailBox.Text, vbTab, CompareMethod.Text)
            TraceDetailBox.Select(nodeTraceDetail.firstCharPos, (iTabPos - nodeTraceDetail.firstCharPos))
            ' Focus returns to the tree once the selection is set, so keyboard navigation of the
            ' tree can go on.
            PlanTreeView.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub
#End Region 'End SQL

#Region "Statistics Sub-routines"

    ''' <summary>
    ''' Fills the statistics views from the lists collected while parsing. The function, call,
    ''' select and insert, update and delete writers each call AddTotal when their list has entries,
    ''' and AddTotalDuration runs after all of them.
    ''' </summary>
    Private Sub UpdateLists()
        labProgress.Text = "Generate Statistics"

        'Write Functions collection
        WriteFunction(ListViewStatsExternal, True, "External Calls")

        'Write Functions collection
        WriteFunction(ListViewStatsEvents, False, "Peoplecode Events")

        'Write Calls collection
        WriteCalls(ListViewStatsOtherCalls, "Internal/External Calls")

        'Write Selects collection
        WriteSelects(ListViewStatsSelect, "Select")

        'Write Inserts collection
        WriteOtherSQL(ListViewStatsInsert, arrInsert, "Insert")

        'Write Updates collection
        WriteOtherSQL(ListViewStatsUpdate, arrUpdate, "Update")

        'Write Deletes collection
        WriteOtherSQL(ListViewStatsDelete, arrDelete, "Delete")

        'Write SQL by from clause
        WriteSQLByFrom()

        'Write SQL by where clause
        WriteSQLByWhere()

        'Add the total duartion node
        AddTotalDuration()

    End Sub

    ''' <summary>
    ''' Writes one statement to a script. Unless bPlanOnly is set, the statement is wrapped in print
    ''' lines, the first echoing it as a quoted literal with each single quote doubled, so A='X'
    ''' becomes print 'A=''X'''. The print ' ' lines add blank output lines around it.
    ''' </summary>
    Private Sub WriteSqlLine(ByVal sw As StreamWriter, _
                             ByVal strSqlText As String, _
                             ByVal bPlanOnly As Boolean)
        If Not bPlanOnly Then
            sw.WriteLine("print '" & strSqlText.Replace("'", "''") & "'")
            sw.WriteLine("print ' '")
        End If
        sw.WriteLine(strSqlText)

        If Not bPlanOnly Then sw.WriteLine("print ' '")
    End Sub
    ''' <summary>
    ''' Lists the arrFunction entries whose externalCall equals bExternal, so one collection feeds
    ''' both the external-calls and events views. Columns are total duration and call count, plus
    ''' function and peoplecode names for external calls, or the function name alone for the view
    ''' named ListViewStatsEvents. AddTotal runs whenever arrFunction has entries, with zeros when
    ''' none of them match.
    ''' </summary>
    Private Sub WriteFunction(ByVal objListView As ListView, _
                              ByVal bExternal As Boolean, _
                              ByVal strTitle As String)
        Dim lTotalCalls As Long = 0
        Dim iNbrOfElements As Integer = 0
        Dim fOperDuration As Double = 0
        objListView.Items.Clear()

        'Write Functions collection
        If arrFunction.Count <> 0 Then
            labProgress.Text = "Writing Out Functions:"
            ' Refresh and DoEvents let the progress label repaint before the loop blocks the form.
            Me.Refresh()
            Windows.Forms.Application.DoEvents()
            Dim objFun As FunctionDefn
            For i As Integer = 0 To arrFunction.Count - 1
                objFun = CType(arrFunction(i), FunctionDefn)
                If bExternal = objFun.externalCall Then
                    lTotalCalls += objFun.nbrOfCalls
                    fOperDuration += objFun.totalDuration
                    'Update the Summary node
                    iNbrOfElements += 1
                    Dim listitm As New ListViewItem(FloatToString(objFun.totalDuration))
                    listitm.SubItems.Add(objFun.nbrOfCalls.ToString)
                    If bExternal Then
                        listitm.SubItems.Add(objFun.functionName)
                        listitm.SubItems.Add(objFun.peoplecodeName)
                    End If
                    If objListView.Name = "ListViewStatsEvents" Then
                        listitm.SubItems.Add(objFun.functionName)
                    End If
                    objListView.Items.Add(listitm)
                End If
            Next
            'Now Add the totals
            AddTotal(strTitle, iNbrOfElements, lTotalCalls, fOperDuration)
        End If

    End Sub
    ''' <summary>
    ''' Lists every arrCall entry with no filter. The first column is the call count rather than a
    ''' duration, though durations are still summed for the AddTotal line.
    ''' </summary>
    Private Sub WriteCalls(ByVal objListView As ListView, _
                           ByVal strTitle As String)
        Dim lTotalCalls As Long = 0
        Dim iNbrOfElements As Integer = 0
        Dim fOperDuration As Double = 0
        objListView.Items.Clear()

        'Write Functions collection
        If arrCall.Count <> 0 Then
            Dim objFun As FunctionDefn
            For i As Integer = 0 To arrCall.Count - 1
                objFun = CType(arrCall(i), FunctionDefn)
                fOperDuration += objFun.totalDuration
                lTotalCalls += objFun.nbrOfCalls
                'Update the Summary node
                iNbrOfElements += 1
                Dim listitm As New ListViewItem(objFun.nbrOfCalls.ToString)
                listitm.SubItems.Add(objFun.functionName)
                listitm.SubItems.Add(objFun.peoplecodeName)
                objListView.Items.Add(listitm)
            Next
            'Now Add the totals
            AddTotal(strTitle, iNbrOfElements, lTotalCalls, fOperDuration)
        End If

    End Sub
    ''' <summary>
    ''' Adds one row for each FROM grouping in arrSelect, showing total time (exec plus fetch),
    ''' calls, fetches, exec time, fetch time and the FROM text. The counters are Doubles and go
    ''' through CLng for AddTotal.
    ''' </summary>
    Private Sub WriteSelects(ByVal objListView As ListView, _
                             ByVal strTitle As String)
        Dim lTotalCalls As Double = 0
        Dim iNbrOfElements As Double = 0
        Dim fSelDuration As Double = 0
        Dim fOperDuration As Double = 0

        objListView.Items.Clear()

        'Write Functions collection
        If arrSelect.Count <> 0 Then
            Dim objSelect As SQLDefn
            For i As Integer = 0 To arrSelect.Count - 1
                objSelect = CType(arrSelect(i), SQLDefn)
                lTotalCalls += objSelect.nbrOfCalls
                iNbrOfElements += 1
                fSelDuration = objSelect.durationExec + objSelect.durationFetch
                fOperDuration += fSelDuration
                Dim listitm As New ListViewItem(FloatToString(fSelDuration))
                listitm.SubItems.Add(objSelect.nbrOfCalls.ToString)
                listitm.SubItems.Add(objSelect.nbrOfFetch.ToString)
                listitm.SubItems.Add(FloatToString(objSelect.durationExec))
                listitm.SubItems.Add(FloatToString(objSelect.durationFetch))
                listitm.SubItems.Add(objSelect.fromClause)
                objListView.Items.Add(listitm)
            Next

            'Now Add the totals
            AddTotal(strTitle, CLng(iNbrOfElements), CLng(lTotalCalls), fOperDuration)
        End If

    End Sub
    ''' <summary>
    ''' Serves the insert, update and delete views. The row's first column shows exec time alone,
    ''' while the total passed to AddTotal sums exec and fetch time.
    ''' </summary>
    Private Sub WriteOtherSQL(ByVal objListView As ListView, _
                            ByVal arrList As ArrayList, _
                            ByVal strTitle As String)
        Dim lTotalCalls As Long = 0
        Dim iNbrOfElements As Integer = 0
        Dim fOperDuration As Double = 0
        Dim fNodeDuration As Double = 0
        objListView.Items.Clear()

        'Write Functions collection
        If arrList.Count <> 0 Then
            Dim objInsert As SQLDefn
            For i As Integer = 0 To arrList.Count - 1
                objInsert = CType(arrList(i), SQLDefn)
                lTotalCalls += objInsert.nbrOfCalls
                iNbrOfElements += 1
                fNodeDuration = objInsert.durationExec + objInsert.durationFetch
                fOperDuration += fNodeDuration
                Dim listitm As New ListViewItem(FloatToString(objInsert.durationExec))
                listitm.SubItems.Add(objInsert.nbrOfCalls.ToString)
                listitm.SubItems.Add(objInsert.fromClause)
                objListView.Items.Add(listitm)
            Next

            'Now Add the totals
            AddTotal(strTitle, iNbrOfElements, lTotalCalls, fOperDuration)
        End If

    End Sub

    ''' <summary>
    ''' Adds one row per arrSelect grouping, splitting its stored SelectStatement into table and
    ''' WHERE text. The table is the word after the first FROM, and the WHERE text is everything
    ''' after the first WHERE, ORDER BY included. In "SELECT A FROM PS_X WHERE B=1", FROM is at 10,
    ''' so the table starts at 15 and ends before the space at 19, giving PS_X; WHERE at 20 gives
    ''' the text from 26, "B=1".
    ''' </summary>
    Private Sub WriteSQLByFrom()
        Dim fSelDuration As Double
        Dim strSQLStatement As String

        ListViewSQLFrom.Items.Clear()
        For i As Integer = 0 To arrSelect.Count - 1
            fSelDuration = CType(arrSelect(i), SQLDefn).durationExec + CType(arrSelect(i), SQLDefn).durationFetch
            ListViewSQLFrom.Items.Add(FloatToString(fSelDuration))
            ListViewSQLFrom.Items(ListViewSQLFrom.Items.Count - 1).SubItems.Add(CType(arrSelect(i), SQLDefn).nbrOfCalls.ToString)

            ' Add From and Where here
            Dim objFrom As String = ""
            Dim objWhere As String = ""
            Dim i1 As Integer
            Dim i2 As Integer
            strSQLStatement = CType(arrSelect(i), SQLDefn).SelectStatement
            i1 = InStr(strSQLStatement, "FROM")
            If i1 > 0 Then
                i1 = i1 + 5
                i2 = InStr(i1, strSQLStatement, " ")
                ' With no space after the table name, the end is placed one past the last
                ' character, so Mid takes the rest of the text.
                If i2 = 0 Then
                    i2 = strSQLStatement.Length + 1
                End If
                objFrom = Mid(strSQLStatement, i1, i2 - i1)
            End If
            i1 = InStr(strSQLStatement, "WHERE")
            If i1 > 0 Then
                i1 = i1 + 6
                objWhere = Mid(strSQLStatement, i1)
            End If
            ListViewSQLFrom.Items(ListViewSQLFrom.Items.Count - 1).SubItems.Add(objFrom)
            ListViewSQLFrom.Items(ListViewSQLFrom.Items.Count - 1).SubItems.Add(objWhere)
            ListViewSQLFrom.Items(ListViewSQLFrom.Items.Count - 1).SubItems.Add(CType(arrSelect(i), SQLDefn).SelectStatement)
            ListViewSQLFrom.Items(ListViewSQLFrom.Items.Count - 1).SubItems.Add(getMD5Hash(CType(arrSelect(i), SQLDefn).SelectStatement))
        Next
    End Sub

    ''' <summary>
    ''' Uses the same splitting as WriteSQLByFrom, but over the groups keyed by full bound statement
    ''' text. The summed duration comes from arrSQLbyWhere2 and the run count from arrSQLbyWhere,
    ''' both at the same index.
    ''' </summary>
    Private Sub WriteSQLByWhere()
        Dim i As Integer
        Dim iExec As Integer
        Dim strSQLStatement As String
        Dim objWhere As String
        Dim objFrom As String

        ListViewSQLWhere.Items.Clear()
        For i = 0 To arrSQLbyWhereSearch.Count - 1

            ListViewSQLWhere.Items.Add(FloatToString(CType(arrSQLbyWhere2(i), Single)))
            iExec = CType(arrSQLbyWhere(i), Integer)

            ' Add From and Where here
            objFrom = ""
            objWhere = ""
            Dim i1 As Integer
            Dim i2 As Integer
            strSQLStatement = CType(arrSQLbyWhereSearch(i), String)
            i1 = InStr(strSQLStatement, "FROM")
            If i1 > 0 Then
                i1 = i1 + 5
                i2 = InStr(i1, strSQLStatement, " ")
                If i2 = 0 Then
                    i2 = strSQLStatement.Length + 1
                End If
                objFrom = Mid(strSQLStatement, i1, i2 - i1)
            End If
            i1 = InStr(strSQLStatement, "WHERE")
            If i1 > 0 Then
                i1 = i1 + 6
                objWhere = Mid(strSQLStatement, i1)
            End If
            ListViewSQLWhere.Items(ListViewSQLWhere.Items.Count - 1).SubItems.Add(iExec.ToString)
            ListViewSQLWhere.Items(ListViewSQLWhere.Items.Count - 1).SubItems.Add(objFrom)
            ListViewSQLWhere.Items(ListViewSQLWhere.Items.Count - 1).SubItems.Add(objWhere)
            ListViewSQLWhere.Items(ListViewSQLWhere.Items.Count - 1).SubItems.Add(CType(arrSQLbyWhereSearch(i), String))
        Next
    End Sub

    ''' <summary>
    ''' Adds one ungrouped row per executed statement: its first row, duration, fetch count, MD5
    ''' hash and full text. The hash lets a row be matched with grouped rows of the same text.
    ''' </summary>
    Private Sub AddToAllSQL(ByVal strSQL As String, ByVal fDuration As Single, ByVal iFetches As Integer, ByVal iLineNbr As Integer)
        Dim listItem As New ListViewItem(iLineNbr.ToString)

        listItem.SubItems.Add(FloatToString(fDuration))
        listItem.SubItems.Add(iFetches.ToString)
        listItem.SubItems.Add(getMD5Hash(strSQL))
        listItem.SubItems.Add(strSQL)
        ListViewSQLAll.Items.Add(listItem)
    End Sub

#End Region 'End Statistics

End Class
