' Searches the trace tree in PlanTreeView for nodes whose text contains given substrings. Each
' search walks every node depth-first, starting from each root. CollectExternalCallsRecursive adds
' one delimited record per matching node to strCollectedCalls. The jump methods switch TabMain to
' its second page and select the matching node in the tree. HighlightPhrase colours every
' occurrence of a phrase in a RichTextBox, and Ctrl+C in the two statistics list views copies the
' selected rows.
Option Strict Off
Option Explicit On 
Imports Microsoft.Win32
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"
    Private classname As String = "Form1"
    Private MainFormTitle As String = "Trace Magic"

    Public lClnumber As Long = 0
    Public lNlnumber As Long = 0
    Public iTreeNodeCount As Long = 0
    Public bSingle As Boolean = False

    Private strCurrLine As String = ""
    Private strLastLine As String = ""
    Private strListTitle As String = ""
    Private strStartingDirectory As String = ""
    Private iFirstCharPos As Integer = 0
    Private iLastCharPos As Integer = -1
    Private iLevel As Integer = 0
    Private lCurrLineNumber As Integer = -1

    Private arrAllSQL As ArrayList = New ArrayList
    Private arrCall As ArrayList = New ArrayList
    Private arrCallSearch As ArrayList = New ArrayList
    Private arrDelete As ArrayList = New ArrayList
    Private arrDeleteSearch As ArrayList = New ArrayList
    Private arrFunction As ArrayList = New ArrayList
    Private arrFunctionSearch As ArrayList = New ArrayList
    Private arrInsert As ArrayList = New ArrayList
    Private arrInsertSearch As ArrayList = New ArrayList
    Private arrSelect As ArrayList = New ArrayList
    Private arrSelectSearch As ArrayList = New ArrayList
    Private arrSQLbyWhere As ArrayList = New ArrayList
    Private arrSQLbyWhere2 As ArrayList = New ArrayList
    Private arrSQLbyWhereSearch As ArrayList = New ArrayList
    Private arrUpdate As ArrayList = New ArrayList
    Private arrUpdateSearch As ArrayList = New ArrayList
    Private ALL_MY_SQL As colSQL = New colSQL
    Private myFilledGroupCount As Long = 0
#End Region


