''' <summary>Cancelling a load: job 14.</summary>
Public Class HandlerTests

    Private Shared Sub Show(form As frmMain, main As Integer, Optional page As Integer = -1)
        form.TabMain.SelectedIndex = main
        If page >= 0 Then
            If main = 0 Then form.TabStats.SelectedIndex = page Else form.TabSQL.SelectedIndex = page
        End If
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub CancelStopsTheLoadAndClearsTheViewsAndTheNextLoadWorks()
        Dim afterCancel, afterReload As Integer
        Dim treeShown As Boolean
        WithProgram(
            Sub(form)
                Dim cancel As EventHandler = Sub() If form.labProgress.Text = "Processing File:" Then form.btnCancel.PerformClick()
                AddHandler form.labProgress.TextChanged, cancel
                Load(form, Sample)
                RemoveHandler form.labProgress.TextChanged, cancel
                afterCancel = form.PlanTreeView.Nodes.Count + form.ListViewSQLAll.Items.Count + form.ListViewStatsSelect.Items.Count + form.rtbErrors.TextLength
                Load(form, Sample)
                afterReload = form.ListViewSQLAll.Items.Count
                Show(form, 1)
                treeShown = form.PlanTreeView.Nodes(0).IsVisible
            End Sub)
        Assert.Equal(0, afterCancel)
        Assert.Equal(5, afterReload)
        Assert.True(treeShown)
    End Sub
End Class
