''' <summary>The program's start, its command line, the About box and the ways out: jobs 1, 2, 15, 16.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartOpensTheMainWindowWithItsMenusToolbarAndTabs()
        ' Everything is read inside the Shown handler but asserted after the program has ended.
        ' Only the title check runs inside, and a failure there is rethrown by RunProgram.
        Dim menus As String = Nothing, tools As String = Nothing, tabs As String = Nothing
        Dim viewOnStart, viewOnPath, viewOnSql As Boolean
        WithProgram(
            Sub(form)
                ' Each top menu is written as its text followed by its items joined by "/".
                menus = String.Join(",", form.Menu.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text & "(" & String.Join("/", m.MenuItems.Cast(Of MenuItem)().Select(Function(i) i.Text)) & ")"))
                ' Only Available items count. Items with no text still add empty entries between
                ' the commas.
                tools = String.Join(",", form.ToolStrip1.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available).Select(Function(i) i.Text))
                tabs = String.Join(",", {form.TabMain, form.TabStats, form.TabSQL}.SelectMany(Function(t) t.TabPages.Cast(Of TabPage)()).Select(Function(p) p.Text))
                ' Expand All starts disabled on the first tab. It is enabled on Execution Path,
                ' and the whole View menu is disabled again on SQL.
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

    <Fact>
    Public Sub PathOnTheCommandLineIsLoadedAndAMissingOneIsReported()
        Dim title As String = Nothing, text As String = Nothing, rows As Integer
        WithProgram(
            Sub(form)
                title = form.Text
                text = form.TraceDetailBox.Text
                rows = form.ListViewSQLAll.Items.Count
            End Sub, Sample)
        Assert.Equal("Trace Magic - " & Sample, title)
        ' The detail box holds the whole file's text, unchanged.
        Assert.Equal(IO.File.ReadAllText(Sample), text)
        Assert.Equal(5, rows)

        Dim message As String = Nothing
        ' This is registered before the program starts, so the missing-file box is caught whenever
        ' during the run it shows.
        WhenShown("MessageBoxForm", Sub(box) message = MessageText(box))
        WithProgram(Sub(form) title = form.Text, "/no/such/trace.tracesql")
        Assert.Equal("Invalid file /no/such/trace.tracesql", message)
        ' A failed load leaves the title without a path.
        Assert.Equal("Trace Magic", title)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersionAndClosesWithEsc()
        Dim caption As String = Nothing, product As String = Nothing, version As String = Nothing
        Dim logo As Image = Nothing
        Dim closedByEsc As Boolean
        WithProgram(
            Sub(form)
                ' This is registered before the click, because the About box shows modally and
                ' PerformClick returns only after it is closed.
                WhenShown("AboutBox1",
                    Sub(box)
                        Dim about As AboutBox1 = DirectCast(box, AboutBox1)
                        caption = about.Text
                        product = about.LabelProductName.Text
                        version = about.LabelVersion.Text
                        logo = about.LogoPictureBox.Image
                        ' Making OK the CancelButton is what lets Esc close the box.
                        closedByEsc = about.CancelButton Is about.OKButton
                        ' Closing the box here means WhenShown's Finally finds nothing left open.
                        about.OKButton.PerformClick()
                    End Sub)
                form.mnuHelpAbout.PerformClick()
            End Sub)
        Assert.Equal("About Trace Magic", caption)
        Assert.Equal("Trace Magic", product)
        Assert.Equal("Version 1.0.0.0", version)
        Assert.NotNull(logo)
        Assert.True(closedByEsc)
    End Sub

    <Fact>
    Public Sub ClosingEndsTheProgramBeforeAndAfterALoad()
        ' Each run must end on its own for the next to start, so these are checked with and
        ' without a loaded trace. WithProgram only closes the form if it is still visible.
        WithProgram(Sub(form) form.MenuItem2.PerformClick())
        WithProgram(Sub(form) form.Close())
        WithProgram(Sub(form) form.MenuItem2.PerformClick(), Sample)
        WithProgram(Sub(form) form.Close(), Sample)
    End Sub
End Class
