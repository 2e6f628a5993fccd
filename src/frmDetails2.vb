Public Class frmDetails2
    Private lvwSorterDetails As ListViewColumnSorter
    ''' <summary>
    ''' Column 0 is Line #, 1 is Duration and 2 is the event, in the order given to
    ''' Columns.AddRange.
    ''' </summary>
    Private Sub ListViewDetails_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewDetails.ColumnClick
        ' Determine if the clicked column is already the column that is
        ' being sorted.
        If (e.Column = lvwSorterDetails.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwSorterDetails.Order = SortOrder.Ascending) Then
                lvwSorterDetails.Order = SortOrder.Descending
            Else
                lvwSorterDetails.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwSorterDetails.SortColumn = e.Column
            lvwSorterDetails.Order = SortOrder.Ascending
        End If

        ' Set the type of sort
        If lvwSorterDetails.SortColumn = 1 Then     ' if DURATION column
            ' Duration is sorted as a number rather than as text, where "10.5" would come before
            ' "9.2".
            lvwSorterDetails.SortType = "Dub"
        Else
            If lvwSorterDetails.SortColumn = 0 Then
                lvwSorterDetails.SortType = "Int"
            Else
                lvwSorterDetails.SortType = "Str"
            End If
        End If

        ' Perform the sort with these new sort options.
        Me.ListViewDetails.Sort()

    End Sub

    Private Sub frmDetails2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Create an instance of a ColumnHeader sorter and assign it 
        ' to the ListView control.
        lvwSorterDetails = New ListViewColumnSorter
        ' lvwSorterDetails is set only here, and ColumnClick reads it.
        Me.ListViewDetails.ListViewItemSorter = lvwSorterDetails
    End Sub

    Private Sub ListViewDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewDetails.DoubleClick
        Dim hitLine As String
        ' Text is the Line # column, and it has to be read before Clear removes the item.
        hitLine = ListViewDetails.SelectedItems(0).Text
        ListViewDetails.Items.Clear()
        ' Closing ends the modal dialog, which stays undisposed as ShowDialog leaves it.
        Me.Close()
        frmMain.jump(hitLine)
    End Sub


    Private Sub ListViewDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewDetails.SelectedIndexChanged

    End Sub
End Class