#Region "MyStuff"

    Private bLoading As Boolean = False
    Private bCancel As Boolean = False
    Private strCollectedCalls As String = ""
    ''' <summary>
    ''' A local variable of the same name in CollectExternalCallsRecursive shadows this field, so
    ''' that method never writes to it.
    ''' </summary>
    Private myTrueLinenum As Long = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A node matches when its text contains both PeopleCode and PCFunction, compared by InStr as
    ''' substrings. Its Tag must then be a TraceNodeDefn, which supplies firstRow. The node's
    ''' children are searched after the node itself, so records appear in depth-first order.
    ''' </summary>
    Private Sub CollectExternalCallsRecursive(ByVal n As TreeNode, ByVal PeopleCode As String, ByVal PCFunction As String)
        Dim tn As TreeNode
        Dim myTrueLinenum As Integer
        Dim myArray() As String
        Dim myTrueLinenumx As String
        Dim myDur As String


        If (InStr(n.Text, PeopleCode) <> 0 AndAlso InStr(n.Text, PCFunction) <> 0) Then
            Dim thisInTag As TraceNodeDefn
            thisInTag = CType(n.Tag, TraceNodeDefn)

            myTrueLinenum = thisInTag.firstRow
            myTrueLinenumx = myTrueLinenum.ToString
            ' A matching node's text must contain "Dur=", because element 1 of the split is read.
            ' For text ending "(Dur=0.25)", myArray(1) is "0.25)", and removing ")" leaves "0.25".
            ' Any text after a second "Dur=" would be dropped.
            myArray = Split(n.Text, "Dur=")
            myDur = myArray(1)
            myDur = Replace(myDur, ")", "")

            ' Each match is appended as line|code|function|duration followed by "||" as the record
            ' separator. strCollectedCalls is never cleared here, so callers must reset it between
            ' collections.
            strCollectedCalls = strCollectedCalls + myTrueLinenumx + "|" + PeopleCode + "|" + PCFunction + "|" + myDur + "||"

        End If

        For Each tn In n.Nodes
            Me.CollectExternalCallsRecursive(tn, PeopleCode, PCFunction)
        Next
    End Sub


    Private Sub ExternalJump(ByVal EventName As String, ByVal EventDur As String)
        Dim tn As TreeNode

        For Each tn In Me.PlanTreeView.Nodes
            Me.ExternalJumpRecursive(tn, EventName, EventDur)
        Next
    End Sub

    ''' <summary>
    ''' Matching needs both EventName and EventDur as substrings of the node text. The walk does not
    ''' stop after a match, so each later match replaces the selection. The node that stays selected
    ''' is the last match in depth-first order.
    ''' </summary>
    Private Sub ExternalJumpRecursive(ByVal n As TreeNode, ByVal EventName As String, ByVal EventDur As String)
        Dim tn As TreeNode


        If InStr(n.Text, EventName) <> 0 Then

            If InStr(n.Text, EventDur) <> 0 Then
                ' The tab is switched and the tree focused before SelectedNode is set, so the
                ' selected node is visible to the user.
                Me.TabMain.SelectedIndex = 1
                Me.PlanTreeView.Focus()
                Me.PlanTreeView.SelectedNode = n

            End If

        End If

        For Each tn In n.Nodes
            Me.ExternalJumpRecursive(tn, EventName, EventDur)
        Next

    End Sub

    Private Sub ListViewStatsExternal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewStatsExternal.KeyDown
        If e.KeyCode = Keys.C Then
            ' This compares for exact equality with Keys.Control, so Ctrl+Shift+C or Ctrl+Alt+C
            ' does not trigger the copy.
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()
            End If
        End If
    End Sub
    Private Sub ListViewStatsOtherCalls_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewStatsOtherCalls.KeyDown
        If e.KeyCode = Keys.C Then
            If e.Modifiers = Keys.Control Then
                CopySelectedRows()
            End If
        End If
    End Sub

    Private Sub ExternalCallJump(ByVal PC As String, ByVal Func As String, ByVal dur As String)
        Dim tn As TreeNode

        For Each tn In Me.PlanTreeView.Nodes
            Me.ExternalCallJumpRecursive(tn, PC, Func, dur)
        Next
    End Sub

    ''' <summary>
    ''' Works like ExternalJumpRecursive, but requires three substrings in the node text: PC, Func
    ''' and Dur. The last match in depth-first order stays selected.
    ''' </summary>
    Private Sub ExternalCallJumpRecursive(ByVal n As TreeNode, ByVal PC As String, ByVal Func As String, ByVal Dur As String)
        Dim tn As TreeNode


        If InStr(n.Text, PC) <> 0 Then
            If InStr(n.Text, Func) <> 0 Then
                If InStr(n.Text, Dur) <> 0 Then
                    Me.TabMain.SelectedIndex = 1
                    Me.PlanTreeView.Focus()
                    Me.PlanTreeView.SelectedNode = n

                End If
            End If
        End If


        For Each tn In n.Nodes
            Me.ExternalCallJumpRecursive(tn, PC, Func, Dur)
        Next
    End Sub

    ''' <summary>
    ''' The search ignores case and uses the current culture. Each hit's background colour is set
    ''' through the selection. The caret position is saved first so the user's cursor is not moved.
    ''' </summary>
    Private Shared Sub HighlightPhrase(ByVal box As RichTextBox, ByVal phrase As String, ByVal color As System.Drawing.Color)
        Dim pos As Int32 = box.SelectionStart
        Dim s As String = box.Text
        Dim ix As Int32 = 0

        While True
            ix = s.IndexOf(phrase, ix, StringComparison.CurrentCultureIgnoreCase)
            If (ix < 0) Then Exit While
            box.SelectionStart = ix
            box.SelectionLength = phrase.Length
            box.SelectionBackColor = color
            ' Advancing by one character rather than by the phrase length also finds overlapping
            ' hits. For example, "aa" in "aaa" is coloured at positions 0 and 1.
            ix += 1
        End While

        ' Restores the saved caret and clears the selection, so the last highlighted hit is not
        ' left selected.
        box.SelectionStart = pos
        box.SelectionLength = 0
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

#End Region


End Class
