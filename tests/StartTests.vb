''' <summary>The program's start: job 1.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartOpensTheMainWindowWithItsMenusToolbarAndTabs()
        Dim menus As String = Nothing, tools As String = Nothing, tabs As String = Nothing
        Dim viewOnStart, viewOnPath, viewOnSql As Boolean
        WithProgram(
            Sub(form)
                menus = String.Join(",", form.Menu.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text & "(" & String.Join("/", m.MenuItems.Cast(Of MenuItem)().Select(Function(i) i.Text)) & ")"))
                tools = String.Join(",", form.ToolStrip1.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available).Select(Function(i) i.Text))
                tabs = String.Join(",", {form.TabMain, form.TabStats, form.TabSQL}.SelectMany(Function(t) t.TabPages.Cast(Of TabPage)()).Select(Function(p) p.Text))
                viewOnStart = form.mnuExpandAll.Enabled
                form.TabMain.SelectedIndex = 1
                viewOnPath = form.mnuView.Enabled AndAlso form.mnuExpandAll.Enabled AndAlso form.mnuCollapseAll.Enabled
                form.TabMain.SelectedIndex = 2
                viewOnSql = form.mnuView.Enabled
                Assert.Equal("Trace Magic", form.Text)
            End Sub)
        Assert.Equal("&File(&Open.../-/E&xit),&View(&Expand All/&Collapse All),&Help(&About...)", menus)
        Assert.Equal("&Open,|,,,Ready", tools)
        Assert.Equal("Statistics,Execution Path,SQL,Totals,Select,Delete,Insert,Update,PeopleCode Events,External Calls,Other Calls,All,By WHERE,By FROM", tabs)
        Assert.Equal({False, True, False}, {viewOnStart, viewOnPath, viewOnSql})
    End Sub
End Class
