' Shows a details list that sorts on header clicks through a ListViewColumnSorter created at load.
' Double-clicking a row closes the dialog and passes that row's first column, as a Long, to the
' main form's jump method.
Imports System.Windows.Forms

Public Class Dialog3

    Private lvwSorterDetails As ListViewColumnSorter


    Private Sub ListViewDetails_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewDetails.ColumnClick

        ' Clicking the column already sorted flips its order, while a different column starts
        ' ascending.
        If (e.Column = lvwSorterDetails.SortColumn) Then

            If (lvwSorterDetails.Order = SortOrder.Ascending) Then _
               lvwSorterDetails.Order = SortOrder.Descending Else _
               lvwSorterDetails.Order = SortOrder.Ascending

        Else
            lvwSorterDetails.SortColumn = e.Column
            lvwSorterDetails.Order = SortOrder.Ascending
        End If

        ' Column 1 gets sort type "Dub", column 0 "Int", and every other column "Str".
        If (lvwSorterDetails.SortColumn = 1) Then
            lvwSorterDetails.SortType = "Dub"
        ElseIf (lvwSorterDetails.SortColumn = 0) Then

            lvwSorterDetails.SortType = "Int"
        Else
            lvwSorterDetails.SortType = "Str"
        End If

        ListViewDetails.Sort()

    End Sub

    Private Sub Dialog3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lvwSorterDetails = New ListViewColumnSorter
        ' Attaching the sorter here lets the Sort call in the column-click handler order rows with
        ' it.
        ListViewDetails.ListViewItemSorter = lvwSorterDetails
    End Sub

    Private Sub ListViewDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewDetails.DoubleClick
        ' The item's Text is its first column, read before Items.Clear removes the rows.
        Dim hitLine As String = ListViewDetails.SelectedItems(0).Text

        ListViewDetails.Items.Clear()
        Me.Close()
        ' CLng raises an exception if that text is not numeric.
        My.Forms.frmMain.jump(CLng(hitLine))
    End Sub

    Private Sub ListViewDetails_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListViewDetails.SelectedIndexChanged

    End Sub
End Class
